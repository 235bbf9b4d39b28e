' Drives a webcam capture component from a form. The constructor subscribes the form's handlers to
' the component's output, error and lifecycle events. Load initialises the component
' asynchronously and fills the camera and audio device lists. Preview and recording both stop any
' running session through CloseAll, then set resolution, frame rate, buffer size and display pixel
' format, attach the preview control and open the selected devices. Closing the form stops the
' session and kills any remaining processes.
Imports System.Threading
Public Class frmMain

    Private _Camera As New CSWebCam.Camera

    Public Sub New()

        InitializeComponent()

        ' The handlers are attached once, in the constructor, before Load awaits Init, so events
        ' from every later session reach this form.
        AddHandler _Camera.OperationOutput, AddressOf OperationOutput
        AddHandler _Camera.OperationDone, AddressOf OperationDone
        AddHandler _Camera.OperationStart, AddressOf OperationStart
        AddHandler _Camera.OperationError, AddressOf OperationError
        AddHandler _Camera.OperationClosed, AddressOf OperationClosed

    End Sub

    ''' <summary>
    ''' Writes each output line and its frame, FPS, speed and time values to debug output only; no
    ''' controls are updated.
    ''' </summary>
    Public Sub OperationOutput(sender As Object, output As String, props As CSWebCam.OutputProperties)

        Debug.WriteLine(output)
        Debug.Print("Frame: " + props.Frame.ToString)
        Debug.Print("FPS: " + props.Fps.ToString)
        Debug.Print("Speed: " + props.Speed.ToString)
        Debug.Print("Time: " + props.Time.ToString)

    End Sub

    Public Sub OperationDone(sender As Object)

    End Sub

    Public Sub OperationStart(sender As Object)

    End Sub


    Public Sub OperationError(sender As Object, output As String)

        MessageBox.Show(output)

    End Sub

    Public Sub OperationClosed(sender As Object)

    End Sub


    Private Async Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            Dim key As String = ""

            'If online CrdKey is empty then use provided one
            'The provided key has limited functionality and may be for testing purposes only
            'Please check our online portal for licensing information
            Await _Camera.Init("UserName", "RegKey", key)

            For Each device As CSWebCam.DShowVideoDevice In _Camera.CameraDevices

                cboCamDevices.Items.Add(device.Name)

            Next

            ' Setting index 0 throws if no camera was listed; the Catch below then shows the
            ' message, and the audio list and format stay unset.
            cboCamDevices.SelectedIndex = 0

            For Each device As CSWebCam.DShowAudioDevice In _Camera.AudioDevices

                cboAudioDevices.Items.Add(device.Name)

            Next

            cboAudioDevices.SelectedIndex = 0

            cboDestinationFormat.Text = "MP4"


        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try


    End Sub

    Private Sub cmdOpenCam_Click(sender As Object, e As EventArgs) Handles cmdOpenCam.Click

        CloseAll()

        ' The text boxes' contents are passed as they stand, without checks here.
        _Camera.VideoResolutionX = txtVideoResolutionX.Text
        _Camera.VideoResolutionY = txtVideoResolutionY.Text
        _Camera.VideoFPS = "30"

        'Larger buffer sizes are used to properly resolute audio and video sync problem
        _Camera.BufferSize = "100MB"

        _Camera.DispWinPixFmt = "yuv420p"
        _Camera.SetPicView(cameraPreviewWF1.Preview)
        ' The third argument is empty here, while the capture handler passes the chosen file path
        ' in the same position.
        _Camera.OpenDevice(cboCamDevices.Text, cboAudioDevices.Text, "")

    End Sub

    Private Sub cmdCloseCam_Click(sender As Object, e As EventArgs) Handles cmdCloseCam.Click

        _Camera.Close()

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'Double check and make sure all processes are ended.
        CloseAll()
        ' This runs only after CloseAll has waited for IsRun to turn false.
        _Camera.KillAllProcesses()

    End Sub

    ''' <summary>
    ''' Requests Close, then keeps the UI thread polling IsRun every 50 ms while DoEvents pumps
    ''' messages so the component's events can still be handled; it returns once IsRun is false, and
    ''' exceptions raised during the pump are swallowed so polling continues.
    ''' </summary>
    Public Sub CloseAll()

        If _Camera.IsRun Then
            _Camera.Close()

            While _Camera.IsRun

                Try

                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(50)

                Catch ex As Exception

                End Try


            End While

        End If

    End Sub

    Private Sub cboCapture_Click(sender As Object, e As EventArgs) Handles cboCapture.Click

        Dim saveDialog As New SaveFileDialog()

        saveDialog.Filter = "AVI|*.avi|FLV|*.flv|MKV|*.mkv|MOV|*.mov|MP4|*.mp4|MPEG|*.mpeg|MTS|*.mts|WEBM|*.webm|WMV|*.wmv"
        saveDialog.Title = "Save As File"
        ' FilterIndex is 1-based, hence the +1. The chosen format matches only if the combo box
        ' lists formats in the filter's order. No selection (-1) gives 0.
        saveDialog.FilterIndex = cboDestinationFormat.SelectedIndex + 1

        saveDialog.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, so the running session is neither stopped
        ' nor replaced.
        If saveDialog.FileName <> "" Then

            CloseAll()

            _Camera.VideoResolutionX = txtVideoResolutionX.Text
            _Camera.VideoResolutionY = txtVideoResolutionY.Text
            _Camera.VideoFPS = "30"

            'Larger buffer sizes are used to properly resolute audio and video sync problem
            _Camera.BufferSize = "100MB"

            _Camera.DispWinPixFmt = "yuv420p"

            Dim tags As CSMediaProperties.ID3Tags = New CSMediaProperties.ID3Tags()
            tags.Title = "Title"
            tags.Comment = "Comment"
            tags.Album = "Album"
            tags.Artist = "Artist"
            tags.Date = "2020"

            ' The tags are handed to the component before OpenDevice starts the recording.
            _Camera.SetID3Tags(tags)

            _Camera.SetPicView(cameraPreviewWF1.Preview)
            _Camera.OpenDevice(cboCamDevices.Text, cboAudioDevices.Text, saveDialog.FileName)

        End If

    End Sub

    Private Sub cboStopCapture_Click(sender As Object, e As EventArgs) Handles cboStopCapture.Click


        _Camera.Close()

    End Sub

    Private Sub cmdOrderLicense_Click(sender As Object, e As EventArgs) Handles cmdOrderLicense.Click

        Process.Start("https://www.vendor.example/developers/cs-webcam/?cmd=order")

    End Sub

    Private Async Sub cboCamDeviceDetails_Click(sender As Object, e As EventArgs) Handles cboCamDeviceDetails.Click

        ' The selected device name is passed as it appears in the combo box, and the returned text
        ' is shown unchanged.
        Dim result As String = Await _Camera.GetDeviceOptionsVideo(cboCamDevices.Text)

        MessageBox.Show(result)

    End Sub

    Private Async Sub cboAudioDeviceDetails_Click(sender As Object, e As EventArgs) Handles cboAudioDeviceDetails.Click

        Dim result As String = Await _Camera.GetDeviceOptionsAudio(cboAudioDevices.Text)

        MessageBox.Show(result)

    End Sub
End Class
