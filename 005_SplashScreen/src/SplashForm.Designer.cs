namespace SplashScreen
{
    partial class SplashForm
    {
        private static SplashForm splashInstance;

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label messageLabel;
        private DevExpress.XtraEditors.ProgressBarControl progressBar;
        private DevExpress.XtraEditors.LabelControl copyrightLabel;
        private DevExpress.XtraEditors.PictureEdit logoPicture;
    }
}
