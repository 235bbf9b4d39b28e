Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

' Starts the program through its own entry point, and drives its frmMain from the test thread as
' a user would. Every run shares one STA thread: Mono posts to the first UI thread for good.
Friend NotInheritable Class RunningForm
    Implements IDisposable

    Private Shared ReadOnly Runs As New BlockingCollection(Of Action)
    Private ReadOnly _ended As New ManualResetEventSlim
    Private _error As Exception

    Public ReadOnly Form As frmMain

    Shared Sub New()

        Dim thread As New Thread(Sub()
                                     For Each run In Runs.GetConsumingEnumerable()
                                         run()
                                     Next
                                 End Sub) With {.IsBackground = True}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()

    End Sub

    Public Sub New()

        Runs.Add(Sub()
                     Try
                         GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, Nothing)
                     Catch e As Exception
                         _error = e
                     End Try
                     _ended.Set()
                 End Sub)
        Form = WaitFor(Function() Application.OpenForms.OfType(Of frmMain)().FirstOrDefault(Function(f) f.IsHandleCreated))

    End Sub

    ' The designer's controls are WithEvents properties.
    Public Function Control(Of T)(name As String) As T

        Return CType(GetType(frmMain).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), T)

    End Function

    Public ReadOnly Property Camera As CSWebCam.Camera
        Get
            Return CType(GetType(frmMain).GetField("_Camera", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), CSWebCam.Camera)
        End Get
    End Property

    Public Function Ui(Of T)(func As Func(Of T)) As T

        Return CType(Form.Invoke(func), T)

    End Function

    Public Sub Ui(action As Action)

        Form.Invoke(action)

    End Sub

    ' BeginInvoke, so that a dialog the click opens leaves the test thread free to answer it.
    Public Sub Click(button As String)

        Form.BeginInvoke(New Action(Sub() Control(Of Button)(button).PerformClick()))

    End Sub

    Public Function WaitForDialog() As Form

        Return WaitFor(Function() Ui(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Form AndAlso f.Visible)))

    End Function

    Public Function CloseMessageBox() As String

        Dim box = WaitForDialog()
        Dim text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        Ui(AddressOf box.Close)
        Return text

    End Function

    Public Shared Function WaitFor(Of T)(probe As Func(Of T), Optional seconds As Integer = 60) As T

        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Dim value = probe()
            If Not Equals(value, CType(Nothing, T)) Then Return value
            Thread.Sleep(100)
        End While
        Throw New TimeoutException()

    End Function

    ' Closing the form inside a dialog's loop would end that loop, not the program's.
    Public Sub Dispose() Implements IDisposable.Dispose

        WaitFor(Function() Ui(Function() New StackTrace().GetFrames().Count(Function(f) f.GetMethod().Name = "RunLoop") = 1))
        Ui(AddressOf Form.Close)
        _ended.Wait()
        If _error IsNot Nothing Then Throw _error

    End Sub

End Class
