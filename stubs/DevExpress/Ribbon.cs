// Stand-in for the DevExpress WinForms controls (DevExpress is not served by any package registry):
// the ribbon, its pages, the application menu and the status bar, built on Windows Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars.Ribbon
{
    public enum ShowPageHeadersMode { Default, Show, ShowOnMultiplePages, Hide }

    public enum RibbonItemStyles { Default, Large, SmallWithText, SmallWithoutText }

    public class RibbonForm : Form
    {
        public RibbonControl Ribbon { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
    }

    public class RibbonPage : ChangeNotifier
    {
        private string text;

        public RibbonPage()
        {
            Groups = new ItemList<RibbonPageGroup>(true);
            Groups.Changed += delegate { RaiseChanged(); };
        }

        public ItemList<RibbonPageGroup> Groups { get; private set; }
        public string Text { get { return text; } set { text = value; RaiseChanged(); } }
        public string Name { get; set; }
        public string KeyTip { get; set; }
    }

    public class RibbonPageGroup : ChangeNotifier
    {
        public RibbonPageGroup()
        {
            ItemLinks = new ItemList<BarItem>(false);
            ItemLinks.Changed += delegate { RaiseChanged(); };
            ShowCaptionButton = true;
        }

        public ItemList<BarItem> ItemLinks { get; private set; }
        public string Text { get; set; }
        public string Name { get; set; }
        public string KeyTip { get; set; }
        public bool ShowCaptionButton { get; set; }
    }

    public class RibbonToolbar
    {
        internal RibbonToolbar()
        {
            ItemLinks = new ItemList<BarItem>(false);
        }

        public ItemList<BarItem> ItemLinks { get; private set; }
    }

    /// <summary>The application button's menu; the ribbon shows its item links as a drop-down.</summary>
    public class ApplicationMenu : PopupMenu
    {
        public ApplicationMenu()
        {
        }

        public ApplicationMenu(IContainer container) : base(container)
        {
        }

        public Control BottomPaneControlContainer { get; set; }
        public Control RightPaneControlContainer { get; set; }
        public int RightPaneWidth { get; set; }
        public bool ShowRightPane { get; set; }
    }

    /// <summary>
    /// Docked at the top: a row of page tabs (unless ShowPageHeadersMode is Hide), and below it one
    /// row with the application button, the Toolbar's item links and the item links of the
    /// selected page's groups.
    /// </summary>
    public class RibbonControl : Control
    {
        private readonly ToolStrip tabs = new ToolStrip();
        private readonly ToolStrip bar = new ToolStrip();
        private readonly ToolStripDropDownButton appButton = new ToolStripDropDownButton();
        private readonly BarViews views;
        private ApplicationMenu appMenu;
        private RibbonPage selectedPage;
        private ShowPageHeadersMode headersMode;
        private Bitmap applicationIcon;

        public RibbonControl()
        {
            views = new BarViews(RebuildBar);
            Dock = DockStyle.Top;
            tabs.GripStyle = ToolStripGripStyle.Hidden;
            bar.GripStyle = ToolStripGripStyle.Hidden;
            bar.LayoutStyle = ToolStripLayoutStyle.Flow;
            appButton.ImageScaling = ToolStripItemImageScaling.None;
            Controls.Add(bar);
            Controls.Add(tabs);
            Pages = new ItemList<RibbonPage>(true);
            Pages.Changed += delegate { OnPagesChanged(); };
            Items = new ItemList<BarItem>(false);
            Toolbar = new RibbonToolbar();
            Toolbar.ItemLinks.Changed += delegate { RebuildBar(); };
            Categories = new List<BarManagerCategory>();
            RepositoryItems = new List<RepositoryItem>();
            RebuildTabs();
            RebuildBar();
        }

        public ItemList<RibbonPage> Pages { get; private set; }
        public ItemList<BarItem> Items { get; private set; }
        public RibbonToolbar Toolbar { get; private set; }
        public List<BarManagerCategory> Categories { get; private set; }
        public List<RepositoryItem> RepositoryItems { get; private set; }
        public BarAndDockingController Controller { get; set; }
        public ImageList Images { get; set; }
        public ImageList LargeImages { get; set; }
        public string ApplicationButtonKeyTip { get; set; }
        public int MaxItemId { get; set; }

        public Bitmap ApplicationIcon
        {
            get { return applicationIcon; }
            set { applicationIcon = value; appButton.Image = value; }
        }

        public ApplicationMenu ApplicationButtonDropDownControl
        {
            get { return appMenu; }
            set
            {
                if (appMenu != null) appMenu.ItemLinks.Changed -= OnAppMenuChanged;
                appMenu = value;
                if (appMenu != null) appMenu.ItemLinks.Changed += OnAppMenuChanged;
                RebuildBar();
            }
        }

        public ShowPageHeadersMode ShowPageHeadersMode
        {
            get { return headersMode; }
            set { headersMode = value; RebuildTabs(); }
        }

        /// <summary>Setting it shows that page's buttons.</summary>
        public RibbonPage SelectedPage
        {
            get { return selectedPage; }
            set
            {
                if (selectedPage == value) return;
                selectedPage = value;
                foreach (ToolStripItem tab in tabs.Items) ((ToolStripButton)tab).Checked = tab.Tag == selectedPage;
                RebuildBar();
            }
        }

        private void OnAppMenuChanged(object sender, EventArgs e)
        {
            RebuildBar();
        }

        private void OnPagesChanged()
        {
            if (selectedPage != null && !Pages.Contains(selectedPage)) selectedPage = null;
            if (selectedPage == null && Pages.Count > 0) selectedPage = Pages[0];
            RebuildTabs();
            RebuildBar();
        }

        private void RebuildTabs()
        {
            tabs.Items.Clear();
            foreach (RibbonPage page in Pages)
            {
                ToolStripButton tab = new ToolStripButton(page.Text);
                tab.Tag = page;
                tab.Checked = page == selectedPage;
                RibbonPage target = page;
                tab.Click += delegate { SelectedPage = target; };
                tabs.Items.Add(tab);
            }
            tabs.Visible = headersMode != ShowPageHeadersMode.Hide;
            FitHeight();
        }

        private void RebuildBar()
        {
            views.Clear();
            appButton.DropDownItems.Clear();
            if (appMenu != null)
            {
                foreach (BarItem item in appMenu.ItemLinks) views.Add(appButton.DropDownItems, item, true);
            }
            bar.Items.Clear();
            bar.Items.Add(appButton);
            foreach (BarItem item in Toolbar.ItemLinks) views.Add(bar.Items, item, false);
            if (selectedPage != null)
            {
                foreach (RibbonPageGroup group in selectedPage.Groups)
                {
                    bar.Items.Add(new ToolStripSeparator());
                    foreach (BarItem item in group.ItemLinks) views.Add(bar.Items, item, false);
                }
            }
            FitHeight();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            FitHeight();
        }

        /// <summary>The buttons wrap onto more rows when the window is narrow.</summary>
        private void FitHeight()
        {
            int height = bar.GetPreferredSize(new Size(Width, 0)).Height;
            if (headersMode != ShowPageHeadersMode.Hide) height += tabs.PreferredSize.Height;
            Height = height;
        }
    }

    /// <summary>
    /// Docked at the bottom, showing its item links. With AutoSize (the default) it takes the
    /// height its items need; without, it keeps the Height that is set.
    /// </summary>
    public class RibbonStatusBar : ToolStrip
    {
        private readonly BarViews views;

        public RibbonStatusBar()
        {
            views = new BarViews(Rebuild);
            Dock = DockStyle.Bottom;
            GripStyle = ToolStripGripStyle.Hidden;
            ItemLinks = new ItemList<BarItem>(false);
            ItemLinks.Changed += delegate { Rebuild(); };
        }

        public ItemList<BarItem> ItemLinks { get; private set; }
        public RibbonControl Ribbon { get; set; }

        private void Rebuild()
        {
            views.Clear();
            Items.Clear();
            foreach (BarItem item in ItemLinks) views.Add(Items, item, false);
        }
    }
}
