' Exports Outlook contacts, upcoming calendar appointments and recent inbox mail into three text
' files in a folder the user picks. Main runs the selection dialogs first, because they set the
' module-level save folder, week counts and separator that the three export routines read later.
' It then opens one MAPI session, shared through olNS. Each export routine overwrites its file
' with a header line, then saves each matching item as text to a reused temp file and appends that
' text after the separator and an item number. An error in one export shows a message, and Main
' still runs the remaining exports.
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Outlook
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.VisualBasic

Module StartupModule
    Public olApp As Outlook.Application
    Public olNS As Outlook.NameSpace
    ''' <summary>
    ''' Default separator only; ProcessUserSelections replaces it with the saved or typed value
    ''' before any export writes it.
    ''' </summary>
    Public separator As String = "_@_"
    ''' <summary>
    ''' These start as bare names, and ProcessUserSelections prefixes each with the save folder, so
    ''' that routine must run only once per run.
    ''' </summary>
    Public ContactsFileName As String = "contacts.txt"
    Public AppointmentsFileName As String = "appointments.txt"
    Public MailNotesFileName As String = "mail.txt"
    ''' <summary>
    ''' Passed to SaveAs as the save format for every item.
    ''' </summary>
    Public Const olTXT As Integer = 0
    Public Const olAscending As Integer = 1
    Public LastDate As Date
    Public FirstDate As Date
    Public WeeksToAdd As Integer
    Public WeeksToSubtract As Integer
    Public SaveFolder As String

    Sub Main()
        ProcessUserSelections()

        ' Outlook is only started after both dialogs are accepted, so cancelling never touches
        ' Outlook.
        olApp = CreateObject("Outlook.Application")
        olNS = olApp.GetNamespace("MAPI")
        olNS.Logon()

        ' Process the 3 types of items
        GetContacts()
        GetAppointments()
        GetMailNotes()
        MsgBox("Finished with OL2BP")
    End Sub

    Sub ProcessUserSelections()
        ' User chooses folder to save to
        ' Default is last one used
        UserSelectionsForm.FolderBrowserDialog1.SelectedPath = ol2bpSettings.Default.SaveFolder
        ' End stops the whole program at once when the dialog is cancelled.
        If UserSelectionsForm.FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then End
        SaveFolder = UserSelectionsForm.FolderBrowserDialog1.SelectedPath
        ' This only reaches disk through Save below, so cancelling the second dialog discards the
        ' new folder choice.
        ol2bpSettings.Default.SaveFolder = SaveFolder
        ' Filenames are prefixed with the save folder
        ContactsFileName = SaveFolder & "\" & ContactsFileName
        AppointmentsFileName = SaveFolder & "\" & AppointmentsFileName
        MailNotesFileName = SaveFolder & "\" & MailNotesFileName

        ' User chooses the appointment period and mail period
        UserSelectionsForm.WeeksToAdd.Value = ol2bpSettings.Default.WeeksToAdd
        UserSelectionsForm.WeeksToSubtract.Value = ol2bpSettings.Default.WeeksToSubtract
        UserSelectionsForm.SeparatorString.Text = ol2bpSettings.Default.separator
        If UserSelectionsForm.ShowDialog() <> DialogResult.OK Then End
        WeeksToAdd = UserSelectionsForm.WeeksToAdd.Value
        WeeksToSubtract = UserSelectionsForm.WeeksToSubtract.Value
        separator = UserSelectionsForm.SeparatorString.Text
        ol2bpSettings.Default.WeeksToAdd = WeeksToAdd
        ol2bpSettings.Default.WeeksToSubtract = WeeksToSubtract
        ol2bpSettings.Default.separator = separator
        ol2bpSettings.Default.Save()

    End Sub

    Sub GetContacts()
        On Error GoTo ErrorHandler
        Dim olItem As Object
        Dim ContactStr As String
        Dim ct As Integer
        Dim tFile As String
        Dim olContacts As MAPIFolder
        Dim olItems As Items
        Dim tempString As String

        ' Appending is off here, so each run truncates the previous run's file before the items
        ' are added.
        ContactStr = "Contacts as of: " & Now() & vbCrLf
        My.Computer.FileSystem.WriteAllText(ContactsFileName, ContactStr, False)

        ' One temp file is reused for every item, and each SaveAs overwrites it before it is read
        ' back.
        tFile = My.Computer.FileSystem.GetTempFileName
        olContacts = olNS.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
        olItems = olContacts.Items
        ' False means ascending, so contacts are written in FullName order.
        olItems.Sort("[FullName]", False)
        ct = 0  ' Initialize count of contacts
        For Each olItem In olItems
            ' Items of any other class in the folder are skipped and do not advance the count.
            If olItem.Class = OlObjectClass.olContact Then
                ct = ct + 1
                olItem.SaveAs(tFile, olTXT)
                tempString = separator & vbCrLf & "Item " & ct & ":" & vbCrLf _
                    & My.Computer.FileSystem.ReadAllText(tFile)
                My.Computer.FileSystem.WriteAllText(ContactsFileName, tempString, True)

            End If
        Next olItem

        My.Computer.FileSystem.DeleteFile(tFile)
        Exit Sub
ErrorHandler:
        ' tFile is still empty if the error happened before the temp file was created, so nothing
        ' is deleted then.
        If tFile <> "" Then My.Computer.FileSystem.DeleteFile(tFile)
        MsgBox("Could not access Contacts")
        Exit Sub
    End Sub
    Sub GetAppointments()
        On Error GoTo ErrorHandler
        Dim olItem As Object
        Dim AppointmentsStr As String
        Dim ct As Integer
        Dim tFile As String
        Dim olCalendar As MAPIFolder
        Dim olItems As Items
        Dim strRestriction As String

        ' A run at noon with WeeksToAdd = 2 gives a LastDate exactly 14 days later at noon.
        LastDate = DateAdd("ww", WeeksToAdd, Now())

        AppointmentsStr = "Appointments from " & Now() & " to " & LastDate & vbCrLf
        My.Computer.FileSystem.WriteAllText(AppointmentsFileName, AppointmentsStr, False)

        tFile = My.Computer.FileSystem.GetTempFileName
        olCalendar = olNS.GetDefaultFolder(OlDefaultFolders.olFolderCalendar)
        olItems = olCalendar.Items
        ' Sorting by Start before setting IncludeRecurrences lets Restrict return each occurrence
        ' of a recurring appointment inside the window.
        olItems.Sort("[Start]")
        olItems.IncludeRecurrences = True
        ' Set Outlook filter for start and end dates
        strRestriction = "[Start] >= '" & Format(Now, "g") & "'"
        strRestriction = strRestriction & " AND [Start] <= '" & _
            Format(LastDate, "g") & "'"
        olItems = olItems.Restrict(strRestriction)
        ct = 0
        For Each olItem In olItems
            ' Guards against empty entries in the restricted collection. Unlike contacts, any item
            ' type in the calendar is written.
            If TypeName(olItem) <> "Nothing" Then
                ct = ct + 1
                olItem.SaveAs(tFile, olTXT)
                AppointmentsStr = separator & vbCrLf & "Item " & ct & ":" & vbCrLf _
                    & My.Computer.FileSystem.ReadAllText(tFile)
                My.Computer.FileSystem.WriteAllText(AppointmentsFileName, AppointmentsStr, True)
            End If
        Next olItem

        My.Computer.FileSystem.DeleteFile(tFile)
        Exit Sub
ErrorHandler:
        If tFile <> "" Then My.Computer.FileSystem.DeleteFile(tFile)
        MsgBox("Could not access Calendar")
        Exit Sub
    End Sub
    Sub GetMailNotes()
        On Error GoTo ErrorHandler
        Dim olItem As Object
        Dim MailNotesStr As String
        Dim ct As Integer
        Dim tFile As String
        Dim olInbox As MAPIFolder
        Dim olItems As Items
        Dim strRestriction As String

        ' Negating the week count moves back in time, so 3 weeks gives a start 21 days before now.
        FirstDate = DateAdd("ww", -WeeksToSubtract, Now())

        MailNotesStr = "Mail from " & FirstDate & " to " & Now() & vbCrLf
        My.Computer.FileSystem.WriteAllText(MailNotesFileName, MailNotesStr, False)

        tFile = My.Computer.FileSystem.GetTempFileName
        olInbox = olNS.GetDefaultFolder(OlDefaultFolders.olFolderInbox)
        olItems = olInbox.Items
        ' True sorts descending, so the newest mail is written first.
        olItems.Sort("[Received]", True)
        ' Set Outlook filter for start and end dates
        strRestriction = "[Received] >= '" & Format(FirstDate, "g") & "'"
        strRestriction = strRestriction & " AND [Received] <= '" & _
            Format(Now(), "g") & "'"
        olItems = olItems.Restrict(strRestriction)
        ct = 0
        For Each olItem In olItems
            ' Only mail items are written. Anything else in the inbox has a different type name,
            ' so it is skipped without a number.
            If TypeName(olItem) = "MailItem" Then
                ct = ct + 1
                olItem.SaveAs(tFile, olTXT)
                MailNotesStr = separator & vbCrLf & "Item " & ct & ":" & vbCrLf _
                    & My.Computer.FileSystem.ReadAllText(tFile)
                My.Computer.FileSystem.WriteAllText(MailNotesFileName, MailNotesStr, True)
            End If
        Next olItem

        My.Computer.FileSystem.DeleteFile(tFile)
        Exit Sub
ErrorHandler:
        ' The message names the inbox, but any failure in this routine lands here, including a
        ' failed file write.
        If tFile <> "" Then My.Computer.FileSystem.DeleteFile(tFile)
        MsgBox("could not access the Inbox folder")
        Exit Sub
    End Sub

End Module
