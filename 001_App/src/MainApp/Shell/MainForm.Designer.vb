Namespace MainApp.Shell
Partial Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        m_Ribbon = New DevExpress.XtraBars.Ribbon.RibbonControl()
        m_applicationMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu(components)
        m_barLinkContainerItem3 = New DevExpress.XtraBars.BarSubItem()
        m_barButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        m_barButtonItem18 = New DevExpress.XtraBars.BarButtonItem()
        m_barButtonItem19 = New DevExpress.XtraBars.BarButtonItem()
        m_barButtonItem20 = New DevExpress.XtraBars.BarButtonItem()
        m_barButtonItem22 = New DevExpress.XtraBars.BarButtonItem()
        m_barButtonItem25 = New DevExpress.XtraBars.BarButtonItem()
        m_barButtonItem26 = New DevExpress.XtraBars.BarButtonItem()
        m_BarAndDockingController = New DevExpress.XtraBars.BarAndDockingController(components)
        m_imageListTitleBar = New System.Windows.Forms.ImageList(components)
        m_linkContainerItem = New DevExpress.XtraBars.BarLinkContainerItem()
        m_changeLookAndFeel = New DevExpress.XtraBars.BarButtonItem()
        m_minimizeRibbonBarStaticItem = New DevExpress.XtraBars.BarStaticItem()
        m_largeImageListTitleBar = New System.Windows.Forms.ImageList(components)
        m_toolNotes = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        m_popupMenu1 = New DevExpress.XtraBars.PopupMenu(components)
        m_panel1 = New System.Windows.Forms.Panel()
        m_StatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        m_barButtonItem21 = New DevExpress.XtraBars.BarButtonItem()
        m_ribbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        m_ribbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        m_barButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        m_fileCollection = New DevExpress.XtraBars.BarButtonGroup()
        m_timer1 = New System.Windows.Forms.Timer(components)
        m_tlp = New System.Windows.Forms.TableLayoutPanel()
        m_dockManager = New DevExpress.XtraBars.Docking.DockManager(components)
        m_autoHideContainer2 = New DevExpress.XtraBars.Docking.AutoHideContainer()
        m_dock3 = New DevExpress.XtraBars.Docking.DockPanel()
        m_controlContainer2 = New DevExpress.XtraBars.Docking.ControlContainer()
        m_notesPanel = New o.DataPanel()
        m_BarAndDockingController_LogWindow = New DevExpress.XtraBars.BarAndDockingController(components)
        m_barButtonItem23 = New DevExpress.XtraBars.BarButtonItem()
        m_popupMenuList = New DevExpress.XtraBars.PopupMenu(components)
        DirectCast(Me.m_applicationMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.m_BarAndDockingController, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.m_toolNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.m_popupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.m_tlp.SuspendLayout()
        DirectCast(Me.m_dockManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.m_autoHideContainer2.SuspendLayout()
        Me.m_dock3.SuspendLayout()
        Me.m_controlContainer2.SuspendLayout()
        DirectCast(Me.m_BarAndDockingController_LogWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.m_popupMenuList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'm_Ribbon
        '
        Me.m_Ribbon.ApplicationButtonDropDownControl = Me.m_applicationMenu
        Me.m_Ribbon.ApplicationButtonKeyTip = ResourceStrings.dz()
        Me.m_Ribbon.ApplicationIcon = CType(resources.GetObject(ResourceStrings.ea()), System.Drawing.Bitmap)
        Me.m_Ribbon.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {New DevExpress.XtraBars.BarManagerCategory(ResourceStrings.eb(), New System.Guid(ResourceStrings.ec())), New DevExpress.XtraBars.BarManagerCategory(ResourceStrings.ed(), New System.Guid(ResourceStrings.ee()))})
        Me.m_Ribbon.Controller = Me.m_BarAndDockingController
        Me.m_Ribbon.Images = Me.m_imageListTitleBar
        Me.m_Ribbon.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.m_barButtonItem22, Me.m_barButtonItem25, Me.m_barButtonItem26, Me.m_barLinkContainerItem3, Me.m_linkContainerItem, Me.m_barButtonItem17, Me.m_barButtonItem18, Me.m_barButtonItem19, Me.m_barButtonItem20, Me.m_changeLookAndFeel, Me.m_minimizeRibbonBarStaticItem, Me.m_barButtonItem23})
        Me.m_Ribbon.LargeImages = Me.m_largeImageListTitleBar
        Me.m_Ribbon.Location = New System.Drawing.Point(0, 0)
        Me.m_Ribbon.MaxItemId = 38
        Me.m_Ribbon.Name = ResourceStrings.ef()
        Me.m_Ribbon.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.m_toolNotes})
        Me.m_Ribbon.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.m_Ribbon.Size = New System.Drawing.Size(930, 54)
        Me.m_Ribbon.Toolbar.ItemLinks.Add(Me.m_barLinkContainerItem3)
        Me.m_Ribbon.Toolbar.ItemLinks.Add(Me.m_barButtonItem22)
        Me.m_Ribbon.Toolbar.ItemLinks.Add(Me.m_barButtonItem26)
        Me.m_Ribbon.Toolbar.ItemLinks.Add(Me.m_barButtonItem23)
        '
        'm_applicationMenu
        '
        Me.m_applicationMenu.BottomPaneControlContainer = Nothing
        Me.m_applicationMenu.ItemLinks.Add(Me.m_barLinkContainerItem3)
        Me.m_applicationMenu.ItemLinks.Add(Me.m_barButtonItem17)
        Me.m_applicationMenu.ItemLinks.Add(Me.m_barButtonItem22)
        Me.m_applicationMenu.ItemLinks.Add(Me.m_barButtonItem25)
        Me.m_applicationMenu.ItemLinks.Add(Me.m_barButtonItem26)
        Me.m_applicationMenu.ItemLinks.Add(Me.m_barButtonItem23)
        Me.m_applicationMenu.Name = ResourceStrings.eg()
        Me.m_applicationMenu.Ribbon = Me.m_Ribbon
        Me.m_applicationMenu.RightPaneControlContainer = Nothing
        Me.m_applicationMenu.RightPaneWidth = 240
        Me.m_applicationMenu.ShowRightPane = True
        '
        'm_barLinkContainerItem3
        '
        Me.m_barLinkContainerItem3.Caption = ResourceStrings.eh()
        Me.m_barLinkContainerItem3.Id = 19
        Me.m_barLinkContainerItem3.ImageIndex = 0
        Me.m_barLinkContainerItem3.LargeImageIndex = 4
        Me.m_barLinkContainerItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.m_barButtonItem17), New DevExpress.XtraBars.LinkPersistInfo(Me.m_barButtonItem18), New DevExpress.XtraBars.LinkPersistInfo(Me.m_barButtonItem19), New DevExpress.XtraBars.LinkPersistInfo(Me.m_barButtonItem20)})
        Me.m_barLinkContainerItem3.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.m_barLinkContainerItem3.Name = ResourceStrings.ei()
        Me.m_barLinkContainerItem3.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'm_barButtonItem17
        '
        Me.m_barButtonItem17.Caption = ResourceStrings.ej()
        Me.m_barButtonItem17.Glyph = CType(resources.GetObject(ResourceStrings.ek()), System.Drawing.Image)
        Me.m_barButtonItem17.Id = 21
        Me.m_barButtonItem17.Name = ResourceStrings.el()
        AddHandler Me.m_barButtonItem17.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonItemExit)
        '
        'm_barButtonItem18
        '
        Me.m_barButtonItem18.Caption = ResourceStrings.em()
        Me.m_barButtonItem18.Glyph = CType(resources.GetObject(ResourceStrings.en()), System.Drawing.Image)
        Me.m_barButtonItem18.Id = 22
        Me.m_barButtonItem18.Name = ResourceStrings.eo()
        AddHandler Me.m_barButtonItem18.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonItemLogOff)
        '
        'm_barButtonItem19
        '
        Me.m_barButtonItem19.Caption = ResourceStrings.ep()
        Me.m_barButtonItem19.Glyph = CType(resources.GetObject(ResourceStrings.eq()), System.Drawing.Image)
        Me.m_barButtonItem19.Id = 23
        Me.m_barButtonItem19.Name = ResourceStrings.er()
        AddHandler Me.m_barButtonItem19.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonItemReboot)
        '
        'm_barButtonItem20
        '
        Me.m_barButtonItem20.Caption = ResourceStrings.es()
        Me.m_barButtonItem20.Glyph = CType(resources.GetObject(ResourceStrings.º()), System.Drawing.Image)
        Me.m_barButtonItem20.Id = 24
        Me.m_barButtonItem20.Name = ResourceStrings.et()
        AddHandler Me.m_barButtonItem20.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonItemShutDown)
        '
        'm_barButtonItem22
        '
        Me.m_barButtonItem22.Caption = ResourceStrings.eu()
        Me.m_barButtonItem22.Id = 16
        Me.m_barButtonItem22.ImageIndex = 1
        Me.m_barButtonItem22.LargeImageIndex = 7
        Me.m_barButtonItem22.Name = ResourceStrings.ev()
        AddHandler Me.m_barButtonItem22.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonClearNotes)
        '
        'm_barButtonItem25
        '
        Me.m_barButtonItem25.Caption = ResourceStrings.ew()
        Me.m_barButtonItem25.Glyph = CType(resources.GetObject(ResourceStrings.ex()), System.Drawing.Image)
        Me.m_barButtonItem25.Id = 17
        Me.m_barButtonItem25.Name = ResourceStrings.Έ()
        AddHandler Me.m_barButtonItem25.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonItemLauncher)
        '
        'm_barButtonItem26
        '
        Me.m_barButtonItem26.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.m_barButtonItem26.Caption = ResourceStrings.Ή()
        Me.m_barButtonItem26.Id = 18
        Me.m_barButtonItem26.ImageIndex = 2
        Me.m_barButtonItem26.LargeImageIndex = 1
        Me.m_barButtonItem26.Name = ResourceStrings.Ί()
        AddHandler Me.m_barButtonItem26.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.OnBarButtonItemHelpAbout)
        '
        'm_BarAndDockingController
        '
        Me.m_BarAndDockingController.AppearancesDocking.HidePanelButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.m_BarAndDockingController.AppearancesDocking.HidePanelButtonActive.Options.UseBackColor = True
        Me.m_BarAndDockingController.AppearancesDocking.PanelCaptionActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.m_BarAndDockingController.AppearancesDocking.PanelCaptionActive.Options.UseBackColor = True
        Me.m_BarAndDockingController.LookAndFeel.SkinName = ResourceStrings.Ό()
        Me.m_BarAndDockingController.LookAndFeel.UseDefaultLookAndFeel = False
        Me.m_BarAndDockingController.PropertiesBar.AllowLinkLighting = False
        '
        'm_imageListTitleBar
        '
        Me.m_imageListTitleBar.ImageStream = CType(resources.GetObject(ResourceStrings.Ύ()), System.Windows.Forms.ImageListStreamer)
        Me.m_imageListTitleBar.TransparentColor = System.Drawing.Color.Transparent
        Me.m_imageListTitleBar.Images.SetKeyName(0, ResourceStrings.Ώ())
        Me.m_imageListTitleBar.Images.SetKeyName(1, ResourceStrings.ΐ())
        Me.m_imageListTitleBar.Images.SetKeyName(2, ResourceStrings.Α())
        '
        'm_linkContainerItem
        '
        Me.m_linkContainerItem.Caption = ResourceStrings.Β()
        Me.m_linkContainerItem.Id = 20
        Me.m_linkContainerItem.Name = ResourceStrings.Β()
        '
        'm_changeLookAndFeel
        '
        Me.m_changeLookAndFeel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.m_changeLookAndFeel.Caption = ResourceStrings.Γ()
        Me.m_changeLookAndFeel.Description = ResourceStrings.Δ()
        Me.m_changeLookAndFeel.Id = 25
        Me.m_changeLookAndFeel.Name = ResourceStrings.Ε()
        AddHandler Me.m_changeLookAndFeel.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.m_changeLookAndFeel_ItemClick)
        '
        'm_minimizeRibbonBarStaticItem
        '
        Me.m_minimizeRibbonBarStaticItem.Caption = ResourceStrings.Ζ()
        Me.m_minimizeRibbonBarStaticItem.Id = 28
        Me.m_minimizeRibbonBarStaticItem.Name = ResourceStrings.Η()
        Me.m_minimizeRibbonBarStaticItem.TextAlignment = System.Drawing.StringAlignment.Center
        AddHandler Me.m_minimizeRibbonBarStaticItem.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.HandleStatusItemClick)
        '
        'm_largeImageListTitleBar
        '
        Me.m_largeImageListTitleBar.ImageStream = CType(resources.GetObject(ResourceStrings.Θ()), System.Windows.Forms.ImageListStreamer)
        Me.m_largeImageListTitleBar.TransparentColor = System.Drawing.Color.Transparent
        Me.m_largeImageListTitleBar.Images.SetKeyName(0, ResourceStrings.Ι())
        Me.m_largeImageListTitleBar.Images.SetKeyName(1, ResourceStrings.Κ())
        Me.m_largeImageListTitleBar.Images.SetKeyName(2, ResourceStrings.Λ())
        Me.m_largeImageListTitleBar.Images.SetKeyName(3, ResourceStrings.Μ())
        Me.m_largeImageListTitleBar.Images.SetKeyName(4, ResourceStrings.Ξ())
        Me.m_largeImageListTitleBar.Images.SetKeyName(5, ResourceStrings.Ο())
        Me.m_largeImageListTitleBar.Images.SetKeyName(6, ResourceStrings.Π())
        Me.m_largeImageListTitleBar.Images.SetKeyName(7, ResourceStrings.Ρ())
        '
        'm_toolNotes
        '
        Me.m_toolNotes.Name = ResourceStrings.Σ()
        '
        'm_popupMenu1
        '
        Me.m_popupMenu1.ItemLinks.Add(Me.m_barLinkContainerItem3)
        Me.m_popupMenu1.ItemLinks.Add(Me.m_barButtonItem22)
        Me.m_popupMenu1.ItemLinks.Add(Me.m_barButtonItem25)
        Me.m_popupMenu1.ItemLinks.Add(Me.m_barButtonItem26)
        Me.m_popupMenu1.Name = ResourceStrings.Τ()
        Me.m_popupMenu1.Ribbon = Me.m_Ribbon
        Me.m_popupMenu1.ShowCaption = True
        '
        'm_panel1
        '
        Me.m_panel1.AutoScroll = True
        Me.m_panel1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.m_panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_panel1.ForeColor = System.Drawing.Color.Red
        Me.m_panel1.Location = New System.Drawing.Point(3, 3)
        Me.m_panel1.Name = ResourceStrings.Υ()
        Me.m_panel1.Size = New System.Drawing.Size(924, 559)
        Me.m_panel1.TabIndex = 1
        '
        'm_StatusBar
        '
        Me.m_StatusBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.m_StatusBar.ItemLinks.Add(Me.m_changeLookAndFeel)
        Me.m_StatusBar.ItemLinks.Add(Me.m_barButtonItem26)
        Me.m_StatusBar.ItemLinks.Add(Me.m_minimizeRibbonBarStaticItem)
        Me.m_StatusBar.Location = New System.Drawing.Point(0, 638)
        Me.m_StatusBar.Name = ResourceStrings.Φ()
        Me.m_StatusBar.Ribbon = Me.m_Ribbon
        Me.m_StatusBar.Size = New System.Drawing.Size(930, 24)
        '
        'm_barButtonItem21
        '
        Me.m_barButtonItem21.Caption = ResourceStrings.Χ()
        Me.m_barButtonItem21.Id = 2
        Me.m_barButtonItem21.Name = ResourceStrings.Χ()
        '
        'm_ribbonPage1
        '
        Me.m_ribbonPage1.KeyTip = ResourceStrings.dz()
        Me.m_ribbonPage1.Name = ResourceStrings.Ψ()
        Me.m_ribbonPage1.Text = ResourceStrings.Ψ()
        '
        'm_ribbonPageGroup1
        '
        Me.m_ribbonPageGroup1.KeyTip = ResourceStrings.dz()
        Me.m_ribbonPageGroup1.Name = ResourceStrings.Ω()
        Me.m_ribbonPageGroup1.ShowCaptionButton = False
        Me.m_ribbonPageGroup1.Text = ResourceStrings.Ω()
        '
        'm_barButtonItem1
        '
        Me.m_barButtonItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.m_barButtonItem1.Caption = ResourceStrings.Ϊ()
        Me.m_barButtonItem1.Id = 1
        Me.m_barButtonItem1.Name = ResourceStrings.Ϋ()
        '
        'm_fileCollection
        '
        Me.m_fileCollection.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.m_fileCollection.Caption = ResourceStrings.ά()
        Me.m_fileCollection.Id = 29
        Me.m_fileCollection.Name = ResourceStrings.ά()
        '
        'm_timer1
        '
        Me.m_timer1.Interval = 500
        AddHandler Me.m_timer1.Tick, New System.EventHandler(AddressOf Me.m_timer1_Tick)
        '
        'm_tlp
        '
        Me.m_tlp.ColumnCount = 1
        Me.m_tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.m_tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.m_tlp.Controls.Add(Me.m_panel1, 0, 0)
        Me.m_tlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_tlp.Location = New System.Drawing.Point(0, 54)
        Me.m_tlp.Name = ResourceStrings.έ()
        Me.m_tlp.RowCount = 1
        Me.m_tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.27768!))
        Me.m_tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.72232!))
        Me.m_tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 567.0!))
        Me.m_tlp.Size = New System.Drawing.Size(930, 565)
        Me.m_tlp.TabIndex = 3
        '
        'm_dockManager
        '
        Me.m_dockManager.AutoHideContainers.AddRange(New DevExpress.XtraBars.Docking.AutoHideContainer() {Me.m_autoHideContainer2})
        Me.m_dockManager.Controller = Me.m_BarAndDockingController_LogWindow
        Me.m_dockManager.Form = Me
        Me.m_dockManager.TopZIndexControls.AddRange(New String() {ResourceStrings.ή(), ResourceStrings.ί(), ResourceStrings.ΰ(), ResourceStrings.α()})
        '
        'm_autoHideContainer2
        '
        Me.m_autoHideContainer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.m_autoHideContainer2.Controls.Add(Me.m_dock3)
        Me.m_autoHideContainer2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.m_autoHideContainer2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.m_autoHideContainer2.Location = New System.Drawing.Point(0, 619)
        Me.m_autoHideContainer2.Name = ResourceStrings.β()
        Me.m_autoHideContainer2.Size = New System.Drawing.Size(930, 19)
        '
        'm_dock3
        '
        Me.m_dock3.Controls.Add(Me.m_controlContainer2)
        Me.m_dock3.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.m_dock3.FloatSize = New System.Drawing.Size(600, 168)
        Me.m_dock3.FloatVertical = True
        Me.m_dock3.ForeColor = System.Drawing.Color.Navy
        Me.m_dock3.ID = New System.Guid(ResourceStrings.γ())
        Me.m_dock3.Location = New System.Drawing.Point(0, 0)
        Me.m_dock3.Name = ResourceStrings.δ()
        Me.m_dock3.Options.AllowDockFill = False
        Me.m_dock3.Options.AllowDockLeft = False
        Me.m_dock3.Options.AllowDockRight = False
        Me.m_dock3.Options.AllowDockTop = False
        Me.m_dock3.Options.AllowFloating = False
        Me.m_dock3.Options.FloatOnDblClick = False
        Me.m_dock3.Options.ShowCloseButton = False
        Me.m_dock3.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.m_dock3.SavedIndex = 0
        Me.m_dock3.Size = New System.Drawing.Size(930, 132)
        Me.m_dock3.Text = ResourceStrings.ε()
        Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        AddHandler Me.m_dock3.DoubleClick, New System.EventHandler(AddressOf Me.OnNotesAreaClicked)
        AddHandler Me.m_dock3.MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf Me.OnMouseMove)
        AddHandler Me.m_dock3.Click, New System.EventHandler(AddressOf Me.OnNotesAreaClicked)
        '
        'm_controlContainer2
        '
        Me.m_controlContainer2.Controls.Add(Me.m_notesPanel)
        Me.m_controlContainer2.Location = New System.Drawing.Point(3, 25)
        Me.m_controlContainer2.Name = ResourceStrings.ζ()
        Me.m_controlContainer2.Size = New System.Drawing.Size(924, 104)
        Me.m_controlContainer2.TabIndex = 0
        '
        'm_notesPanel
        '
        Me.m_notesPanel.AutoScroll = True
        Me.m_notesPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.m_notesPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_notesPanel.Location = New System.Drawing.Point(0, 0)
        Me.m_notesPanel.Name = ResourceStrings.η()
        Me.m_notesPanel.Size = New System.Drawing.Size(924, 104)
        Me.m_notesPanel.TabIndex = 0
        AddHandler Me.m_notesPanel.Click, New System.EventHandler(AddressOf Me.OnNotesPanelClicked)
        AddHandler Me.m_notesPanel.MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf Me.OnMouseMove)
        '
        'm_BarAndDockingController_LogWindow
        '
        Me.m_BarAndDockingController_LogWindow.AppearancesDocking.ActiveTab.ForeColor = System.Drawing.Color.Navy
        Me.m_BarAndDockingController_LogWindow.AppearancesDocking.ActiveTab.Options.UseForeColor = True
        Me.m_BarAndDockingController_LogWindow.AppearancesDocking.PanelCaptionActive.ForeColor = System.Drawing.Color.Navy
        Me.m_BarAndDockingController_LogWindow.AppearancesDocking.PanelCaptionActive.Options.UseForeColor = True
        Me.m_BarAndDockingController_LogWindow.LookAndFeel.SkinName = ResourceStrings.θ()
        Me.m_BarAndDockingController_LogWindow.LookAndFeel.UseDefaultLookAndFeel = False
        Me.m_BarAndDockingController_LogWindow.PropertiesBar.AllowLinkLighting = False
        '
        'm_barButtonItem23
        '
        Me.m_barButtonItem23.Caption = ResourceStrings.ι()
        Me.m_barButtonItem23.Glyph = CType(resources.GetObject(ResourceStrings.κ()), System.Drawing.Image)
        Me.m_barButtonItem23.Id = 37
        Me.m_barButtonItem23.Name = ResourceStrings.λ()
        AddHandler Me.m_barButtonItem23.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.m_barButtonItemHelpUserGuide_ItemClick)
        '
        'm_popupMenuList
        '
        Me.m_popupMenuList.Name = ResourceStrings.μ()
        Me.m_popupMenuList.Ribbon = Me.m_Ribbon
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(930, 662)
        Me.Controls.Add(Me.m_tlp)
        Me.Controls.Add(Me.m_autoHideContainer2)
        Me.Controls.Add(Me.m_StatusBar)
        Me.Controls.Add(Me.m_Ribbon)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject(ResourceStrings.ν()), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.Name = ResourceStrings.ξ()
        Me.Ribbon = Me.m_Ribbon
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.StatusBar = Me.m_StatusBar
        Me.Text = ResourceStrings.ο()
        AddHandler Me.HelpButtonClicked, New System.ComponentModel.CancelEventHandler(AddressOf Me.OnHelpButtonClicked)
        AddHandler Me.FormClosing, New System.Windows.Forms.FormClosingEventHandler(AddressOf Me.OnFormClosing)
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.OnLoad)
        DirectCast(Me.m_applicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.m_BarAndDockingController, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.m_toolNotes, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.m_popupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.m_tlp.ResumeLayout(False)
        DirectCast(Me.m_dockManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.m_autoHideContainer2.ResumeLayout(False)
        Me.m_dock3.ResumeLayout(False)
        Me.m_controlContainer2.ResumeLayout(False)
        DirectCast(Me.m_BarAndDockingController_LogWindow, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.m_popupMenuList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    Protected WithEvents m_Ribbon As DevExpress.XtraBars.Ribbon.RibbonControl
    Protected WithEvents m_applicationMenu As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Private m_barButtonItem21 As DevExpress.XtraBars.BarButtonItem
    Private m_ribbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Private m_ribbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Private m_barButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Private m_BarAndDockingController As DevExpress.XtraBars.BarAndDockingController
    Private m_imageListTitleBar As System.Windows.Forms.ImageList
    Private m_linkContainerItem As DevExpress.XtraBars.BarLinkContainerItem
    Private m_barButtonItem17 As DevExpress.XtraBars.BarButtonItem
    Private m_barButtonItem18 As DevExpress.XtraBars.BarButtonItem
    Private m_barButtonItem19 As DevExpress.XtraBars.BarButtonItem
    Private m_changeLookAndFeel As DevExpress.XtraBars.BarButtonItem
    Private m_minimizeRibbonBarStaticItem As DevExpress.XtraBars.BarStaticItem
    Private m_largeImageListTitleBar As System.Windows.Forms.ImageList
    Private m_barButtonItem20 As DevExpress.XtraBars.BarButtonItem
    Private m_toolNotes As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Private m_popupMenu1 As DevExpress.XtraBars.PopupMenu
    Private m_panel1 As System.Windows.Forms.Panel
    Private m_StatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Private m_barButtonItem22 As DevExpress.XtraBars.BarButtonItem
    Private m_barButtonItem23 As DevExpress.XtraBars.BarButtonItem
    Private m_barButtonItem25 As DevExpress.XtraBars.BarButtonItem
    Private m_barButtonItem26 As DevExpress.XtraBars.BarButtonItem
    Private m_fileCollection As DevExpress.XtraBars.BarButtonGroup
    Private m_timer1 As System.Windows.Forms.Timer
    Private m_tlp As System.Windows.Forms.TableLayoutPanel
    Private m_dockManager As DevExpress.XtraBars.Docking.DockManager
    Private m_autoHideContainer2 As DevExpress.XtraBars.Docking.AutoHideContainer
    Private m_dock3 As DevExpress.XtraBars.Docking.DockPanel
    Private m_controlContainer2 As DevExpress.XtraBars.Docking.ControlContainer
    Private m_notesPanel As o.DataPanel
    Private m_BarAndDockingController_LogWindow As DevExpress.XtraBars.BarAndDockingController
    Private m_popupMenuList As DevExpress.XtraBars.PopupMenu
    Private m_barLinkContainerItem3 As DevExpress.XtraBars.BarSubItem

    Private components As System.ComponentModel.IContainer = Nothing
End Class
End Namespace
