namespace CSWebCamExample
{
    partial class frmMain
    {
        private System.Windows.Forms.TabControl tabSource;
        private System.Windows.Forms.TabPage tabSourceLocalDevice;
        private System.Windows.Forms.Button cboAudioDeviceDetails;
        private System.Windows.Forms.Button cboCamDeviceDetails;
        private System.Windows.Forms.Label lblAudioDevice;
        private System.Windows.Forms.Label lblCamDevice;
        private System.Windows.Forms.Button cmdCloseCam;
        private System.Windows.Forms.ComboBox cboCamDevices;
        private System.Windows.Forms.ComboBox cboAudioDevices;
        private System.Windows.Forms.Button cmdOpenCam;
        private System.Windows.Forms.TabPage tabSourceURL;
        private System.Windows.Forms.GroupBox grpCapture;
        private System.Windows.Forms.TextBox txtFPS;
        private System.Windows.Forms.Label lblVideoResolutionY;
        private System.Windows.Forms.TextBox txtVideoResolutionY;
        private System.Windows.Forms.Label lblVideoResolutionX;
        private System.Windows.Forms.TextBox txtVideoResolutionX;
        private System.Windows.Forms.Label lblFPS;
        private System.Windows.Forms.Button cboStopCapture;
        private System.Windows.Forms.Button cboCapture;
        private System.Windows.Forms.Label lblDestinationFormat;
        private System.Windows.Forms.ComboBox cboDestinationFormat;
        private System.Windows.Forms.TextBox txtCamURL;
        private System.Windows.Forms.Label lblCamURL;
        private System.Windows.Forms.Button cmdCloseURL;
        private System.Windows.Forms.Button cmdOpenURL;
        private CSWebCam.CameraPreviewWF cameraPreviewWF1;
        private System.Windows.Forms.Button cmdOrderLicense;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.tabSource = new System.Windows.Forms.TabControl();
            this.tabSourceLocalDevice = new System.Windows.Forms.TabPage();
            this.cboAudioDeviceDetails = new System.Windows.Forms.Button();
            this.cboCamDeviceDetails = new System.Windows.Forms.Button();
            this.lblAudioDevice = new System.Windows.Forms.Label();
            this.lblCamDevice = new System.Windows.Forms.Label();
            this.cmdCloseCam = new System.Windows.Forms.Button();
            this.cboCamDevices = new System.Windows.Forms.ComboBox();
            this.cboAudioDevices = new System.Windows.Forms.ComboBox();
            this.cmdOpenCam = new System.Windows.Forms.Button();
            this.tabSourceURL = new System.Windows.Forms.TabPage();
            this.txtCamURL = new System.Windows.Forms.TextBox();
            this.lblCamURL = new System.Windows.Forms.Label();
            this.cmdCloseURL = new System.Windows.Forms.Button();
            this.cmdOpenURL = new System.Windows.Forms.Button();
            this.grpCapture = new System.Windows.Forms.GroupBox();
            this.txtFPS = new System.Windows.Forms.TextBox();
            this.lblVideoResolutionY = new System.Windows.Forms.Label();
            this.txtVideoResolutionY = new System.Windows.Forms.TextBox();
            this.lblVideoResolutionX = new System.Windows.Forms.Label();
            this.txtVideoResolutionX = new System.Windows.Forms.TextBox();
            this.lblFPS = new System.Windows.Forms.Label();
            this.cboStopCapture = new System.Windows.Forms.Button();
            this.cboCapture = new System.Windows.Forms.Button();
            this.lblDestinationFormat = new System.Windows.Forms.Label();
            this.cboDestinationFormat = new System.Windows.Forms.ComboBox();
            this.cmdOrderLicense = new System.Windows.Forms.Button();
            this.cameraPreviewWF1 = new CSWebCam.CameraPreviewWF();
            this.tabSource.SuspendLayout();
            this.tabSourceLocalDevice.SuspendLayout();
            this.tabSourceURL.SuspendLayout();
            this.grpCapture.SuspendLayout();
            this.SuspendLayout();
            //
            // tabSource
            //
            this.tabSource.Controls.Add(this.tabSourceLocalDevice);
            this.tabSource.Controls.Add(this.tabSourceURL);
            this.tabSource.Location = new System.Drawing.Point(8, 345);
            this.tabSource.Name = "tabSource";
            this.tabSource.SelectedIndex = 0;
            this.tabSource.Size = new System.Drawing.Size(555, 170);
            this.tabSource.TabIndex = 85;
            //
            // tabSourceLocalDevice
            //
            this.tabSourceLocalDevice.Controls.Add(this.cboAudioDeviceDetails);
            this.tabSourceLocalDevice.Controls.Add(this.cboCamDeviceDetails);
            this.tabSourceLocalDevice.Controls.Add(this.lblAudioDevice);
            this.tabSourceLocalDevice.Controls.Add(this.lblCamDevice);
            this.tabSourceLocalDevice.Controls.Add(this.cmdCloseCam);
            this.tabSourceLocalDevice.Controls.Add(this.cboCamDevices);
            this.tabSourceLocalDevice.Controls.Add(this.cboAudioDevices);
            this.tabSourceLocalDevice.Controls.Add(this.cmdOpenCam);
            this.tabSourceLocalDevice.Location = new System.Drawing.Point(4, 22);
            this.tabSourceLocalDevice.Name = "tabSourceLocalDevice";
            this.tabSourceLocalDevice.Padding = new System.Windows.Forms.Padding(3);
            this.tabSourceLocalDevice.Size = new System.Drawing.Size(547, 144);
            this.tabSourceLocalDevice.TabIndex = 0;
            this.tabSourceLocalDevice.Text = "Local Device";
            this.tabSourceLocalDevice.UseVisualStyleBackColor = true;
            //
            // cboAudioDeviceDetails
            //
            this.cboAudioDeviceDetails.Location = new System.Drawing.Point(428, 81);
            this.cboAudioDeviceDetails.Name = "cboAudioDeviceDetails";
            this.cboAudioDeviceDetails.Size = new System.Drawing.Size(75, 23);
            this.cboAudioDeviceDetails.TabIndex = 34;
            this.cboAudioDeviceDetails.Text = "Details";
            this.cboAudioDeviceDetails.UseVisualStyleBackColor = true;
            this.cboAudioDeviceDetails.Click += new System.EventHandler(this.cboAudioDeviceDetails_Click);
            //
            // cboCamDeviceDetails
            //
            this.cboCamDeviceDetails.Location = new System.Drawing.Point(428, 26);
            this.cboCamDeviceDetails.Name = "cboCamDeviceDetails";
            this.cboCamDeviceDetails.Size = new System.Drawing.Size(75, 23);
            this.cboCamDeviceDetails.TabIndex = 33;
            this.cboCamDeviceDetails.Text = "Details";
            this.cboCamDeviceDetails.UseVisualStyleBackColor = true;
            this.cboCamDeviceDetails.Click += new System.EventHandler(this.cboCamDeviceDetails_Click);
            //
            // lblAudioDevice
            //
            this.lblAudioDevice.AutoSize = true;
            this.lblAudioDevice.Location = new System.Drawing.Point(15, 65);
            this.lblAudioDevice.Name = "lblAudioDevice";
            this.lblAudioDevice.Size = new System.Drawing.Size(71, 13);
            this.lblAudioDevice.TabIndex = 32;
            this.lblAudioDevice.Text = "Audio Device";
            //
            // lblCamDevice
            //
            this.lblCamDevice.AutoSize = true;
            this.lblCamDevice.Location = new System.Drawing.Point(15, 12);
            this.lblCamDevice.Name = "lblCamDevice";
            this.lblCamDevice.Size = new System.Drawing.Size(80, 13);
            this.lblCamDevice.TabIndex = 31;
            this.lblCamDevice.Text = "Camera Device";
            //
            // cmdCloseCam
            //
            this.cmdCloseCam.Location = new System.Drawing.Point(96, 110);
            this.cmdCloseCam.Name = "cmdCloseCam";
            this.cmdCloseCam.Size = new System.Drawing.Size(75, 23);
            this.cmdCloseCam.TabIndex = 30;
            this.cmdCloseCam.Text = "Close";
            this.cmdCloseCam.UseVisualStyleBackColor = true;
            this.cmdCloseCam.Click += new System.EventHandler(this.cmdCloseCam_Click);
            //
            // cboCamDevices
            //
            this.cboCamDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboCamDevices.FormattingEnabled = true;
            this.cboCamDevices.Location = new System.Drawing.Point(15, 28);
            this.cboCamDevices.Name = "cboCamDevices";
            this.cboCamDevices.Size = new System.Drawing.Size(407, 21);
            this.cboCamDevices.TabIndex = 29;
            //
            // cboAudioDevices
            //
            this.cboAudioDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboAudioDevices.FormattingEnabled = true;
            this.cboAudioDevices.Location = new System.Drawing.Point(15, 81);
            this.cboAudioDevices.Name = "cboAudioDevices";
            this.cboAudioDevices.Size = new System.Drawing.Size(407, 21);
            this.cboAudioDevices.TabIndex = 28;
            //
            // cmdOpenCam
            //
            this.cmdOpenCam.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(177)));
            this.cmdOpenCam.Location = new System.Drawing.Point(15, 110);
            this.cmdOpenCam.Name = "cmdOpenCam";
            this.cmdOpenCam.Size = new System.Drawing.Size(75, 23);
            this.cmdOpenCam.TabIndex = 27;
            this.cmdOpenCam.Text = "Open";
            this.cmdOpenCam.UseVisualStyleBackColor = true;
            this.cmdOpenCam.Click += new System.EventHandler(this.cmdOpenCam_Click);
            //
            // tabSourceURL
            //
            this.tabSourceURL.Controls.Add(this.txtCamURL);
            this.tabSourceURL.Controls.Add(this.lblCamURL);
            this.tabSourceURL.Controls.Add(this.cmdCloseURL);
            this.tabSourceURL.Controls.Add(this.cmdOpenURL);
            this.tabSourceURL.Location = new System.Drawing.Point(4, 22);
            this.tabSourceURL.Name = "tabSourceURL";
            this.tabSourceURL.Padding = new System.Windows.Forms.Padding(3);
            this.tabSourceURL.Size = new System.Drawing.Size(547, 144);
            this.tabSourceURL.TabIndex = 1;
            this.tabSourceURL.Text = "URL";
            this.tabSourceURL.UseVisualStyleBackColor = true;
            //
            // txtCamURL
            //
            this.txtCamURL.Location = new System.Drawing.Point(18, 28);
            this.txtCamURL.Multiline = true;
            this.txtCamURL.Name = "txtCamURL";
            this.txtCamURL.Size = new System.Drawing.Size(502, 65);
            this.txtCamURL.TabIndex = 35;
            //
            // lblCamURL
            //
            this.lblCamURL.AutoSize = true;
            this.lblCamURL.Location = new System.Drawing.Point(15, 12);
            this.lblCamURL.Name = "lblCamURL";
            this.lblCamURL.Size = new System.Drawing.Size(68, 13);
            this.lblCamURL.TabIndex = 34;
            this.lblCamURL.Text = "Camera URL";
            //
            // cmdCloseURL
            //
            this.cmdCloseURL.Location = new System.Drawing.Point(96, 110);
            this.cmdCloseURL.Name = "cmdCloseURL";
            this.cmdCloseURL.Size = new System.Drawing.Size(75, 23);
            this.cmdCloseURL.TabIndex = 33;
            this.cmdCloseURL.Text = "Close URL";
            this.cmdCloseURL.UseVisualStyleBackColor = true;
            //
            // cmdOpenURL
            //
            this.cmdOpenURL.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(177)));
            this.cmdOpenURL.Location = new System.Drawing.Point(15, 110);
            this.cmdOpenURL.Name = "cmdOpenURL";
            this.cmdOpenURL.Size = new System.Drawing.Size(75, 23);
            this.cmdOpenURL.TabIndex = 32;
            this.cmdOpenURL.Text = "Open";
            this.cmdOpenURL.UseVisualStyleBackColor = true;
            //
            // grpCapture
            //
            this.grpCapture.Controls.Add(this.txtFPS);
            this.grpCapture.Controls.Add(this.lblVideoResolutionY);
            this.grpCapture.Controls.Add(this.txtVideoResolutionY);
            this.grpCapture.Controls.Add(this.lblVideoResolutionX);
            this.grpCapture.Controls.Add(this.txtVideoResolutionX);
            this.grpCapture.Controls.Add(this.lblFPS);
            this.grpCapture.Controls.Add(this.cboStopCapture);
            this.grpCapture.Controls.Add(this.cboCapture);
            this.grpCapture.Controls.Add(this.lblDestinationFormat);
            this.grpCapture.Controls.Add(this.cboDestinationFormat);
            this.grpCapture.Location = new System.Drawing.Point(12, 521);
            this.grpCapture.Name = "grpCapture";
            this.grpCapture.Size = new System.Drawing.Size(547, 102);
            this.grpCapture.TabIndex = 96;
            this.grpCapture.TabStop = false;
            this.grpCapture.Text = "Save to File";
            //
            // txtFPS
            //
            this.txtFPS.Location = new System.Drawing.Point(474, 19);
            this.txtFPS.Name = "txtFPS";
            this.txtFPS.Size = new System.Drawing.Size(46, 20);
            this.txtFPS.TabIndex = 105;
            this.txtFPS.Text = "30";
            //
            // lblVideoResolutionY
            //
            this.lblVideoResolutionY.AutoSize = true;
            this.lblVideoResolutionY.Location = new System.Drawing.Point(344, 4);
            this.lblVideoResolutionY.Name = "lblVideoResolutionY";
            this.lblVideoResolutionY.Size = new System.Drawing.Size(97, 13);
            this.lblVideoResolutionY.TabIndex = 104;
            this.lblVideoResolutionY.Text = "Video Resolution Y";
            //
            // txtVideoResolutionY
            //
            this.txtVideoResolutionY.Location = new System.Drawing.Point(347, 20);
            this.txtVideoResolutionY.Name = "txtVideoResolutionY";
            this.txtVideoResolutionY.Size = new System.Drawing.Size(121, 20);
            this.txtVideoResolutionY.TabIndex = 103;
            this.txtVideoResolutionY.Text = "720";
            //
            // lblVideoResolutionX
            //
            this.lblVideoResolutionX.AutoSize = true;
            this.lblVideoResolutionX.Location = new System.Drawing.Point(214, 4);
            this.lblVideoResolutionX.Name = "lblVideoResolutionX";
            this.lblVideoResolutionX.Size = new System.Drawing.Size(97, 13);
            this.lblVideoResolutionX.TabIndex = 102;
            this.lblVideoResolutionX.Text = "Video Resolution X";
            //
            // txtVideoResolutionX
            //
            this.txtVideoResolutionX.Location = new System.Drawing.Point(217, 20);
            this.txtVideoResolutionX.Name = "txtVideoResolutionX";
            this.txtVideoResolutionX.Size = new System.Drawing.Size(121, 20);
            this.txtVideoResolutionX.TabIndex = 101;
            this.txtVideoResolutionX.Text = "1280";
            //
            // lblFPS
            //
            this.lblFPS.AutoSize = true;
            this.lblFPS.Location = new System.Drawing.Point(473, 3);
            this.lblFPS.Name = "lblFPS";
            this.lblFPS.Size = new System.Drawing.Size(27, 13);
            this.lblFPS.TabIndex = 100;
            this.lblFPS.Text = "FPS";
            //
            // cboStopCapture
            //
            this.cboStopCapture.Location = new System.Drawing.Point(96, 64);
            this.cboStopCapture.Name = "cboStopCapture";
            this.cboStopCapture.Size = new System.Drawing.Size(104, 23);
            this.cboStopCapture.TabIndex = 99;
            this.cboStopCapture.Text = "Stop Capture";
            this.cboStopCapture.UseVisualStyleBackColor = true;
            this.cboStopCapture.Click += new System.EventHandler(this.cboStopCapture_Click);
            //
            // cboCapture
            //
            this.cboCapture.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(177)));
            this.cboCapture.Location = new System.Drawing.Point(15, 64);
            this.cboCapture.Name = "cboCapture";
            this.cboCapture.Size = new System.Drawing.Size(75, 23);
            this.cboCapture.TabIndex = 98;
            this.cboCapture.Text = "Capture";
            this.cboCapture.UseVisualStyleBackColor = true;
            this.cboCapture.Click += new System.EventHandler(this.cboCapture_Click);
            //
            // lblDestinationFormat
            //
            this.lblDestinationFormat.AutoSize = true;
            this.lblDestinationFormat.Location = new System.Drawing.Point(12, 4);
            this.lblDestinationFormat.Name = "lblDestinationFormat";
            this.lblDestinationFormat.Size = new System.Drawing.Size(95, 13);
            this.lblDestinationFormat.TabIndex = 97;
            this.lblDestinationFormat.Text = "Destination Format";
            //
            // cboDestinationFormat
            //
            this.cboDestinationFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDestinationFormat.FormattingEnabled = true;
            this.cboDestinationFormat.Items.AddRange(new object[] {
            "AVI",
            "FLV",
            "MKV",
            "MOV",
            "MP4",
            "MPEG",
            "MTS",
            "WEBM",
            "WMV"});
            this.cboDestinationFormat.Location = new System.Drawing.Point(15, 19);
            this.cboDestinationFormat.Name = "cboDestinationFormat";
            this.cboDestinationFormat.Size = new System.Drawing.Size(196, 21);
            this.cboDestinationFormat.TabIndex = 96;
            //
            // cmdOrderLicense
            //
            this.cmdOrderLicense.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(177)));
            this.cmdOrderLicense.Image = ((System.Drawing.Image)(resources.GetObject("cmdOrderLicense.Image")));
            this.cmdOrderLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdOrderLicense.Location = new System.Drawing.Point(395, 316);
            this.cmdOrderLicense.Name = "cmdOrderLicense";
            this.cmdOrderLicense.Size = new System.Drawing.Size(168, 23);
            this.cmdOrderLicense.TabIndex = 125;
            this.cmdOrderLicense.Text = "Order a license online";
            this.cmdOrderLicense.UseVisualStyleBackColor = true;
            this.cmdOrderLicense.Click += new System.EventHandler(this.cmdOrderLicense_Click);
            //
            // cameraPreviewWF1
            //
            this.cameraPreviewWF1.BackColor = System.Drawing.Color.Black;
            this.cameraPreviewWF1.Location = new System.Drawing.Point(12, 8);
            this.cameraPreviewWF1.Name = "cameraPreviewWF1";
            this.cameraPreviewWF1.Size = new System.Drawing.Size(551, 302);
            this.cameraPreviewWF1.TabIndex = 97;
            //
            // frmMain
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(577, 633);
            this.Controls.Add(this.cmdOrderLicense);
            this.Controls.Add(this.cameraPreviewWF1);
            this.Controls.Add(this.grpCapture);
            this.Controls.Add(this.tabSource);
            this.Name = "frmMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "CSWebCam Example";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMain_FormClosing);
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.tabSource.ResumeLayout(false);
            this.tabSourceLocalDevice.ResumeLayout(false);
            this.tabSourceLocalDevice.PerformLayout();
            this.tabSourceURL.ResumeLayout(false);
            this.tabSourceURL.PerformLayout();
            this.grpCapture.ResumeLayout(false);
            this.grpCapture.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
