/*
 * Runs a form that previews a local camera and audio device through one shared Camera object and
 * can record the same stream to a file. The constructor subscribes to the camera's events. Load
 * awaits Init and only then fills the device lists. Both Open and Capture first call CloseAll,
 * then set resolution, frame rate, buffer and pixel format, bind the preview control, and call
 * OpenDevice. Preview passes "" as the output argument; capture passes the chosen file name.
 * Closing the form waits for the session to stop and then calls KillAllProcesses.
 */
using System;
using System.Windows.Forms;
using CSWebCam;

namespace CSWebCamExample
{
    public partial class frmMain : Form
    {
        /// <summary>
        /// One instance is shared by every handler, and its IsRun state decides whether CloseAll
        /// has to wait.
        /// </summary>
        private Camera _Camera = new Camera();

        public frmMain()
        {
            InitializeComponent();

            // Handlers are attached once here and stay attached for the life of the form.
            _Camera.OperationOutput += OperationOutput;
            _Camera.OperationDone += OperationDone;
            _Camera.OperationStart += OperationStart;
            _Camera.OperationError += OperationError;
            _Camera.OperationClosed += OperationClosed;
        }

        //SOURCE

        //LOCAL DEVICES
        private void cmdOpenCam_Click(object sender, EventArgs e)
        {
            // Stops any running session first so the new one does not overlap it.
            CloseAll();

            //set video resolution
            _Camera.VideoResolutionX = txtVideoResolutionX.Text;
            // The raw text box strings are passed unchecked, for example "1280" and "720" from the
            // designer defaults.
            _Camera.VideoResolutionY = txtVideoResolutionY.Text;

            //set other options
            _Camera.VideoFPS = "30";
            _Camera.BufferSize = "100MB";
            _Camera.DispWinPixFmt = "yuv420p";

            //set the picture view
            _Camera.SetPicView(cameraPreviewWF1.Preview);

            // The third argument is the output file; capture passes a real path here.
            _Camera.OpenDevice(cboCamDevices.Text, cboAudioDevices.Text, "");
        }

        private void cmdCloseCam_Click(object sender, EventArgs e)
        {
            _Camera.Close();
        }

        private async void frmMain_Load(object sender, EventArgs e)
        {
            try
            {
                string LibsPath = "";
                // Device lists are read only after Init completes; if it throws, the message is
                // shown and the return leaves both combo boxes empty.
                await _Camera.Init("UserName", "RegKey", LibsPath);
            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message);
                return;
            }

            //initialize camera options
            foreach (var device in _Camera.CameraDevices)
                cboCamDevices.Items.Add(device.Name);

            //set the default entry
            if (cboCamDevices.Items.Count > 0)
                cboCamDevices.SelectedIndex = 0;

            //initialize audio options
            foreach (var device in _Camera.AudioDevices)
                cboAudioDevices.Items.Add(device.Name);

            //set the default text
            if (cboAudioDevices.Items.Count > 0)
                cboAudioDevices.SelectedIndex = 0;

            //set the defaults
            cboDestinationFormat.Text = @"MP4";
        }

        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            // The graceful close and wait come first; KillAllProcesses then runs even if nothing
            // was open.
            CloseAll();
            _Camera.KillAllProcesses();
        }

        public void CloseAll()
        {
            // With nothing running, this returns at once without pumping messages.
            if (_Camera.IsRun)
            {
                _Camera.Close();

                //wait for the process to exit
                while (_Camera.IsRun)
                {
                    try
                    {
                        // Pumping messages keeps the form responsive while IsRun is polled about
                        // every 50 ms.
                        Application.DoEvents();
                        System.Threading.Thread.Sleep(50);
                    }
                    catch (Exception) { }
                }
            }
        }

        //file capture
        private void cboCapture_Click(object sender, EventArgs e)
        {
            //save file dialog
            var saveFileDialog1 = new SaveFileDialog();
            saveFileDialog1.Filter = @"AVI|*.avi|FLV|*.flv|MKV|*.mkv|MOV|*.mov|MP4|*.mp4|MPEG|*.mpeg|MTS|*.mts|WEBM|*.webm|WMV|*.wmv";
            saveFileDialog1.Title = @"Save As File";
            // FilterIndex counts from 1 while SelectedIndex counts from 0, and the filter order
            // matches the combo items, so MP4 at index 4 selects filter 5.
            saveFileDialog1.FilterIndex = (cboDestinationFormat.SelectedIndex + 1);
            saveFileDialog1.ShowDialog();

            // A cancelled dialog leaves FileName empty, so the current session is neither stopped
            // nor restarted.
            if (saveFileDialog1.FileName != "")
            {
                CloseAll();

                //set video resolution
                _Camera.VideoResolutionX = txtVideoResolutionX.Text;
                _Camera.VideoResolutionY = txtVideoResolutionY.Text;

                //set other options
                _Camera.VideoFPS = "30";
                _Camera.BufferSize = "100MB";
                _Camera.DispWinPixFmt = "yuv420p";

                //title, comment, album, artist
                var id3Tags = new CSMediaProperties.ID3Tags();
                id3Tags.Title = @"Title";
                id3Tags.Comment = @"Comment";
                id3Tags.Album = @"Album";
                id3Tags.Artist = @"Artist";
                id3Tags.Date = @"2020";
                // The tags are set before OpenDevice, like the other options, so they apply to
                // this session.
                _Camera.SetID3Tags(id3Tags);

                //set the picture view
                _Camera.SetPicView(cameraPreviewWF1.Preview);

                _Camera.OpenDevice(cboCamDevices.Text, cboAudioDevices.Text, saveFileDialog1.FileName);
            }

            // The dialog is disposed whether or not a file was chosen.
            saveFileDialog1.Dispose();
        }

        private void cboStopCapture_Click(object sender, EventArgs e)
        {
            _Camera.Close();
        }

        private async void cboCamDeviceDetails_Click(object sender, EventArgs e)
        {
            // The device name comes from the combo text, and the awaited option listing is shown
            // as is.
            MessageBox.Show(await _Camera.GetDeviceOptionsVideo(cboCamDevices.Text));
        }

        private async void cboAudioDeviceDetails_Click(object sender, EventArgs e)
        {
            MessageBox.Show(await _Camera.GetDeviceOptionsAudio(cboAudioDevices.Text));
        }

        //events
        public void OperationOutput(object sender, string output, OutputProperties props)
        {
            // Progress is written only to debug output; nothing on the form is updated.
            System.Diagnostics.Debug.WriteLine(output);

            System.Diagnostics.Debug.Print("Frame: " + props.Frame.ToString());
            System.Diagnostics.Debug.Print("FPS: " + props.Fps);
            System.Diagnostics.Debug.Print("Speed: " + props.Speed);
            System.Diagnostics.Debug.Print("Time: " + props.Time);
        }

        public void OperationDone(object sender)
        {

        }

        public void OperationStart(object sender)
        {
        }

        public void OperationError(object sender, string output)
        {
            // Errors reported by the camera are shown to the user in a modal message box.
            MessageBox.Show(output);
        }

        public void OperationClosed(object sender)
        {
        }

        private void cmdOrderLicense_Click(object sender, EventArgs e)
        {
            // Opens the order page through the shell, which uses the default browser.
            System.Diagnostics.Process.Start(@"https://www.vendor.example/developers/cs-webcam/?cmd=order");
        }
    }
}
