using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace SplashScreen
{
    /// <summary>
    /// Borderless splash window centred on the screen. It creates the notice label, the user
    /// control and four small picture boxes and adds them to Controls; a derived form places them.
    /// </summary>
    public class SplashFormBase : Form
    {
        protected static SplashFormBase g_SplashForm;

        protected Label txtNotice;
        protected UserControl userControl;
        protected PictureEdit pictureEdit8;
        protected PictureEdit pictureEdit9;
        protected PictureEdit pictureEdit10;
        protected PictureEdit pictureEdit11;
        protected int progressMaximum;

        public SplashFormBase()
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.CenterScreen;
            ShowInTaskbar = false;
            txtNotice = new Label();
            userControl = new UserControl();
            pictureEdit8 = NewPicture();
            pictureEdit9 = NewPicture();
            pictureEdit10 = NewPicture();
            pictureEdit11 = NewPicture();
            Controls.Add(txtNotice);
            Controls.Add(userControl);
            Controls.Add(pictureEdit8);
            Controls.Add(pictureEdit9);
            Controls.Add(pictureEdit10);
            Controls.Add(pictureEdit11);
        }

        /// <summary>The size of the splash window's client area.</summary>
        public Size BackgroundSize
        {
            get { return ClientSize; }
            set { ClientSize = value; }
        }

        /// <summary>Sets the progress maximum of the current splash form and shows it on its own background thread.</summary>
        public static void OnOpenSplashScreen(int max)
        {
            SplashFormBase form = g_SplashForm;
            form.progressMaximum = max;
            Thread thread = new Thread(delegate() { form.ShowDialog(); });
            thread.IsBackground = true;
            thread.Start();
        }

        private static PictureEdit NewPicture()
        {
            PictureEdit picture = new PictureEdit();
            picture.Size = new Size(18, 18);
            return picture;
        }
    }
}
