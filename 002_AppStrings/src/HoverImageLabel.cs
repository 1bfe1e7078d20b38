/*
 * Shows a label whose background switches between two composed images: a normal one, shown when
 * the mouse leaves, and a hover one, shown when it enters. Each setter for a base or overlay image
 * rebuilds its composite at once. Normal composites are also shown right away, but hover
 * composites wait for the next MouseEnter. Composing and showing all lock on the label, so they
 * never interleave. The file also holds an XtraForm subclass that sets font scaling, a 392 by 270
 * client size, and a name and caption.
 */
using System;
using DevExpress.XtraEditors.Repository;
using System.ComponentModel;
using DevExpress.XtraEditors;
using System.Windows.Forms;
using System.Drawing;

namespace App.Strings
{
    #region HoverImageLabel
    /// <summary>
    /// Base and overlay pairs are kept apart from their composites, so either half of a pair can be
    /// swapped without losing the other.
    /// </summary>
    public class HoverImageLabel : Label, ISupportInitialize
    {
        public HoverImageLabel()
        {
            this.InitializeComponent();
            
            this.MouseEnter += HoverImageLabel_MouseEnter;
            this.MouseLeave += HoverImageLabel_MouseLeave;
            // Control's default layout tiles the background. None draws the composite once at the
            // top-left at its natural size, so a small image does not repeat across a wide label.
            this.BackgroundImageLayout = ImageLayout.None;
        }
        public bool GetIsActive() { return this.isActive; }
        /// <summary>
        /// The flag is only stored and returned here; nothing in this class reads it.
        /// </summary>
        public void SetIsActive(bool value) { this.isActive = value; }
        public bool GetDrawBorder() { return this.drawBorder; }
        /// <summary>
        /// Changing the flag does not rebuild anything. It takes effect the next time a composite
        /// is shown, and lines already drawn stay in a composite until a setter rebuilds it.
        /// </summary>
        public void SetDrawBorder(bool value) { this.drawBorder = value; }


        public Image GetOverlayImage()              { return this.overlayImage; }
        /// <summary>
        /// The normal composite becomes the background immediately, even while the mouse is over
        /// the label and the hover image is showing.
        /// </summary>
        public void  SetOverlayImage(Image value)   { this.overlayImage = value; ComposeImage(); }
        public Image GetBaseImage()                 { return this.baseImage; }
        public void  SetBaseImage(Image value)      { this.baseImage = value; ComposeImage(); }


        public Image GetHoverOverlayImage()             { return this.hoverOverlayImage; }
        /// <summary>
        /// Only the hover composite is rebuilt here. The background is left alone until the next
        /// MouseEnter, so a change made while hovering does not appear until the mouse leaves and
        /// comes back.
        /// </summary>
        public void  SetHoverOverlayImage(Image value)  { this.hoverOverlayImage = value; ComposeHoverImage(); }
        public Image GetHoverImage()                    { return this.hoverImage; }
        public void  SetHoverImage(Image value)         { this.hoverImage = value; ComposeHoverImage(); }


        #region ISupportInitialize Members

        /// <summary>
        /// Both methods do nothing, so property changes made inside an init block apply at once
        /// rather than being deferred.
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
        private void ComposeImage()
        {
            lock (this)
            {
                // The old composite is disposed before the new one is assigned to BackgroundImage
                // by ShowComposedImage at the end of each path.
                if (this.composedImage != null) { this.composedImage.Dispose(); }
                if (this.baseImage == null)
                {
                    // With both images null the composite is null, and ShowComposedImage then sets
                    // BackgroundImage to null, clearing it.
                    this.composedImage = this.overlayImage == null ? null : new Bitmap(this.overlayImage);
                    ShowComposedImage();
                    return;
                }

                this.composedImage = new Bitmap(this.baseImage);

                if (this.overlayImage != null)
                {
                    Graphics g = Graphics.FromImage(this.composedImage);
                    try
                    {
                        // Any part of the overlay that lies beyond the base bitmap's bounds is
                        // clipped.
                        g.DrawImage(this.overlayImage, 0, 0);
                    }
                    finally
                    {
                        if (g != null) { g.Dispose(); }
                    }

                }
                ShowComposedImage();
            }
        }
        private void ComposeHoverImage()
        {
            lock (this)
            {
                // Without a hover base, a copy of the hover overlay is shown alone, or nothing if it
                // is null too.
                if (this.hoverImage == null)
                {
                    this.composedHoverImage = this.hoverOverlayImage == null ? null : new Bitmap(this.hoverOverlayImage);
                    return;
                }
                // Unlike ComposeImage, this path ends without showing anything.
                this.composedHoverImage = new Bitmap(this.hoverImage);

                if (this.hoverOverlayImage != null)
                {
                    Graphics g = Graphics.FromImage(this.composedHoverImage);
                    try
                    {
                        g.DrawImage(this.hoverOverlayImage, 0, 0);
                    }
                    finally
                    {
                        if (g != null)
                        {
                            g.Dispose();
                        }
                    }


                }
            }
        }

        private void HoverImageLabel_MouseLeave(object sender, EventArgs e)
        {
            this.ShowComposedImage();
        }

        private void HoverImageLabel_MouseEnter(object sender, EventArgs e)
        {
            this.ShowComposedHoverImage();
        }

        private void ShowComposedImage()
        {
            // This locks the same monitor as the compose methods, so a composite cannot be
            // replaced or disposed while border lines are being drawn into it.
            lock (this)
            {
                if (this.composedImage != null)
                {
                    // The lines run the full control width at y = 0 and y = Height - 1, for example
                    // 0 and 19 on a label 20 pixels tall.
                    if (this.drawBorder)
                    {
                        // The lines go into the composite bitmap itself, not onto the screen, so
                        // each show draws them again over the same pixels. Where the label is
                        // wider than the bitmap, the part beyond the bitmap is clipped.
                        Pen p = new Pen(Color.Black, 1);
                        Graphics g = Graphics.FromImage(this.composedImage);
                        try
                        {
                            g.DrawLine(p, 0, 0, this.Width, 0);
                            g.DrawLine(p, 0, this.Height - 1, this.Width, this.Height - 1);
                        }
                        finally
                        {
                            if (g != null) { g.Dispose(); }
                            p.Dispose();
                        }
                    }
                }
                // This runs whether or not a composite exists, so a null composite clears the
                // background.
                this.BackgroundImage = this.composedImage;
            }
        }
        /// <summary>
        /// This mirrors ShowComposedImage but draws into and shows the hover composite.
        /// </summary>
        private void ShowComposedHoverImage()
        {
            lock (this)
            {
                if (this.composedHoverImage != null)
                {
                    if (this.drawBorder)
                    {
                        Pen p = new Pen(Color.Black, 1);
                        Graphics g = Graphics.FromImage(this.composedHoverImage);
                        try
                        {
                            g.DrawLine(p, 0, 0, this.Width, 0);
                            g.DrawLine(p, 0, this.Height - 1, this.Width, this.Height - 1);
                        }
                        finally
                        {
                            if (g != null) { g.Dispose(); }
                            p.Dispose();
                        }
                    }
                }
                // If no hover image or hover overlay was ever set, entering the label clears the
                // background.
                this.BackgroundImage = this.composedHoverImage;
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


        private Image overlayImage;
        private Image baseImage;

        private Image hoverOverlayImage;
        private Image hoverImage;

        private bool drawBorder;
        private bool isActive;

        private Image composedImage;
        private Image composedHoverImage;

        private IContainer components;
    }
    #endregion  

    /// <summary>
    /// Form base with fixed design-time layout and no controls of its own.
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

        /// <summary>
        /// The form's Name and its caption Text are both read from the same StringTable slice.
        /// </summary>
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
