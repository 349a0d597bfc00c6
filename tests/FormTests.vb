Public Class FormTests

    <Fact>
    Public Sub F1OnReadmeOpensTheHelpFileInTheViewer()
        ' The help file stands in the program's folder, and the viewer touch marks the file it is handed.
        Dim helpFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ol2txtREADME.htm")
        File.SetLastWriteTime(helpFile, New Date(2000, 1, 1))
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "touch")
        Dialogs.RunProgram(Sub(program)
                               Dialogs.Act("OK", Dialogs.Click)
                               ' Five tabs lead from the first field to README.
                               Dialogs.Act("UserSelectionsForm", "windowfocus sleep 0.5 key --delay 100 Tab Tab Tab Tab Tab F1")
                               Assert.True(Threading.SpinWait.SpinUntil(Function() File.GetLastWriteTime(helpFile).Year > 2000, 10000))
                           End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndClosesAgain()
        Dim title As String = Nothing
        Using dialogs As New Dialogs(Sub(f) title = CType(f, AboutBox1).LabelTitle.Text)
            Dim form As New UserSelectionsForm()
            form.Show()
            form.AboutBox.PerformClick()
            form.Close()
            Assert.Equal({"About ol2bp"}, dialogs.Shown)
        End Using
        Assert.Equal("ol2bp", title)
    End Sub

End Class
