<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cameraPreviewWF1 = New CSWebCam.CameraPreviewWF()
        Me.txtFPS = New System.Windows.Forms.TextBox()
        Me.lblVideoResolutionY = New System.Windows.Forms.Label()
        Me.txtVideoResolutionY = New System.Windows.Forms.TextBox()
        Me.lblVideoResolutionX = New System.Windows.Forms.Label()
        Me.txtVideoResolutionX = New System.Windows.Forms.TextBox()
        Me.lblFPS = New System.Windows.Forms.Label()
        Me.cboStopCapture = New System.Windows.Forms.Button()
        Me.cboCapture = New System.Windows.Forms.Button()
        Me.lblDestinationFormat = New System.Windows.Forms.Label()
        Me.cboDestinationFormat = New System.Windows.Forms.ComboBox()
        Me.txtCamURL = New System.Windows.Forms.TextBox()
        Me.lblCamURL = New System.Windows.Forms.Label()
        Me.grpCapture = New System.Windows.Forms.GroupBox()
        Me.cmdCloseURL = New System.Windows.Forms.Button()
        Me.cmdOrderLicense = New System.Windows.Forms.Button()
        Me.tabSourceURL = New System.Windows.Forms.TabPage()
        Me.cmdOpenURL = New System.Windows.Forms.Button()
        Me.cboAudioDeviceDetails = New System.Windows.Forms.Button()
        Me.cboCamDeviceDetails = New System.Windows.Forms.Button()
        Me.lblAudioDevice = New System.Windows.Forms.Label()
        Me.lblCamDevice = New System.Windows.Forms.Label()
        Me.cmdCloseCam = New System.Windows.Forms.Button()
        Me.cboCamDevices = New System.Windows.Forms.ComboBox()
        Me.cboAudioDevices = New System.Windows.Forms.ComboBox()
        Me.cmdOpenCam = New System.Windows.Forms.Button()
        Me.tabSourceLocalDevice = New System.Windows.Forms.TabPage()
        Me.tabSource = New System.Windows.Forms.TabControl()
        Me.grpCapture.SuspendLayout()
        Me.tabSourceURL.SuspendLayout()
        Me.tabSourceLocalDevice.SuspendLayout()
        Me.tabSource.SuspendLayout()
        Me.SuspendLayout()
        '
        'cameraPreviewWF1
        '
        Me.cameraPreviewWF1.BackColor = System.Drawing.Color.Black
        Me.cameraPreviewWF1.Location = New System.Drawing.Point(12, 9)
        Me.cameraPreviewWF1.Name = "cameraPreviewWF1"
        Me.cameraPreviewWF1.Size = New System.Drawing.Size(551, 302)
        Me.cameraPreviewWF1.TabIndex = 128
        '
        'txtFPS
        '
        Me.txtFPS.Location = New System.Drawing.Point(474, 19)
        Me.txtFPS.Name = "txtFPS"
        Me.txtFPS.Size = New System.Drawing.Size(46, 20)
        Me.txtFPS.TabIndex = 105
        Me.txtFPS.Text = "30"
        '
        'lblVideoResolutionY
        '
        Me.lblVideoResolutionY.AutoSize = True
        Me.lblVideoResolutionY.Location = New System.Drawing.Point(344, 4)
        Me.lblVideoResolutionY.Name = "lblVideoResolutionY"
        Me.lblVideoResolutionY.Size = New System.Drawing.Size(97, 13)
        Me.lblVideoResolutionY.TabIndex = 104
        Me.lblVideoResolutionY.Text = "Video Resolution Y"
        '
        'txtVideoResolutionY
        '
        Me.txtVideoResolutionY.Location = New System.Drawing.Point(347, 20)
        Me.txtVideoResolutionY.Name = "txtVideoResolutionY"
        Me.txtVideoResolutionY.Size = New System.Drawing.Size(121, 20)
        Me.txtVideoResolutionY.TabIndex = 103
        Me.txtVideoResolutionY.Text = "720"
        '
        'lblVideoResolutionX
        '
        Me.lblVideoResolutionX.AutoSize = True
        Me.lblVideoResolutionX.Location = New System.Drawing.Point(214, 4)
        Me.lblVideoResolutionX.Name = "lblVideoResolutionX"
        Me.lblVideoResolutionX.Size = New System.Drawing.Size(97, 13)
        Me.lblVideoResolutionX.TabIndex = 102
        Me.lblVideoResolutionX.Text = "Video Resolution X"
        '
        'txtVideoResolutionX
        '
        Me.txtVideoResolutionX.Location = New System.Drawing.Point(217, 20)
        Me.txtVideoResolutionX.Name = "txtVideoResolutionX"
        Me.txtVideoResolutionX.Size = New System.Drawing.Size(121, 20)
        Me.txtVideoResolutionX.TabIndex = 101
        Me.txtVideoResolutionX.Text = "1280"
        '
        'lblFPS
        '
        Me.lblFPS.AutoSize = True
        Me.lblFPS.Location = New System.Drawing.Point(473, 3)
        Me.lblFPS.Name = "lblFPS"
        Me.lblFPS.Size = New System.Drawing.Size(27, 13)
        Me.lblFPS.TabIndex = 100
        Me.lblFPS.Text = "FPS"
        '
        'cboStopCapture
        '
        Me.cboStopCapture.Location = New System.Drawing.Point(96, 64)
        Me.cboStopCapture.Name = "cboStopCapture"
        Me.cboStopCapture.Size = New System.Drawing.Size(104, 23)
        Me.cboStopCapture.TabIndex = 99
        Me.cboStopCapture.Text = "Stop Capture"
        Me.cboStopCapture.UseVisualStyleBackColor = True
        '
        'cboCapture
        '
        Me.cboCapture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cboCapture.Location = New System.Drawing.Point(15, 64)
        Me.cboCapture.Name = "cboCapture"
        Me.cboCapture.Size = New System.Drawing.Size(75, 23)
        Me.cboCapture.TabIndex = 98
        Me.cboCapture.Text = "Capture"
        Me.cboCapture.UseVisualStyleBackColor = True
        '
        'lblDestinationFormat
        '
        Me.lblDestinationFormat.AutoSize = True
        Me.lblDestinationFormat.Location = New System.Drawing.Point(12, 4)
        Me.lblDestinationFormat.Name = "lblDestinationFormat"
        Me.lblDestinationFormat.Size = New System.Drawing.Size(95, 13)
        Me.lblDestinationFormat.TabIndex = 97
        Me.lblDestinationFormat.Text = "Destination Format"
        '
        'cboDestinationFormat
        '
        Me.cboDestinationFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestinationFormat.FormattingEnabled = True
        Me.cboDestinationFormat.Items.AddRange(New Object() {"AVI", "FLV", "MKV", "MOV", "MP4", "MPEG", "MTS", "WEBM", "WMV"})
        Me.cboDestinationFormat.Location = New System.Drawing.Point(15, 19)
        Me.cboDestinationFormat.Name = "cboDestinationFormat"
        Me.cboDestinationFormat.Size = New System.Drawing.Size(196, 21)
        Me.cboDestinationFormat.TabIndex = 96
        '
        'txtCamURL
        '
        Me.txtCamURL.Location = New System.Drawing.Point(18, 28)
        Me.txtCamURL.Multiline = True
        Me.txtCamURL.Name = "txtCamURL"
        Me.txtCamURL.Size = New System.Drawing.Size(502, 65)
        Me.txtCamURL.TabIndex = 35
        '
        'lblCamURL
        '
        Me.lblCamURL.AutoSize = True
        Me.lblCamURL.Location = New System.Drawing.Point(15, 12)
        Me.lblCamURL.Name = "lblCamURL"
        Me.lblCamURL.Size = New System.Drawing.Size(68, 13)
        Me.lblCamURL.TabIndex = 34
        Me.lblCamURL.Text = "Camera URL"
        '
        'grpCapture
        '
        Me.grpCapture.Controls.Add(Me.txtFPS)
        Me.grpCapture.Controls.Add(Me.lblVideoResolutionY)
        Me.grpCapture.Controls.Add(Me.txtVideoResolutionY)
        Me.grpCapture.Controls.Add(Me.lblVideoResolutionX)
        Me.grpCapture.Controls.Add(Me.txtVideoResolutionX)
        Me.grpCapture.Controls.Add(Me.lblFPS)
        Me.grpCapture.Controls.Add(Me.cboStopCapture)
        Me.grpCapture.Controls.Add(Me.cboCapture)
        Me.grpCapture.Controls.Add(Me.lblDestinationFormat)
        Me.grpCapture.Controls.Add(Me.cboDestinationFormat)
        Me.grpCapture.Location = New System.Drawing.Point(12, 522)
        Me.grpCapture.Name = "grpCapture"
        Me.grpCapture.Size = New System.Drawing.Size(547, 102)
        Me.grpCapture.TabIndex = 127
        Me.grpCapture.TabStop = False
        Me.grpCapture.Text = "Save to File"
        '
        'cmdCloseURL
        '
        Me.cmdCloseURL.Location = New System.Drawing.Point(96, 110)
        Me.cmdCloseURL.Name = "cmdCloseURL"
        Me.cmdCloseURL.Size = New System.Drawing.Size(75, 23)
        Me.cmdCloseURL.TabIndex = 33
        Me.cmdCloseURL.Text = "Close URL"
        Me.cmdCloseURL.UseVisualStyleBackColor = True
        '
        'cmdOrderLicense
        '
        Me.cmdOrderLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cmdOrderLicense.Image = CType(resources.GetObject("cmdOrderLicense.Image"), System.Drawing.Image)
        Me.cmdOrderLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOrderLicense.Location = New System.Drawing.Point(395, 317)
        Me.cmdOrderLicense.Name = "cmdOrderLicense"
        Me.cmdOrderLicense.Size = New System.Drawing.Size(168, 23)
        Me.cmdOrderLicense.TabIndex = 129
        Me.cmdOrderLicense.Text = "Order a license online"
        Me.cmdOrderLicense.UseVisualStyleBackColor = True
        '
        'tabSourceURL
        '
        Me.tabSourceURL.Controls.Add(Me.txtCamURL)
        Me.tabSourceURL.Controls.Add(Me.lblCamURL)
        Me.tabSourceURL.Controls.Add(Me.cmdCloseURL)
        Me.tabSourceURL.Controls.Add(Me.cmdOpenURL)
        Me.tabSourceURL.Location = New System.Drawing.Point(4, 22)
        Me.tabSourceURL.Name = "tabSourceURL"
        Me.tabSourceURL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSourceURL.Size = New System.Drawing.Size(547, 144)
        Me.tabSourceURL.TabIndex = 1
        Me.tabSourceURL.Text = "URL"
        Me.tabSourceURL.UseVisualStyleBackColor = True
        '
        'cmdOpenURL
        '
        Me.cmdOpenURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cmdOpenURL.Location = New System.Drawing.Point(15, 110)
        Me.cmdOpenURL.Name = "cmdOpenURL"
        Me.cmdOpenURL.Size = New System.Drawing.Size(75, 23)
        Me.cmdOpenURL.TabIndex = 32
        Me.cmdOpenURL.Text = "Open"
        Me.cmdOpenURL.UseVisualStyleBackColor = True
        '
        'cboAudioDeviceDetails
        '
        Me.cboAudioDeviceDetails.Location = New System.Drawing.Point(428, 81)
        Me.cboAudioDeviceDetails.Name = "cboAudioDeviceDetails"
        Me.cboAudioDeviceDetails.Size = New System.Drawing.Size(75, 23)
        Me.cboAudioDeviceDetails.TabIndex = 34
        Me.cboAudioDeviceDetails.Text = "Details"
        Me.cboAudioDeviceDetails.UseVisualStyleBackColor = True
        '
        'cboCamDeviceDetails
        '
        Me.cboCamDeviceDetails.Location = New System.Drawing.Point(428, 26)
        Me.cboCamDeviceDetails.Name = "cboCamDeviceDetails"
        Me.cboCamDeviceDetails.Size = New System.Drawing.Size(75, 23)
        Me.cboCamDeviceDetails.TabIndex = 33
        Me.cboCamDeviceDetails.Text = "Details"
        Me.cboCamDeviceDetails.UseVisualStyleBackColor = True
        '
        'lblAudioDevice
        '
        Me.lblAudioDevice.AutoSize = True
        Me.lblAudioDevice.Location = New System.Drawing.Point(15, 65)
        Me.lblAudioDevice.Name = "lblAudioDevice"
        Me.lblAudioDevice.Size = New System.Drawing.Size(71, 13)
        Me.lblAudioDevice.TabIndex = 32
        Me.lblAudioDevice.Text = "Audio Device"
        '
        'lblCamDevice
        '
        Me.lblCamDevice.AutoSize = True
        Me.lblCamDevice.Location = New System.Drawing.Point(15, 12)
        Me.lblCamDevice.Name = "lblCamDevice"
        Me.lblCamDevice.Size = New System.Drawing.Size(80, 13)
        Me.lblCamDevice.TabIndex = 31
        Me.lblCamDevice.Text = "Camera Device"
        '
        'cmdCloseCam
        '
        Me.cmdCloseCam.Location = New System.Drawing.Point(96, 110)
        Me.cmdCloseCam.Name = "cmdCloseCam"
        Me.cmdCloseCam.Size = New System.Drawing.Size(75, 23)
        Me.cmdCloseCam.TabIndex = 30
        Me.cmdCloseCam.Text = "Close"
        Me.cmdCloseCam.UseVisualStyleBackColor = True
        '
        'cboCamDevices
        '
        Me.cboCamDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCamDevices.FormattingEnabled = True
        Me.cboCamDevices.Location = New System.Drawing.Point(15, 28)
        Me.cboCamDevices.Name = "cboCamDevices"
        Me.cboCamDevices.Size = New System.Drawing.Size(407, 21)
        Me.cboCamDevices.TabIndex = 29
        '
        'cboAudioDevices
        '
        Me.cboAudioDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAudioDevices.FormattingEnabled = True
        Me.cboAudioDevices.Location = New System.Drawing.Point(15, 81)
        Me.cboAudioDevices.Name = "cboAudioDevices"
        Me.cboAudioDevices.Size = New System.Drawing.Size(407, 21)
        Me.cboAudioDevices.TabIndex = 28
        '
        'cmdOpenCam
        '
        Me.cmdOpenCam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cmdOpenCam.Location = New System.Drawing.Point(15, 110)
        Me.cmdOpenCam.Name = "cmdOpenCam"
        Me.cmdOpenCam.Size = New System.Drawing.Size(75, 23)
        Me.cmdOpenCam.TabIndex = 27
        Me.cmdOpenCam.Text = "Open"
        Me.cmdOpenCam.UseVisualStyleBackColor = True
        '
        'tabSourceLocalDevice
        '
        Me.tabSourceLocalDevice.Controls.Add(Me.cboAudioDeviceDetails)
        Me.tabSourceLocalDevice.Controls.Add(Me.cboCamDeviceDetails)
        Me.tabSourceLocalDevice.Controls.Add(Me.lblAudioDevice)
        Me.tabSourceLocalDevice.Controls.Add(Me.lblCamDevice)
        Me.tabSourceLocalDevice.Controls.Add(Me.cmdCloseCam)
        Me.tabSourceLocalDevice.Controls.Add(Me.cboCamDevices)
        Me.tabSourceLocalDevice.Controls.Add(Me.cboAudioDevices)
        Me.tabSourceLocalDevice.Controls.Add(Me.cmdOpenCam)
        Me.tabSourceLocalDevice.Location = New System.Drawing.Point(4, 22)
        Me.tabSourceLocalDevice.Name = "tabSourceLocalDevice"
        Me.tabSourceLocalDevice.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSourceLocalDevice.Size = New System.Drawing.Size(547, 144)
        Me.tabSourceLocalDevice.TabIndex = 0
        Me.tabSourceLocalDevice.Text = "Local Device"
        Me.tabSourceLocalDevice.UseVisualStyleBackColor = True
        '
        'tabSource
        '
        Me.tabSource.Controls.Add(Me.tabSourceLocalDevice)
        Me.tabSource.Controls.Add(Me.tabSourceURL)
        Me.tabSource.Location = New System.Drawing.Point(8, 346)
        Me.tabSource.Name = "tabSource"
        Me.tabSource.SelectedIndex = 0
        Me.tabSource.Size = New System.Drawing.Size(555, 170)
        Me.tabSource.TabIndex = 126
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 633)
        Me.Controls.Add(Me.cameraPreviewWF1)
        Me.Controls.Add(Me.grpCapture)
        Me.Controls.Add(Me.cmdOrderLicense)
        Me.Controls.Add(Me.tabSource)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CSWebCam VB Example"
        Me.grpCapture.ResumeLayout(False)
        Me.grpCapture.PerformLayout()
        Me.tabSourceURL.ResumeLayout(False)
        Me.tabSourceURL.PerformLayout()
        Me.tabSourceLocalDevice.ResumeLayout(False)
        Me.tabSourceLocalDevice.PerformLayout()
        Me.tabSource.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents cameraPreviewWF1 As CSWebCam.CameraPreviewWF
    Private WithEvents txtFPS As TextBox
    Private WithEvents lblVideoResolutionY As Label
    Private WithEvents txtVideoResolutionY As TextBox
    Private WithEvents lblVideoResolutionX As Label
    Private WithEvents txtVideoResolutionX As TextBox
    Private WithEvents lblFPS As Label
    Private WithEvents cboStopCapture As Button
    Private WithEvents cboCapture As Button
    Private WithEvents lblDestinationFormat As Label
    Private WithEvents cboDestinationFormat As ComboBox
    Private WithEvents txtCamURL As TextBox
    Private WithEvents lblCamURL As Label
    Private WithEvents grpCapture As GroupBox
    Private WithEvents cmdCloseURL As Button
    Private WithEvents cmdOrderLicense As Button
    Private WithEvents tabSourceURL As TabPage
    Private WithEvents cmdOpenURL As Button
    Private WithEvents cboAudioDeviceDetails As Button
    Private WithEvents cboCamDeviceDetails As Button
    Private WithEvents lblAudioDevice As Label
    Private WithEvents lblCamDevice As Label
    Private WithEvents cmdCloseCam As Button
    Private WithEvents cboCamDevices As ComboBox
    Private WithEvents cboAudioDevices As ComboBox
    Private WithEvents cmdOpenCam As Button
    Private WithEvents tabSourceLocalDevice As TabPage
    Private WithEvents tabSource As TabControl
End Class
