/*
 * Drives a CSWebCam.Camera from a WPF window. On load it initializes the camera asynchronously and
 * fills the video and audio device lists. The buttons then open a device, either for preview only
 * or for preview plus recording to a chosen file, and close it again. Both open paths first call
 * CloseAll, so any running session stops before the same settings are applied. Progress and errors
 * come back through five events wired in the constructor; only the output and error handlers do
 * anything.
 */
using CSWebCam;
using Microsoft.Win32;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Diagnostics;

namespace CSWebCamExampleWPF
{
    /// <summary>
    /// Interaction logic for MainWindow.xaml
    /// </summary>
    public partial class MainWindow : Window
    {
        /// <summary>
        /// One camera instance is shared by every handler and never replaced, so the event
        /// subscriptions made once in the constructor serve every open and close cycle.
        /// </summary>
        private CSWebCam.Camera _Camera = new CSWebCam.Camera();

        public MainWindow()
        {
            InitializeComponent();

            _Camera.OperationOutput += new CSWebCam.Camera.OperationOutputEventHandler(OperationOutput);
            _Camera.OperationDone += new CSWebCam.Camera.OperationDoneEventHandler(OperationDone);
            _Camera.OperationStart += new CSWebCam.Camera.OperationStartEventHandler(OperationStart);
            _Camera.OperationError += new CSWebCam.Camera.OperationErrorEventHandler(OperationError);
            _Camera.OperationClosed += new CSWebCam.Camera.OperationClosedEventHandler(OperationClosed);

        }

        public void CloseAll()
        {
            if (_Camera.IsRun)
            {
                _Camera.Close();
                // Blocks the caller, polling IsRun every 50 ms until the camera reports it has
                // stopped, so the next OpenDevice does not start while the previous session is
                // still running.
                while (_Camera.IsRun)
                {
                    try
                    {
                        System.Threading.Thread.Sleep(50);
                    }
                    catch (Exception)
                    {
                        //Ignore error of canceling wait
                    }

                }
            }
        }

        private void cmdOpenCam_Click(object sender, RoutedEventArgs e)
        {

            CloseAll();
            _Camera.VideoResolutionX = txtVideoResolutionX.Text;
            _Camera.VideoResolutionY = txtVideoResolutionY.Text;
            _Camera.VideoFPS = "30";
            _Camera.BufferSize = "100MB";
            _Camera.DispWinPixFmt = "yuv420p";

            _Camera.SetPicView(CameraPreviewWPF.Preview);
            // This is the same call as in cboCapture_Click but with an empty output path; there
            // the chosen file name is passed as the third argument.
            _Camera.OpenDevice(cboCamDevices.Text, cboAudioDevices.Text, "");

        }

        private async void Window_Loaded(object sender, RoutedEventArgs e)
        {
            try
            {
                string LibsPath = "";
                // Init is awaited before the device lists are read; if it throws, the message is
                // shown and the method returns with both lists left unfilled.
                await _Camera.Init("UserName", "RegKey", LibsPath);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return;
            }
            foreach (DShowVideoDevice CameraDevice in _Camera.CameraDevices)
            {
                cboCamDevices.Items.Add(CameraDevice.Name);
            }
            // Preselects the first device so that cboCamDevices.Text holds a name when a device is
            // opened.
            cboCamDevices.SelectedIndex = 0;
            foreach (DShowAudioDevice AudioDevice in _Camera.AudioDevices)
            {
                cboAudioDevices.Items.Add(AudioDevice.Name);
            }
            cboAudioDevices.SelectedIndex = 0;
            // cboCapture_Click later turns this combo's SelectedIndex into the save dialog's
            // filter index.
            cboDestinationFormat.Text = "MP4";
        }

        private void cmdCloseCam_Click(object sender, RoutedEventArgs e)
        {
            _Camera.Close();

        }

        private void cboCapture_Click(object sender, RoutedEventArgs e)
        {
            SaveFileDialog dlg = new SaveFileDialog();
            dlg.Filter = "AVI|*.avi|FLV|*.flv|MKV|*.mkv|MOV|*.mov|MP4|*.mp4|MTS|*.mts|MPEG|*.mpeg|WEBM|*.webm|WMV|*.wmv";
            dlg.Title = "Save As File";
            // FilterIndex is 1-based, so SelectedIndex 4 maps to filter 5, MP4; this only lines up
            // if the combo lists formats in the same order as Filter.
            dlg.FilterIndex = cboDestinationFormat.SelectedIndex + 1;
            dlg.ShowDialog();
            // The ShowDialog result is not read; a cancelled dialog leaves FileName empty, and
            // this test is what skips opening the device.
            if (dlg.FileName != "")
            {
                CloseAll();
                _Camera.VideoResolutionX = txtVideoResolutionX.Text;
                _Camera.VideoResolutionY = txtVideoResolutionY.Text;
                _Camera.VideoFPS = "30";
                _Camera.BufferSize = "100MB";
                _Camera.DispWinPixFmt = "yuv420p";
                _Camera.SetPicView(CameraPreviewWPF.Preview);
                _Camera.OpenDevice(cboCamDevices.Text, cboAudioDevices.Text, dlg.FileName);
            }
        }

        private void cboStopCapture_Click(object sender, RoutedEventArgs e)
        {
            _Camera.Close();
        }

        private async void cboCamDeviceDetails_Click(object sender, RoutedEventArgs e)
        {
            MessageBox.Show(await _Camera.GetDeviceOptionsVideo(cboCamDevices.Text));
        }

        private async void cboAudioDeviceDetails_Click(object sender, RoutedEventArgs e)
        {
            MessageBox.Show(await _Camera.GetDeviceOptionsAudio(cboAudioDevices.Text));
        }

        /// <summary>
        /// Runs for each progress report from the camera and only writes the text and frame
        /// statistics to the debug output.
        /// </summary>
        public void OperationOutput(object sender, string output, OutputProperties props)
        {
            Debug.WriteLine(output);
            Debug.Print("Frame: " + props.Frame.ToString());
            Debug.Print("FPS: " + props.Fps.ToString());
            Debug.Print("Speed: " + props.Speed.ToString());
            Debug.Print("Time: " + props.Time.ToString());
        }
        public void OperationDone(object sender)
        {
        }
        public void OperationStart(object sender)
        {
        }
        /// <summary>
        /// Shows each error text reported by the camera in a message box.
        /// </summary>
        public void OperationError(object sender, string output)
        {
            MessageBox.Show(output);
        }
        public void OperationClosed(object sender)
        {
        }

        private void cmdOrderLicense_Click(object sender, RoutedEventArgs e)
        {
            // Opens the licence order page through Process.Start.
            System.Diagnostics.Process.Start("https://www.vendor.example/developers/cs-webcam/?cmd=order");
        }
    }
}
