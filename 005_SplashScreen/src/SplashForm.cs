using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using System.Threading;
using App.Strings;
namespace SplashScreen
{
    public partial class SplashForm : SplashFormBase
    {
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
        	System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SplashForm));
        	this.messageLabel = new System.Windows.Forms.Label();
        	this.progressBar = new DevExpress.XtraEditors.ProgressBarControl();
        	this.copyrightLabel = new DevExpress.XtraEditors.LabelControl();
        	this.logoPicture = new DevExpress.XtraEditors.PictureEdit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit10)).BeginInit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit8)).BeginInit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit9)).BeginInit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit11)).BeginInit();
        	((System.ComponentModel.ISupportInitialize)(this.progressBar.Properties)).BeginInit();
        	((System.ComponentModel.ISupportInitialize)(this.logoPicture.Properties)).BeginInit();
        	this.SuspendLayout();
        	// 
        	// txtNotice
        	// 
        	this.txtNotice.Enabled = false;
        	this.txtNotice.Location = new System.Drawing.Point(12, 274);
        	this.txtNotice.Size = new System.Drawing.Size(408, 18);
        	this.txtNotice.Text = "이 프로그램은 컴퓨터 프로그램 보호법에 의해서 보호를 받고 있으며\r\n" + "무단으로 복제하거나 전송할 시 법에 의해 처벌받습니다.";
        	// 
        	// userControl
        	// 
        	this.userControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        	this.userControl.Dock = System.Windows.Forms.DockStyle.None;
        	this.userControl.Location = new System.Drawing.Point(557, 361);
        	this.userControl.Margin = new System.Windows.Forms.Padding(0);
        	this.userControl.Size = new System.Drawing.Size(23, 31);
        	// 
        	// pictureEdit10
        	// 
        	this.pictureEdit10.Location = new System.Drawing.Point(613, 0);
        	// 
        	// pictureEdit8
        	// 
        	this.pictureEdit8.Location = new System.Drawing.Point(595, 0);
        	// 
        	// pictureEdit9
        	// 
        	this.pictureEdit9.Location = new System.Drawing.Point(455, 0);
        	// 
        	// pictureEdit11
        	// 
        	this.pictureEdit11.Location = new System.Drawing.Point(437, 0);
        	// 
        	// messageLabel
        	// 
        	this.messageLabel.AutoEllipsis = true;
        	this.messageLabel.Location = new System.Drawing.Point(9, 96);
        	this.messageLabel.Name = "label2";
        	this.messageLabel.Size = new System.Drawing.Size(284, 13);
        	this.messageLabel.TabIndex = 11;
        	this.messageLabel.Text = "대용량 데이터 전체를 내려받고 있으니 잠시만 기다려주세요.";
        	// 
        	// progressBar
        	// 
        	this.progressBar.Location = new System.Drawing.Point(9, 117);
        	this.progressBar.Name = "progressBar";
        	this.progressBar.Properties.AccessibleName = "1783";
        	this.progressBar.Properties.Appearance.ForeColor = System.Drawing.Color.LightSkyBlue;
        	this.progressBar.Properties.Appearance.Options.UseForeColor = true;
        	this.progressBar.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003;
        	this.progressBar.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default;
        	this.progressBar.Properties.LookAndFeel.SkinName = "Foggy";
        	this.progressBar.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
        	this.progressBar.Properties.ShowTitle = true;
        	this.progressBar.Size = new System.Drawing.Size(389, 20);
        	this.progressBar.TabIndex = 12;
        	// 
        	// copyrightLabel
        	// 
        	this.copyrightLabel.Appearance.ForeColor = System.Drawing.Color.RoyalBlue;
        	this.copyrightLabel.Appearance.Options.UseForeColor = true;
        	this.copyrightLabel.Location = new System.Drawing.Point(331, 98);
        	this.copyrightLabel.Name = "labelControl1";
        	this.copyrightLabel.Size = new System.Drawing.Size(66, 13);
        	this.copyrightLabel.TabIndex = 13;
        	this.copyrightLabel.Text = "FullLoad.dll";
        	// 
        	// logoPicture
        	// 
        	this.logoPicture.EditValue = ((object)(resources.GetObject("pictureEdit1.EditValue")));
        	this.logoPicture.Location = new System.Drawing.Point(0, 2);
        	this.logoPicture.Name = "pictureEdit1";
        	this.logoPicture.Size = new System.Drawing.Size(407, 90);
        	this.logoPicture.TabIndex = 14;
        	// 
        	// SplashForm
        	// 
        	this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        	this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        	this.BackgroundSize = new System.Drawing.Size(408, 150);
        	this.Controls.Add(this.logoPicture);
        	this.Controls.Add(this.copyrightLabel);
        	this.Controls.Add(this.messageLabel);
        	this.Controls.Add(this.progressBar);
        	this.Name = "SplashForm";
        	this.Text = "이 프로그램은 컴퓨터 프로그램 보호법에 의해서 보호를 받고 있으며\r\n" + "무단으로 복제하거나 전송할 시 법에 의해 처벌받습니다.";
        	this.Controls.SetChildIndex(this.progressBar, 0);
        	this.Controls.SetChildIndex(this.messageLabel, 0);
        	this.Controls.SetChildIndex(this.copyrightLabel, 0);
        	this.Controls.SetChildIndex(this.logoPicture, 0);
        	this.Controls.SetChildIndex(this.userControl, 0);
        	this.Controls.SetChildIndex(this.txtNotice, 0);
        	this.Controls.SetChildIndex(this.pictureEdit11, 0);
        	this.Controls.SetChildIndex(this.pictureEdit10, 0);
        	this.Controls.SetChildIndex(this.pictureEdit8, 0);
        	this.Controls.SetChildIndex(this.pictureEdit9, 0);
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit10)).EndInit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit8)).EndInit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit9)).EndInit();
        	((System.ComponentModel.ISupportInitialize)(this.pictureEdit11)).EndInit();
        	((System.ComponentModel.ISupportInitialize)(this.progressBar.Properties)).EndInit();
        	((System.ComponentModel.ISupportInitialize)(this.logoPicture.Properties)).EndInit();
        	this.ResumeLayout(false);
        	this.PerformLayout();
        }
        public SplashForm()
        {
            progressMaximum = 24;
            InitializeComponent();
            logoPicture.EditValue = ResourceImages.LoadBitmapResource("ResourceLoad.jpg");
            Text = "ResourceLoad";
            messageLabel.Text = "대용량 데이터 전체를 내려받고 있으니 잠시만 기다려주세요.";
            pictureEdit8.Visible = false;
            pictureEdit10.Visible = false;
      		Control.CheckForIllegalCrossThreadCalls = false;
            messageLabel.BackColor = SplashColors.LabelBackColor;
            SetInstance(this);
        }
        public static void ShowSplash()
        {
            StartSplashThread();
            Application.DoEvents();
        }
        public static void CloseSplash()
        {
            if (splashInstance != null)
            {
                splashInstance.Close();
            }
        }
        public static void StartSplashThread()
        {
            splashInstance = new SplashForm();
            Thread thread = new Thread(OnOpenProc);
            thread.IsBackground = true;
            thread.Start();
        }
        private static void OnOpenProc()
        {
            splashInstance.ShowDialog();
        }
        public static void SetInstance(SplashForm value)
        {
            SplashFormBase.g_SplashForm = value;
        }
        public static SplashForm GetInstance()
        {
            return (SplashForm)SplashFormBase.g_SplashForm;
        }
        public static int GetProgressTextLength()
        {
            return GetInstance().progressBar.Text.Trim().Length;
        }
        public static void SetProgressValue(int value)
        {
            if (GetInstance() != null)
            {
                GetInstance().progressBar.Text = value.ToString();
            }
        }
        public static string GetStatusText()
        {
            return GetInstance().messageLabel.Text;
        }
        public static void SetStatusText(string value)
        {
            GetInstance().messageLabel.Text = value;
        }
        public static void SetStatusColor(Color value)
        {
            GetInstance().messageLabel.ForeColor = value;
            Application.DoEvents();
        }
        public static void ShowSplash(int max)
        {
            SetInstance(new SplashForm());
            SplashFormBase.OnOpenSplashScreen(max);
        }
    }
}
