using System;
using DevExpress.XtraEditors.Repository;
using System.ComponentModel;
using DevExpress.XtraEditors;
using System.Windows.Forms;
using System.Drawing;

namespace App.Strings
{
    #region Line line Label
    /// <summary>
    /// Shows a base picture with an overlay drawn on top, and swaps to a separately composed hover
    /// picture while the mouse is over the label. Both pictures are composed whenever one of their
    /// two source images is set, not at paint time.
    /// </summary>
    public class HoverImageLabel : Label, ISupportInitialize
    {
        public HoverImageLabel()
        {
            this.InitializeComponent();
            
            this.MouseEnter += L_MouseEnter;
            this.MouseLeave += L_MouseLeave;
            // The picture is drawn at top-left and unscaled, so bitmap pixel coordinates match
            // control coordinates, which the border lines depend on.
            this.BackgroundImageLayout = ImageLayout.None;
        }
        /// <summary>
        /// This flag is only stored; no drawing code in this class reads it.
        /// </summary>
        public bool GetIsActive() { return this.LineIsFocus; }
        public void SetIsActive(bool e) { this.LineIsFocus = e; }
        /// <summary>
        /// The flag is read only when a picture is composed or the mouse enters or leaves, so
        /// changing it alone does not redraw.
        /// </summary>
        public bool GetDrawBorder() { return this.toBoder; }
        public void SetDrawBorder(bool e) { this.toBoder = e; }


        public Image GetOverlayImage()          { return this._Normal; }
        public void  SetOverlayImage(Image e)   { this._Normal = e; LineFixImage(); }
        public Image GetBaseImage()         { return this._EnterNormal; }
        public void  SetBaseImage(Image e)  { this._EnterNormal = e; LineFixImage(); }


        public Image GetHoverOverlayImage()            { return this._This; }
        /// <summary>
        /// Setting a hover image rebuilds the hover picture but leaves the shown picture unchanged
        /// until the mouse next enters.
        /// </summary>
        public void  SetHoverOverlayImage(Image e)     { this._This = e; EnterImageFix(); }
        public Image GetHoverImage()           { return this._Enter; }
        public void  SetHoverImage(Image e)    { this._Enter = e; EnterImageFix(); }


        #region ISupportInitialize Members

        /// <summary>
        /// Both methods are empty, so each image set during designer initialization composes
        /// immediately.
        /// </summary>
        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        #endregion

        /// <summary>
        /// The base, or with no base the overlay alone, is copied into a new bitmap so neither the
        /// overlay nor the border is drawn onto the caller's images. The overlay is drawn at 0,0 at
        /// its own size. If both are null the background is cleared.
        /// </summary>
        private void LineFixImage()
        {
            lock (this)
            {
                if (this._Line != null) { this._Line.Dispose(); }
                if (this._EnterNormal == null)
                {
                    this._Line = this._Normal == null ? null : new Bitmap(this._Normal);
                    // Composing also shows the result at once, even while the mouse is over the
                    // label.
                    LineFixBoder();
                    return;
                }

                this._Line = new Bitmap(this._EnterNormal);

                if (this._Normal != null)
                {
                    Graphics g = Graphics.FromImage(this._Line);
                    try
                    {
                        g.DrawImage(this._Normal, 0, 0);
                    }
                    finally
                    {
                        if (g != null) { ((IDisposable)g).Dispose(); }
                    }

                }
                LineFixBoder();
            }
        }
        private void EnterImageFix()
        {
            lock (this)
            {
                // Without a hover base, a copy of the hover overlay is shown alone, or nothing if it
                // is null too.
                if (this._Enter == null)
                {
                    this._LineIsEnter = this._This == null ? null : new Bitmap(this._This);
                    return;
                }
                this._LineIsEnter = new Bitmap(this._Enter);

                if (this._This != null)
                {
                    Graphics g = Graphics.FromImage(this._LineIsEnter);
                    try
                    {
                        g.DrawImage(this._This, 0, 0);
                    }
                    finally
                    {
                        if (g != null)
                        {
                            ((IDisposable)g).Dispose();
                        }
                    }


                }
            }
        }

        private void L_MouseLeave(object sender, EventArgs e)
        {
            this.LineFixBoder();
        }

        private void L_MouseEnter(object sender, EventArgs e)
        {
            this.EnteringBoder();
        }

        private void LineFixBoder()
        {
            lock (this)
            {
                if (this._Line != null)
                {
                    // The lines run the full control width at y = 0 and y = Height - 1, for example
                    // 0 and 19 on a label 20 pixels tall.
                    if (this.toBoder)
                    {
                        Pen p = new Pen(Color.Black, 1);
                        Graphics g = Graphics.FromImage(this._Line);
                        try
                        {
                            g.DrawLine(p, 0, 0, this.Width, 0);
                            g.DrawLine(p, 0, this.Height - 1, this.Width, this.Height - 1);
                        }
                        finally
                        {
                            if (g != null) { ((IDisposable)g).Dispose(); }
                            p.Dispose();
                        }
                    }
                }
                this.BackgroundImage = this._Line;
            }
        }
        private void EnteringBoder()
        {
            lock (this)
            {
                if (this._LineIsEnter != null)
                {
                    if (this.toBoder)
                    {
                        Pen p = new Pen(Color.Black, 1);
                        Graphics g = Graphics.FromImage(this._LineIsEnter);
                        try
                        {
                            g.DrawLine(p, 0, 0, this.Width, 0);
                            g.DrawLine(p, 0, this.Height - 1, this.Width, this.Height - 1);
                        }
                        finally
                        {
                            if (g != null) { ((IDisposable)g).Dispose(); }
                            p.Dispose();
                        }
                    }
                }
                this.BackgroundImage = this._LineIsEnter;
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }


        private Image _Normal;
        private Image _EnterNormal;

        private Image _This;
        private Image _Enter;

        private bool toBoder;
        private bool LineIsFocus;

        private Image _Line;
        private Image _LineIsEnter;

        private IContainer components;
    }
    #endregion  

    /// <summary>
    /// Empty base window laid out with font-based scaling against a 6 by 13 font baseline.
    /// </summary>
    public class BaseForm : DevExpress.XtraEditors.XtraForm
    {
        private IContainer components;

        public BaseForm()
        {
            this.InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(392, 270);
            this.Name = StringTable.ReadSlice2184();
            this.Text = StringTable.ReadSlice2184();
            this.ResumeLayout(false);

            
        }
    }
}
