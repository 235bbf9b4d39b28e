Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports CSWebCam
Imports Xunit

''' <summary>
''' Each test starts the real program through RunningForm, drives frmMain's designer controls by
''' name on the UI thread, and checks the result in the controls, in a message box's text, in Trace
''' output, or by running ffprobe or pgrep on what the program left behind.
''' </summary>
Public Class FrmMainTests

    <Fact>
    Public Sub Start_ListsTheStandInDevices_AndSelectsMp4()

        Using app = Started()
            Dim cameras = app.Control(Of ComboBox)("cboCamDevices")
            Dim microphones = app.Control(Of ComboBox)("cboAudioDevices")

            ' Control reads and writes go through app.Ui so that they run on the form's own
            ' thread, which WinForms controls require.
            Assert.Equal({"Stand-in Camera 1 (testsrc2)", "Stand-in Camera 2 (smptebars)"}, app.Ui(Function() cameras.Items.Cast(Of String)().ToArray()))
            Assert.Equal({"Stand-in Microphone 1 (440 Hz)", "Stand-in Microphone 2 (1000 Hz)"}, app.Ui(Function() microphones.Items.Cast(Of String)().ToArray()))
            Assert.Equal(0, app.Ui(Function() cameras.SelectedIndex))
            Assert.Equal(0, app.Ui(Function() microphones.SelectedIndex))
            Assert.Equal("MP4", app.Ui(Function() app.Control(Of ComboBox)("cboDestinationFormat").Text))
        End Using

    End Sub

    <Fact>
    Public Sub Start_WithoutFfmpeg_ShowsInitsMessage_AndLeavesTheListsEmpty()

        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' PATH is process-wide, so pointing it at the temp directory makes the program's ffmpeg
        ' lookup fail, and the Finally restores it so later tests in the same process still find
        ' ffmpeg.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetTempPath())
        Try
            ' Built directly rather than through Started, because Started waits for list items
            ' that this run never gets and would time out after 60 seconds.
            Using app As New RunningForm()
                Assert.Contains("ffmpeg", app.CloseMessageBox())
                Assert.Equal(0, app.Ui(Function() app.Control(Of ComboBox)("cboCamDevices").Items.Count))
                Assert.Equal(0, app.Ui(Function() app.Control(Of ComboBox)("cboAudioDevices").Items.Count))
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try

    End Sub

    <Fact>
    Public Sub OpenThenClose_PreviewsTheCamera_AndReportsProgress()

        ' The listener collects the progress lines the program writes to Trace, and it is removed
        ' in the Finally so later tests do not keep writing into this writer.
        Dim debug As New StringWriter()
        Dim listener As New TextWriterTraceListener(debug)
        Trace.Listeners.Add(listener)
        Try
            Using app = Started()
                Dim preview = app.Control(Of CameraPreviewWF)("cameraPreviewWF1")
                app.Click("cmdOpenCam")
                RunningForm.WaitFor(Function() app.Camera.IsRun)

                ' Any non-black sampled pixel in the preview means frames have arrived while the
                ' session still runs.
                RunningForm.WaitFor(Function() app.Camera.IsRun AndAlso app.Ui(Function() Not IsBlack(preview)))
                app.Click("cmdCloseCam")
                RunningForm.WaitFor(Function() Not app.Camera.IsRun)
            End Using
        Finally
            Trace.Listeners.Remove(listener)
        End Try
        ' The first digit after "Frame: " must be 1 to 9, so a report of "Frame: 0" alone fails
        ' while "Frame: 12" passes.
        Assert.Matches("Frame: [1-9]", debug.ToString())
        Assert.Contains("FPS: ", debug.ToString())
        Assert.Contains("Speed: ", debug.ToString())
        Assert.Contains("Time: ", debug.ToString())

    End Sub

    <Fact>
    Public Sub CaptureThenStop_RecordsATaggedFile()

        ' A fresh Guid keeps runs from colliding on one output file.
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".mp4")
        Try
            Using app = Started()
                app.Click("cboCapture")
                Dim dialog = app.WaitForDialog()
                ' The dialog's drop-down list is expected to carry the format already chosen on
                ' the main form, while its editable combo takes the file name.
                Assert.Equal("MP4", app.Ui(Function() Combo(dialog, ComboBoxStyle.DropDownList).Text))
                app.Ui(Sub() Combo(dialog, ComboBoxStyle.DropDown).Text = file)
                app.Ui(Sub() Button(dialog, "Save").PerformClick())
                RunningForm.WaitFor(Function() app.Camera.IsRun)
                ' Recording for two seconds gives the file a duration that is clearly above zero.
                Threading.Thread.Sleep(2000)

                app.Click("cboStopCapture")
                RunningForm.WaitFor(Function() Not app.Camera.IsRun)
            End Using
            ' With nw=1, ffprobe prints one key=value line per entry, and it prefixes tags as
            ' "TAG:name=value".
            Dim probe = Run("ffprobe", $"-v error -show_entries stream=codec_type:format=duration:format_tags=title,comment,album,artist,date -of default=nw=1 ""{file}""")

            Assert.Contains("codec_type=video", probe)
            Assert.Contains("codec_type=audio", probe)
            ' Substring(9) drops the nine characters of "duration=", so "duration=2.04" parses to
            ' 2.04, and the invariant culture reads the dot as the decimal point.
            Assert.True(Double.Parse(probe.Split(ControlChars.Lf).First(Function(l) l.StartsWith("duration=")).Substring(9), CultureInfo.InvariantCulture) > 0)
            For Each tag In {"title=Title", "comment=Comment", "album=Album", "artist=Artist", "date=2020"}
                Assert.Contains("TAG:" & tag, probe)
            Next
        Finally
            ' File.Delete does not throw when the file is missing, so cleanup also works when the
            ' capture never wrote it.
            IO.File.Delete(file)
        End Try

    End Sub

    <Fact>
    Public Sub Capture_Cancelled_StartsNothing()

        Using app = Started()
            app.Click("cboCapture")
            Dim dialog = app.WaitForDialog()
            app.Ui(Sub() Button(dialog, "Cancel").PerformClick())
            ' IsRun is read only after the dialog has gone, so that the handler's cancel path has
            ' finished.
            RunningForm.WaitFor(Function() app.Ui(Function() Not dialog.Visible))

            Assert.False(app.Camera.IsRun)
        End Using

    End Sub

    <Fact>
    Public Sub Open_WithAResolutionThatIsNoNumber_ShowsFfmpegsError()

        Using app = Started()
            app.Ui(Sub() app.Control(Of TextBox)("txtVideoResolutionX").Text = "abc")
            app.Click("cmdOpenCam")

            ' The text "abcx720" shows that the X box's text reached ffmpeg unchecked, joined with
            ' the 720 from the Y box.
            Assert.Contains("abcx720", app.CloseMessageBox())
            Assert.False(app.Camera.IsRun)
        End Using

    End Sub

    <Fact>
    Public Sub Closing_WhileASessionRuns_LeavesNoFfmpegProcess()

        Using app = Started()
            app.Click("cmdOpenCam")
            RunningForm.WaitFor(Function() app.Camera.IsRun)
            Assert.NotEmpty(OwnFfmpegProcesses())
        End Using

        ' Disposing closes the form and waits for the program's entry point to return, after which
        ' no ffmpeg child of this process may remain.
        Assert.Empty(OwnFfmpegProcesses())

    End Sub

    <Fact>
    Public Sub Details_DescribeTheSelectedCameraAndMicrophone()

        Using app = Started()
            app.Ui(Sub() app.Control(Of ComboBox)("cboCamDevices").SelectedIndex = 1)
            app.Click("cboCamDeviceDetails")
            Dim camera = app.CloseMessageBox()
            app.Ui(Sub() app.Control(Of ComboBox)("cboAudioDevices").SelectedIndex = 1)
            app.Click("cboAudioDeviceDetails")
            Dim microphone = app.CloseMessageBox()

            Assert.Contains("'smptebars'", camera)
            Assert.Contains("320x240", camera)
            Assert.Contains("25 tbr", camera)
            Assert.Contains("'sine=frequency=1000'", microphone)
            Assert.Contains("44100 Hz", microphone)
        End Using

    End Sub

    Private Shared Function Started() As RunningForm

        Dim app As New RunningForm()
        ' WaitFor treats False as the default value and keeps polling, so this returns only once
        ' the audio list is filled.
        RunningForm.WaitFor(Function() app.Ui(Function() app.Control(Of ComboBox)("cboAudioDevices").Items.Count > 0))
        Return app

    End Function

    Private Shared Function IsBlack(control As Control) As Boolean

        ' Only every tenth pixel in each direction is sampled, so a 320x240 control costs 32 by
        ' 24, or 768, reads.
        Using bitmap As New Bitmap(control.Width, control.Height)
            control.DrawToBitmap(bitmap, New Rectangle(Point.Empty, bitmap.Size))
            For x = 0 To bitmap.Width - 1 Step 10
                For y = 0 To bitmap.Height - 1 Step 10
                    If bitmap.GetPixel(x, y).ToArgb() <> Color.Black.ToArgb() Then Return False
                Next
            Next
        End Using
        Return True

    End Function

    Private Shared Function Combo(dialog As Control, style As ComboBoxStyle) As ComboBox

        ' The exact type check skips controls derived from ComboBox, and First throws if the
        ' dialog has no match.
        Return Descendants(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = style AndAlso c.GetType() Is GetType(ComboBox))

    End Function

    Private Shared Function Button(dialog As Control, text As String) As Button

        Return Descendants(dialog).OfType(Of Button)().First(Function(b) b.Text = text)

    End Function

    Private Shared Function Descendants(control As Control) As Control()

        ' The walk is depth-first, with each child followed by all of its own descendants.
        Return control.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c))).ToArray()

    End Function

    Private Shared Function OwnFfmpegProcesses() As String()

        ' pgrep -P lists the PIDs of this process's direct children named exactly ffmpeg, one per
        ' line, and RemoveEmptyEntries turns empty output into an empty array.
        Return Run("pgrep", $"-P {Process.GetCurrentProcess().Id} -x ffmpeg").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

    End Function

    Private Shared Function Run(file As String, arguments As String) As String

        ' Only standard output is redirected, and reading it to the end before WaitForExit keeps a
        ' full pipe from stalling the child.
        Using process As Process = Process.Start(New ProcessStartInfo(file, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = process.StandardOutput.ReadToEnd()
            process.WaitForExit()
            Return output
        End Using

    End Function

End Class
