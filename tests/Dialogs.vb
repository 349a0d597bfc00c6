' Answers the modal dialogs that the code under test opens on this thread, as a user pressing Enter
' would: each is first handed to answer, then its AcceptButton is clicked. Message box texts are kept.
Friend Class Dialogs
    Implements IDisposable
    Private ReadOnly timer As New Timer With {.Interval = 100}
    Private ReadOnly answered As New List(Of Form)
    Public ReadOnly Shown As New List(Of String)

    Public Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not answered.Contains(x)).ToList()
                    answered.Add(f)
                    Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    Shown.Add(If(text Is Nothing, f.Text, text.GetValue(f)))
                    If answer IsNot Nothing Then answer(f)
                    f.AcceptButton.PerformClick()
                Next
            End Sub
        timer.Start()
    End Sub

    ' Runs the program in a process of its own, for the tests that end it with End, on a display of
    ' its own, where no window of this process is found; ends both afterwards.
    Public Shared Sub RunProgram(ByVal drive As Action(Of Process))
        Dim ownDisplay As String = Environment.GetEnvironmentVariable("DISPLAY")
        Dim xvfb As Process = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -screen 0 1024x768x24") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Environment.SetEnvironmentVariable("DISPLAY", ":" & xvfb.StandardOutput.ReadLine())
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ol2bp.exe")
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        Try
            drive(program)
        Finally
            If Not program.HasExited Then program.Kill()
            xvfb.Kill()
            Environment.SetEnvironmentVariable("DISPLAY", ownDisplay)
        End Try
    End Sub

    ' xdotool's commands that click the window found.
    Public Const Click As String = "mousemove --window %1 5 5 click 1"

    ' Finds the program's window of that name (a control's is its text), once it shows, and acts on
    ' it with xdotool's commands, as a user would.
    Public Shared Sub Act(ByVal window As String, ByVal commands As String)
        Using xdotool As Process = Process.Start("xdotool", "search --sync --onlyvisible --name ""^" & window & "$"" sleep 1 " & commands)
            If Not xdotool.WaitForExit(20000) Then xdotool.Kill()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
