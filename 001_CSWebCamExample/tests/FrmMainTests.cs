/*
 * Drives the whole program end to end: each test starts it through RunningForm, clicks its buttons
 * and reads its private controls by reflection, then checks the visible result. Results are
 * checked through device lists, message box text, preview pixels, Trace output, an ffprobe report
 * of the recorded file, and pgrep's list of child ffmpeg processes. Control state is always read
 * inside Ui, so it is touched only on the shared UI thread. The tests need ffmpeg, ffprobe and
 * pgrep on PATH, so they run only where pgrep exists.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CSWebCam;
using Xunit;

namespace CSWebCamExample.Tests
{
    public class FrmMainTests
    {
        [Fact]
        public void Start_ListsTheStandInDevices_AndSelectsMp4()
        {
            using (var app = Started())
            {
                var cameras = app.Field<ComboBox>("cboCamDevices");
                var microphones = app.Field<ComboBox>("cboAudioDevices");

                // These names are the keys of the stub's StandInDevices tables, in the order they
                // are declared there.
                Assert.Equal(new[] { "Stand-in Camera 1 (testsrc2)", "Stand-in Camera 2 (smptebars)" }, app.Ui(() => cameras.Items.Cast<string>().ToArray()));
                Assert.Equal(new[] { "Stand-in Microphone 1 (440 Hz)", "Stand-in Microphone 2 (1000 Hz)" }, app.Ui(() => microphones.Items.Cast<string>().ToArray()));
                Assert.Equal(0, app.Ui(() => cameras.SelectedIndex));
                Assert.Equal(0, app.Ui(() => microphones.SelectedIndex));
                Assert.Equal("MP4", app.Ui(() => app.Field<ComboBox>("cboDestinationFormat").Text));
            }
        }

        [Fact]
        public void Start_WithoutFfmpeg_ShowsInitsMessage_AndLeavesTheListsEmpty()
        {
            // PATH is pointed at the temp folder, which is expected to hold no ffmpeg, so Init's
            // ffmpeg start fails; the finally restores it because the variable is process-wide and
            // every later test needs ffmpeg.
            var path = Environment.GetEnvironmentVariable("PATH");
            Environment.SetEnvironmentVariable("PATH", Path.GetTempPath());
            try
            {
                // Started is not used here: it waits for a filled microphone list, which never
                // comes, and would end in a TimeoutException after 60 seconds.
                using (var app = new RunningForm())
                {
                    Assert.Contains("ffmpeg", app.CloseMessageBox());
                    Assert.Equal(0, app.Ui(() => app.Field<ComboBox>("cboCamDevices").Items.Count));
                    Assert.Equal(0, app.Ui(() => app.Field<ComboBox>("cboAudioDevices").Items.Count));
                }
            }
            finally
            {
                Environment.SetEnvironmentVariable("PATH", path);
            }
        }

        [Fact]
        public void OpenThenClose_PreviewsTheCamera_AndReportsProgress()
        {
            // Everything written to Trace listeners during the session lands in this writer; the
            // asserts run only after the form is closed and the listener removed, so the whole
            // output is in.
            var debug = new StringWriter();
            var listener = new TextWriterTraceListener(debug);
            Trace.Listeners.Add(listener);
            try
            {
                using (var app = Started())
                {
                    var camera = app.Field<Camera>("_Camera");
                    var preview = app.Field<CameraPreviewWF>("cameraPreviewWF1");
                    app.Click("cmdOpenCam");
                    RunningForm.WaitFor(() => camera.IsRun);

                    // Keeping IsRun in the condition means a non-black preview counts only while
                    // the session still runs; IsBlack draws the control, so it must run on the UI
                    // thread.
                    RunningForm.WaitFor(() => camera.IsRun && app.Ui(() => !IsBlack(preview)));
                    app.Click("cmdCloseCam");
                    RunningForm.WaitFor(() => !camera.IsRun);
                }
            }
            finally
            {
                Trace.Listeners.Remove(listener);
            }
            // [1-9] rejects "Frame: 0", so at least one frame must have been reported; "Frame: 12"
            // matches on its first digit.
            Assert.Matches(@"Frame: [1-9]", debug.ToString());
            Assert.Contains("FPS: ", debug.ToString());
            Assert.Contains("Speed: ", debug.ToString());
            Assert.Contains("Time: ", debug.ToString());
        }

        [Fact]
        public void CaptureThenStop_RecordsATaggedFile()
        {
            // A fresh Guid name keeps runs from colliding; the finally removes the file even on
            // failure, and File.Delete does not throw if it was never written.
            var file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".mp4");
            try
            {
                using (var app = Started())
                {
                    var camera = app.Field<Camera>("_Camera");
                    app.Click("cboCapture");
                    // Click posts with BeginInvoke, so the modal save dialog runs its own loop
                    // while this thread finds it as the visible form other than the main one.
                    var dialog = app.WaitForDialog();
                    // In the dialog, the drop-down-list combo shows the file type and the editable
                    // combo takes the file name.
                    Assert.Equal("MP4", app.Ui(() => Combo(dialog, ComboBoxStyle.DropDownList).Text));
                    app.Ui(() => Combo(dialog, ComboBoxStyle.DropDown).Text = file);
                    app.Ui(() => Button(dialog, "Save").PerformClick());
                    RunningForm.WaitFor(() => camera.IsRun);
                    // Two seconds of recording make the duration and both streams reliably present
                    // in the file.
                    System.Threading.Thread.Sleep(2000);

                    app.Click("cboStopCapture");
                    RunningForm.WaitFor(() => !camera.IsRun);
                }
                // With nw=1 each value prints as a bare key=value line, tags as TAG:key=value, so
                // plain substring checks work below.
                var probe = Run("ffprobe", $"-v error -show_entries stream=codec_type:format=duration:format_tags=title,comment,album,artist,date -of default=nw=1 \"{file}\"");

                Assert.Contains("codec_type=video", probe);
                Assert.Contains("codec_type=audio", probe);
                // Substring(9) skips "duration=", e.g. "duration=2.040000" gives 2.04; the
                // invariant culture keeps the dot from being misread, and First throws if no
                // duration line exists.
                Assert.True(double.Parse(probe.Split('\n').First(l => l.StartsWith("duration=")).Substring(9), System.Globalization.CultureInfo.InvariantCulture) > 0);
                foreach (var tag in new[] { "title=Title", "comment=Comment", "album=Album", "artist=Artist", "date=2020" })
                    Assert.Contains("TAG:" + tag, probe);
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void Capture_Cancelled_StartsNothing()
        {
            using (var app = Started())
            {
                app.Click("cboCapture");
                var dialog = app.WaitForDialog();
                app.Ui(() => Button(dialog, "Cancel").PerformClick());
                // Waits until the cancelled dialog is hidden, so the check below sees the state
                // after the dialog's handler returned.
                RunningForm.WaitFor(() => app.Ui(() => !dialog.Visible));

                Assert.False(app.Field<Camera>("_Camera").IsRun);
            }
        }

        [Fact]
        public void Open_WithAResolutionThatIsNoNumber_ShowsFfmpegsError()
        {
            using (var app = Started())
            {
                app.Ui(() => app.Field<TextBox>("txtVideoResolutionX").Text = "abc");
                app.Click("cmdOpenCam");

                // The stub joins the two sizes as "size={X}x{Y}", so with this X and the form's
                // 720 ffmpeg's error quotes "abcx720".
                Assert.Contains("abcx720", app.CloseMessageBox());
                Assert.False(app.Field<Camera>("_Camera").IsRun);
            }
        }

        [Fact]
        public void Closing_WhileASessionRuns_LeavesNoFfmpegProcess()
        {
            using (var app = Started())
            {
                app.Click("cmdOpenCam");
                RunningForm.WaitFor(() => app.Field<Camera>("_Camera").IsRun);
                // pgrep -P lists only ffmpeg processes whose parent is this test process, so other
                // ffmpeg runs on the machine don't count.
                Assert.NotEmpty(OwnFfmpegProcesses());
            }

            // Dispose has closed the form by now, so an ffmpeg still listed here means closing
            // left the session's process alive.
            Assert.Empty(OwnFfmpegProcesses());
        }

        [Fact]
        public void Details_DescribeTheSelectedCameraAndMicrophone()
        {
            using (var app = Started())
            {
                app.Ui(() => app.Field<ComboBox>("cboCamDevices").SelectedIndex = 1);
                app.Click("cboCamDeviceDetails");
                // Each box is modal, so it is read and closed before the next click can be
                // handled.
                var camera = app.CloseMessageBox();
                app.Ui(() => app.Field<ComboBox>("cboAudioDevices").SelectedIndex = 1);
                app.Click("cboAudioDeviceDetails");
                var microphone = app.CloseMessageBox();

                Assert.Contains("'smptebars'", camera);
                Assert.Contains("320x240", camera);
                Assert.Contains("25 tbr", camera);
                Assert.Contains("'sine=frequency=1000'", microphone);
                Assert.Contains("44100 Hz", microphone);
            }
        }

        /// <summary>
        /// A filled microphone list marks the end of the program's asynchronous device listing;
        /// WaitFor gives it 60 seconds, then throws.
        /// </summary>
        private static RunningForm Started()
        {
            var app = new RunningForm();
            RunningForm.WaitFor(() => app.Ui(() => app.Field<ComboBox>("cboAudioDevices").Items.Count > 0));
            return app;
        }

        /// <summary>
        /// Only every tenth pixel in each direction is sampled, e.g. 640x480 gives 64 by 48, that
        /// is 3072, checks; the first non-black sample returns false. A control of zero width or
        /// height makes the Bitmap constructor throw.
        /// </summary>
        private static bool IsBlack(Control control)
        {
            using (var bitmap = new Bitmap(control.Width, control.Height))
            {
                control.DrawToBitmap(bitmap, new Rectangle(Point.Empty, bitmap.Size));
                for (var x = 0; x < bitmap.Width; x += 10)
                    for (var y = 0; y < bitmap.Height; y += 10)
                        if (bitmap.GetPixel(x, y).ToArgb() != Color.Black.ToArgb())
                            return false;
            }
            return true;
        }

        /// <summary>
        /// Comparing the exact type skips classes derived from ComboBox that have the same style.
        /// </summary>
        private static ComboBox Combo(Control dialog, ComboBoxStyle style) =>
            Descendants(dialog).OfType<ComboBox>().First(c => c.DropDownStyle == style && c.GetType() == typeof(ComboBox));

        private static Button Button(Control dialog, string text) =>
            Descendants(dialog).OfType<Button>().First(b => b.Text == text);

        /// <summary>
        /// Depth first, each control followed by its own descendants, so First returns the earliest
        /// match in that order.
        /// </summary>
        private static Control[] Descendants(Control control) =>
            control.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(Descendants(c))).ToArray();

        /// <summary>
        /// pgrep prints one process id per line and nothing when none match; RemoveEmptyEntries
        /// turns that into an empty array.
        /// </summary>
        private static string[] OwnFfmpegProcesses() =>
            Run("pgrep", $"-P {Process.GetCurrentProcess().Id} -x ffmpeg").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);

        private static string Run(string file, string arguments)
        {
            using (var process = Process.Start(new ProcessStartInfo(file, arguments) { UseShellExecute = false, RedirectStandardOutput = true }))
            {
                // Output is read to the end before WaitForExit, so a full pipe cannot stall the
                // child; standard error is not redirected and goes to the test's own console.
                var output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                return output;
            }
        }
    }
}
