Namespace App.Resources
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CountdownForm
    Inherits BaseDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CountdownForm))
        Me.logoBox = New System.Windows.Forms.PictureBox()
        Me.titleLabel = New DevExpress.XtraEditors.LabelControl()
        Me.linkButton = New DevExpress.XtraEditors.SimpleButton()
        Me.continueButton = New DevExpress.XtraEditors.SimpleButton()
        Me.countdownTimer = New System.Windows.Forms.Timer(Me.components)
        Me.messageLabel = New System.Windows.Forms.Label()
        Me.bodyPanel.SuspendLayout()
        CType(Me.closeIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.minimizeIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.captionImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optionsIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'titleBar
        '
        Me.titleBar.Size = New System.Drawing.Size(494, 1)
        Me.titleBar.Text = EncodedStringTable.ReadTextAt3382Len16()
        '
        'bodyPanel
        '
        Me.bodyPanel.Controls.Add(Me.messageLabel)
        Me.bodyPanel.Controls.Add(Me.continueButton)
        Me.bodyPanel.Controls.Add(Me.linkButton)
        Me.bodyPanel.Size = New System.Drawing.Size(494, 83)
        '
        'closeIcon
        '
        Me.closeIcon.Location = New System.Drawing.Point(739, 0)
        '
        'minimizeIcon
        '
        Me.minimizeIcon.Location = New System.Drawing.Point(721, 0)
        '
        'captionImage
        '
        Me.captionImage.Location = New System.Drawing.Point(517, 0)
        Me.captionImage.Size = New System.Drawing.Size(204, 18)
        '
        'optionsIcon
        '
        Me.optionsIcon.Location = New System.Drawing.Point(685, 0)
        '
        'logoBox
        '
        Me.logoBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.logoBox.Image = CType(resources.GetObject(EncodedStringTable.ReadTextAt2544Len34()), System.Drawing.Image)
        Me.logoBox.Location = New System.Drawing.Point(0, 0)
        Me.logoBox.Name = EncodedStringTable.ReadTextAt2704Len22()
        Me.logoBox.Size = New System.Drawing.Size(494, 83)
        Me.logoBox.TabIndex = 0
        Me.logoBox.TabStop = False
        '
        'titleLabel
        '
        Me.titleLabel.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.titleLabel.Appearance.Options.UseBackColor = True
        Me.titleLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.titleLabel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.titleLabel.LineColor = System.Drawing.Color.Transparent
        Me.titleLabel.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Horizontal
        Me.titleLabel.Location = New System.Drawing.Point(12, 45)
        Me.titleLabel.LookAndFeel.SkinName = EncodedStringTable.ReadSkinNameText()
        Me.titleLabel.LookAndFeel.UseDefaultLookAndFeel = False
        Me.titleLabel.Name = EncodedStringTable.ReadTextAt2228Len26()
        Me.titleLabel.Size = New System.Drawing.Size(228, 39)
        Me.titleLabel.TabIndex = 1
        Me.titleLabel.Text = EncodedStringTable.ReadTextAt1730Len156()
        '
        'linkButton
        '
        Me.linkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.linkButton.Location = New System.Drawing.Point(118, 47)
        Me.linkButton.LookAndFeel.SkinName = EncodedStringTable.ReadSkinNameText()
        Me.linkButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.linkButton.Name = EncodedStringTable.ReadTextAt7438Len28()
        Me.linkButton.Size = New System.Drawing.Size(131, 27)
        Me.linkButton.TabIndex = 1
        Me.linkButton.Text = EncodedStringTable.ReadTextAt7120Len6()
        AddHandler Me.linkButton.Click, AddressOf Me.linkButton_Click
        '
        'continueButton
        '
        Me.continueButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.continueButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.continueButton.Enabled = False
        Me.continueButton.Location = New System.Drawing.Point(255, 47)
        Me.continueButton.LookAndFeel.SkinName = EncodedStringTable.ReadSkinNameText()
        Me.continueButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.continueButton.Name = EncodedStringTable.ReadTextAt5966Len26()
        Me.continueButton.Size = New System.Drawing.Size(131, 27)
        Me.continueButton.TabIndex = 2
        Me.continueButton.Text = EncodedStringTable.ReadTextAt2622Len10()
        AddHandler Me.continueButton.Click, AddressOf Me.continueButton_Click
        '
        'countdownTimer
        '
        Me.countdownTimer.Interval = 1000
        AddHandler Me.countdownTimer.Tick, AddressOf Me.countdownTimer_Tick
        '
        'messageLabel
        '
        Me.messageLabel.Location = New System.Drawing.Point(3, 0)
        Me.messageLabel.Name = EncodedStringTable.ReadTextAt6408Len12()
        Me.messageLabel.Size = New System.Drawing.Size(488, 42)
        Me.messageLabel.TabIndex = 3
        Me.messageLabel.Text = EncodedStringTable.ReadTextAt6408Len12()
        Me.messageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CountdownForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.ApplyClientSize(New System.Drawing.Size(494, 83))
        Me.ControlBox = False
        Me.Controls.Add(Me.titleLabel)
        Me.Controls.Add(Me.logoBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = EncodedStringTable.ReadTextAt6210Len24()
        Me.Text = EncodedStringTable.ReadTextAt3382Len16()
        Me.Controls.SetChildIndex(Me.logoBox, 0)
        Me.Controls.SetChildIndex(Me.titleLabel, 0)
        Me.Controls.SetChildIndex(Me.bodyPanel, 0)
        Me.Controls.SetChildIndex(Me.titleBar, 0)
        Me.Controls.SetChildIndex(Me.optionsIcon, 0)
        Me.Controls.SetChildIndex(Me.closeIcon, 0)
        Me.Controls.SetChildIndex(Me.minimizeIcon, 0)
        Me.Controls.SetChildIndex(Me.captionImage, 0)
        Me.bodyPanel.ResumeLayout(False)
        CType(Me.closeIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.minimizeIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.captionImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optionsIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend logoBox As System.Windows.Forms.PictureBox
    Friend titleLabel As DevExpress.XtraEditors.LabelControl
    Friend continueButton As DevExpress.XtraEditors.SimpleButton
    Friend linkButton As DevExpress.XtraEditors.SimpleButton
    Friend countdownTimer As System.Windows.Forms.Timer
    Friend messageLabel As System.Windows.Forms.Label

End Class
End Namespace
