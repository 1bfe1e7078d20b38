// Stand-in for the DevExpress WinForms controls (DevExpress is not served by any package registry):
// the dock manager and a dock panel with a caption strip, built on Windows Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }

    /// <summary>The values are fixed: the program stores them as numbers.</summary>
    public enum DockVisibility { Visible = 0, Hidden = 1, AutoHide = 2 }

    /// <summary>Keeps the settings of the docking; the panels place themselves.</summary>
    public class DockManager : Component, ISupportInitialize
    {
        public DockManager()
        {
            AutoHideContainers = new List<AutoHideContainer>();
            TopZIndexControls = new List<string>();
        }

        public DockManager(IContainer container) : this()
        {
            container.Add(this);
        }

        public List<AutoHideContainer> AutoHideContainers { get; private set; }
        public List<string> TopZIndexControls { get; private set; }
        public BarAndDockingController Controller { get; set; }
        public ContainerControl Form { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }

    /// <summary>Holds a dock panel; the panel sets this container's height to what it shows.</summary>
    public class AutoHideContainer : Panel
    {
    }

    /// <summary>Holds the content of a dock panel, below its caption.</summary>
    public class ControlContainer : Panel
    {
    }

    public class DockPanelOptions
    {
        public DockPanelOptions()
        {
            AllowDockFill = AllowDockLeft = AllowDockRight = AllowDockTop = true;
            AllowFloating = FloatOnDblClick = ShowCloseButton = true;
        }

        public bool AllowDockFill { get; set; }
        public bool AllowDockLeft { get; set; }
        public bool AllowDockRight { get; set; }
        public bool AllowDockTop { get; set; }
        public bool AllowFloating { get; set; }
        public bool FloatOnDblClick { get; set; }
        public bool ShowCloseButton { get; set; }
    }

    /// <summary>
    /// A caption strip showing Text, with the ControlContainer below it. Visible shows the whole
    /// panel at the height of Size; AutoHide shows only the caption until it is clicked, and a
    /// further click closes it again; Hidden shows nothing. Size returns what was last set.
    /// </summary>
    public class DockPanel : Control
    {
        private Size size = new Size(200, 200);
        private DockingStyle dock = DockingStyle.Float;
        private DockVisibility visibility = DockVisibility.Visible;
        private bool open;

        public DockPanel()
        {
            Options = new DockPanelOptions();
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
            ApplyState();
        }

        public DockPanelOptions Options { get; private set; }
        public Size FloatSize { get; set; }
        public bool FloatVertical { get; set; }
        public Guid ID { get; set; }
        public DockingStyle SavedDock { get; set; }
        public int SavedIndex { get; set; }

        public new DockingStyle Dock
        {
            get { return dock; }
            set
            {
                dock = value;
                base.Dock = value == DockingStyle.Top ? DockStyle.Top
                    : value == DockingStyle.Bottom ? DockStyle.Bottom
                    : value == DockingStyle.Left ? DockStyle.Left
                    : value == DockingStyle.Right ? DockStyle.Right
                    : value == DockingStyle.Fill ? DockStyle.Fill : DockStyle.None;
            }
        }

        public new Size Size
        {
            get { return size; }
            set { size = value; ApplyState(); }
        }

        public DockVisibility Visibility
        {
            get { return visibility; }
            set { visibility = value; open = false; ApplyState(); }
        }

        /// <summary>Closes an auto-hide panel down to its caption strip at once.</summary>
        public void HideImmediately()
        {
            open = false;
            ApplyState();
        }

        private int CaptionHeight
        {
            get { return Font.Height + 8; }
        }

        private void ApplyState()
        {
            int height = visibility == DockVisibility.Hidden ? 0
                : visibility == DockVisibility.Visible || open ? size.Height : CaptionHeight;
            Visible = visibility != DockVisibility.Hidden;
            base.Size = new Size(size.Width, height);
            AutoHideContainer container = Parent as AutoHideContainer;
            if (container != null) container.Height = height;
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            ApplyState();
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            ApplyState();
        }

        /// <summary>The ControlContainer fills the panel below the caption strip.</summary>
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            foreach (Control child in Controls)
            {
                if (child is ControlContainer)
                {
                    child.Bounds = new Rectangle(0, CaptionHeight, Width, Math.Max(0, Height - CaptionHeight));
                }
            }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (visibility == DockVisibility.AutoHide && e.Y < CaptionHeight)
            {
                open = !open;
                ApplyState();
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Rectangle caption = new Rectangle(0, 0, Width, CaptionHeight);
            e.Graphics.FillRectangle(SystemBrushes.GradientInactiveCaption, caption);
            ControlPaint.DrawBorder(e.Graphics, caption, SystemColors.ControlDark, ButtonBorderStyle.Solid);
            using (StringFormat f = new StringFormat())
            using (Brush b = new SolidBrush(ForeColor))
            {
                f.LineAlignment = StringAlignment.Center;
                f.Trimming = StringTrimming.EllipsisCharacter;
                f.FormatFlags = StringFormatFlags.NoWrap;
                e.Graphics.DrawString(Text, Font, b, new RectangleF(4, 0, Width - 8, CaptionHeight), f);
            }
        }
    }
}
