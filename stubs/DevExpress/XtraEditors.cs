// Stand-in for the DevExpress WinForms controls (DevExpress is not served by any package registry):
// the editors, labels, buttons and forms this program uses, built on Windows Forms.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class XtraForm : Form
    {
    }

    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }

    public enum LabelLineOrientation { Default, Horizontal, Vertical }

    /// <summary>A Label whose Appearance colours apply when their Options flags are set.</summary>
    public class LabelControl : Label
    {
        private LabelAutoSizeMode autoSizeMode;
        private BorderStyles borderStyle;

        public LabelControl()
        {
            AutoSize = true;
            Appearance = new AppearanceObject();
            Appearance.Changed += delegate { ApplyAppearance(); };
            LookAndFeel = new UserLookAndFeel();
        }

        public AppearanceObject Appearance { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public Color LineColor { get; set; }
        public LabelLineOrientation LineOrientation { get; set; }

        /// <summary>Default and Horizontal size the label to its text; None and Vertical keep the set size.</summary>
        public LabelAutoSizeMode AutoSizeMode
        {
            get { return autoSizeMode; }
            set
            {
                autoSizeMode = value;
                AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal;
            }
        }

        public new BorderStyles BorderStyle
        {
            get { return borderStyle; }
            set
            {
                borderStyle = value;
                base.BorderStyle = value == BorderStyles.Default || value == BorderStyles.NoBorder
                    ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle;
            }
        }

        private void ApplyAppearance()
        {
            if (Appearance.Options.UseBackColor) BackColor = Appearance.BackColor;
            if (Appearance.Options.UseForeColor) ForeColor = Appearance.ForeColor;
        }
    }

    public class SimpleButton : Button
    {
        public SimpleButton()
        {
            LookAndFeel = new UserLookAndFeel();
        }

        public UserLookAndFeel LookAndFeel { get; private set; }
    }

    /// <summary>
    /// A bar whose position is the number in Text (0..100; anything else shows 0). The bar is filled
    /// with Properties.Appearance.ForeColor when UseForeColor is set, and the value is drawn when
    /// Properties.ShowTitle is set.
    /// </summary>
    public class ProgressBarControl : Control
    {
        public ProgressBarControl()
        {
            Properties = new RepositoryItemProgressBar();
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
        }

        public RepositoryItemProgressBar Properties { get; private set; }

        private int Position
        {
            get
            {
                int value;
                if (!int.TryParse((Text ?? "").Trim(), out value)) return 0;
                return Math.Max(0, Math.Min(100, value));
            }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle r = ClientRectangle;
            int pos = Position;
            g.FillRectangle(SystemBrushes.Window, r);
            AppearanceObject look = Properties.Appearance;
            Color fill = look.Options.UseForeColor ? look.ForeColor : SystemColors.Highlight;
            using (Brush b = new SolidBrush(fill))
            {
                g.FillRectangle(b, 1, 1, (r.Width - 2) * pos / 100, r.Height - 2);
            }
            if (Properties.BorderStyle != BorderStyles.NoBorder)
            {
                ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid);
            }
            if (Properties.ShowTitle)
            {
                using (StringFormat f = new StringFormat())
                using (Brush b = new SolidBrush(ForeColor))
                {
                    f.Alignment = StringAlignment.Center;
                    f.LineAlignment = StringAlignment.Center;
                    g.DrawString(pos + "%", Font, b, r, f);
                }
            }
        }
    }

    /// <summary>Shows EditValue when it is an Image, zoomed to fit inside a one-pixel border.</summary>
    public class PictureEdit : Control, ISupportInitialize
    {
        private object editValue;

        public PictureEdit()
        {
            Properties = new RepositoryItemPictureEdit();
            BackColor = SystemColors.Window;
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
        }

        public RepositoryItemPictureEdit Properties { get; private set; }

        public object EditValue
        {
            get { return editValue; }
            set { editValue = value; Invalidate(); }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle r = ClientRectangle;
            using (Brush b = new SolidBrush(BackColor)) g.FillRectangle(b, r);
            Image image = editValue as Image;
            if (image != null && image.Width > 0 && image.Height > 0 && r.Width > 2 && r.Height > 2)
            {
                float scale = Math.Min((r.Width - 2f) / image.Width, (r.Height - 2f) / image.Height);
                int w = (int)(image.Width * scale), h = (int)(image.Height * scale);
                g.DrawImage(image, (r.Width - w) / 2, (r.Height - h) / 2, w, h);
            }
            ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default, NoBorder, Simple, Office2003 }

    public enum EditValueChangedFiringMode { Default, Buffered }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an editor; only kept.</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        public string Name { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }

    public class RepositoryItemMemoEdit : RepositoryItem
    {
    }

    public class RepositoryItemPictureEdit : RepositoryItem
    {
    }

    public class RepositoryItemProgressBar : RepositoryItem
    {
        public RepositoryItemProgressBar()
        {
            Appearance = new AppearanceObject();
            LookAndFeel = new UserLookAndFeel();
        }

        public string AccessibleName { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public BorderStyles BorderStyle { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public bool ShowTitle { get; set; }
    }
}
