''' <summary>
''' These tests run StartupModule.Main or ProcessUserSelections against a store from Store.Make,
''' while Dialogs accepts each modal dialog and records its text. They check the order of those
''' dialogs, the saved settings and the written files. Quitting is tested in a separate process
''' through Dialogs.RunProgram, since it ends the program.
''' </summary>
Public Class StartTests

    ' Main prefixes the file names with the save folder, once a run; each test is a new run.
    Public Sub New()
        ' Bare names matter because a later test expects exactly root & "\contacts.txt" after one
        ' run.
        StartupModule.ContactsFileName = "contacts.txt"
        StartupModule.AppointmentsFileName = "appointments.txt"
        StartupModule.MailNotesFileName = "mail.txt"
    End Sub

    <Fact>
    Public Sub MainAsksForTheFolderAndChoicesThenExportsAndSaysFinished()
        ' One item in each default folder, so all three exports have something to write.
        Dim root As String = Store.Make("Contacts|MessageClass: IPM.Contact|FullName: Bob Brown",
                                        "Calendar|MessageClass: IPM.Appointment|Subject: soon|Start: " & Day(1),
                                        "Inbox|MessageClass: IPM.Note|Subject: newest|Received: " & Day(-1))
        ' The folder dialog is accepted unchanged, and the files are then looked for under root.
        ol2bpSettings.Default.SaveFolder = root
        Using dialogs As New Dialogs()
            StartupModule.Main()
            ' The recorded order is the folder browser, then the selections form, then the closing
            ' message box.
            Assert.Equal({"Browse For Folder", "UserSelectionsForm", "Finished with OL2BP"}, dialogs.Shown)
        End Using
        Assert.Contains("FullName: Bob Brown", File.ReadAllText(Path.Combine(root, "contacts.txt")))
        Assert.Contains("Subject: soon", File.ReadAllText(Path.Combine(root, "appointments.txt")))
        Assert.Contains("Subject: newest", File.ReadAllText(Path.Combine(root, "mail.txt")))
    End Sub

    <Fact>
    Public Sub ChoicesAreSavedBeforeOutlookOpensAndOfferedAgain()
        ' An empty store with no subfolders is enough, since only the saved choices are checked.
        Dim root As String = Store.Make()
        With ol2bpSettings.Default
            .SaveFolder = root : .WeeksToAdd = 5 : .WeeksToSubtract = 3 : .separator = "##"
            .Save()
        End With
        Dim offered As String = Nothing
        ' The answer runs before the accept button is clicked. TryCast gives Nothing for the
        ' folder browser, which is left as it is.
        Using New Dialogs(Sub(f)
                              Dim form As UserSelectionsForm = TryCast(f, UserSelectionsForm)
                              If form Is Nothing Then Return
                              offered = form.WeeksToAdd.Value & " " & form.WeeksToSubtract.Value & " " & form.SeparatorString.Text
                              form.WeeksToAdd.Value = 7
                          End Sub)
            StartupModule.ProcessUserSelections()
        End Using
        ' Reload drops the values held in memory and reads back the saved ones, so 7 appears only
        ' if the form's choice was saved.
        ol2bpSettings.Default.Reload()
        Assert.Equal("5 3 ##", offered)
        Assert.Equal(New Object() {root, 7, 3, "##"}, {ol2bpSettings.Default.SaveFolder, ol2bpSettings.Default.WeeksToAdd,
                                               ol2bpSettings.Default.WeeksToSubtract, ol2bpSettings.Default.separator})
        Assert.Equal(root & "\contacts.txt", StartupModule.ContactsFileName)
    End Sub

    <Fact>
    Public Sub AFailedExportShowsItsMessageAndTheNextOneStillRuns()
        ' Only Calendar exists, so opening Contacts and Inbox throws, yet the appointments between
        ' them are still written.
        Dim root As String = Store.Make("Calendar|MessageClass: IPM.Appointment|Subject: soon|Start: " & Day(1))
        ol2bpSettings.Default.SaveFolder = root
        Using dialogs As New Dialogs()
            StartupModule.Main()
            Assert.Equal({"Browse For Folder", "UserSelectionsForm", "Could not access Contacts",
                          "could not access the Inbox folder", "Finished with OL2BP"}, dialogs.Shown)
        End Using
        Assert.Contains("Subject: soon", File.ReadAllText(Path.Combine(root, "appointments.txt")))
    End Sub

    <Fact>
    Public Sub CancelOnTheFolderDialogOrEscOnTheSelectionsFormQuits()
        ' Cancel and Esc end the process, so each case runs in its own process and is judged by
        ' whether it exits within ten seconds.
        Dialogs.RunProgram(Sub(program)
                               Dialogs.Act("Cancel", Dialogs.Click)
                               Assert.True(program.WaitForExit(10000))
                           End Sub)
        Dialogs.RunProgram(Sub(program)
                               Dialogs.Act("OK", Dialogs.Click)
                               Dialogs.Act("UserSelectionsForm", "windowfocus sleep 0.5 key Escape")
                               Assert.True(program.WaitForExit(10000))
                           End Sub)
    End Sub

End Class
