<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on a thread of its own, where the program's default Form1 instance is new, shown
''' (so its Load runs) and disposed at the end. Dialogs that open meanwhile are answered from a
''' timer: message boxes are closed and their texts kept, an input box gets the given answer (or
''' Cancel for Nothing).
''' </summary>
Public Module Harness

    Public ReadOnly Property Form As Form1
        Get
            Return Global.DalveLin.My.MyProject.Forms.Form1
        End Get
    End Property

    Public Sub OnFormThread(ByVal test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Try
                    Form.Show()
                    test()
                Catch ex As Exception
                    failure = ex
                Finally
                    Form.Dispose()
                    ClosePort()
                End Try
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Sub SetValues(ByVal boxes As Collection, ByVal ParamArray values() As Decimal)
        For n = 1 To values.Length
            CType(boxes(n), NumericUpDown).Value = values(n - 1)
        Next
    End Sub

    Public Function Messages(ByVal action As Action, Optional ByVal inputAnswer As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If TypeOf dialog Is Form1 Then Return
                Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If text IsNot Nothing Then
                    shown.Add(text.GetValue(dialog))
                    dialog.Close()
                ElseIf inputAnswer Is Nothing Then
                    dialog.Close()
                Else
                    dialog.Controls.OfType(Of TextBox)().Single().Text = inputAnswer
                    dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                End If
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return shown
    End Function

End Module

''' <summary>
''' The controller's stand-in on one end of a socat pseudo-terminal pair, on an image file in a
''' folder of its own; the program connects to ProgramSide. With answering False, nothing is
''' started on the device's end.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "dalvelin-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly socat As Process
    Private ReadOnly device As Process

    Public ReadOnly Property ProgramSide As String = IO.Path.Combine(folder, "program")
    Public ReadOnly Property ImagePath As String = IO.Path.Combine(folder, "controller.eep")

    Public Sub New(Optional ByVal image As Byte() = Nothing, Optional ByVal code As Integer = 503, Optional ByVal answering As Boolean = True)
        IO.Directory.CreateDirectory(folder)
        If image IsNot Nothing Then IO.File.WriteAllBytes(ImagePath, image)
        Dim deviceSide As String = IO.Path.Combine(folder, "device")
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & ProgramSide & " pty,raw,echo=0,link=" & deviceSide)
        Dim waited As New Stopwatch
        waited.Start()
        While Not (IO.File.Exists(ProgramSide) AndAlso IO.File.Exists(deviceSide)) AndAlso waited.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(20)
        End While
        If Not answering Then Return
        Dim standInExe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ControllerStandIn.exe")
        device = Process.Start(New ProcessStartInfo("mono", """" & standInExe & """ " & deviceSide & " " & ImagePath & " " & code) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        device.StandardOutput.ReadLine()
    End Sub

    Public ReadOnly Property Image As Byte()
        Get
            Return IO.File.ReadAllBytes(ImagePath)
        End Get
    End Property

    Public Sub StopAnswering()
        device.Kill()
        device.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If device IsNot Nothing AndAlso Not device.HasExited Then device.Kill()
        socat.Kill()
        socat.WaitForExit()
        IO.Directory.Delete(folder, True)
    End Sub

End Class
