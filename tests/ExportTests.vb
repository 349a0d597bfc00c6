''' <summary>
''' Each test builds a text store with Store.Make, sets one export's file name to a path inside that
''' store, and runs that export alone. It then checks the header line and expects each kept item as
''' the separator, an "Item n:" line and its stored fields.
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with "##" as the separator
    ''' line above each item.
    ''' </summary>
    Public Sub New()
        StartupModule.separator = "##"
    End Sub

    <Fact>
    Public Sub ContactsAreInFullNameOrderAndOtherKindsAreSkipped()
        ' The files are read as Zoe, note, Bob, so Bob coming first shows the sort is by FullName
        ' and not by file order.
        Dim root As String = Store.Make("Contacts|MessageClass: IPM.Contact|FullName: Zoe Adams",
                                        "Contacts|MessageClass: IPM.Note|Subject: stray",
                                        "Contacts|MessageClass: IPM.Contact|FullName: Bob Brown")
        StartupModule.ContactsFileName = Path.Combine(root, "contacts.txt")
        StartupModule.GetContacts()
        Dim lines As String() = File.ReadAllLines(StartupModule.ContactsFileName)
        Assert.StartsWith("Contacts as of: ", lines(0))
        Assert.Equal({"##", "Item 1:", "MessageClass: IPM.Contact", "FullName: Bob Brown",
                      "##", "Item 2:", "MessageClass: IPM.Contact", "FullName: Zoe Adams"}, lines.Skip(1))
    End Sub

    <Fact>
    Public Sub AppointmentsAreTheWeeksAheadInStartOrder()
        ' Kept as whole lines because the fields are written back as stored, so the expected text
        ' can reuse them.
        Dim soon As String = "Start: " & Day(1), later As String = "Start: " & Day(3)
        ' With WeeksToAdd at 2 the window runs 14 days ahead: Day(-1) falls before it and Day(15)
        ' past it, leaving soon and then later.
        Dim root As String = Store.Make("Calendar|MessageClass: IPM.Appointment|Subject: later|" & later,
                                        "Calendar|MessageClass: IPM.Appointment|Subject: past|Start: " & Day(-1),
                                        "Calendar|MessageClass: IPM.Appointment|Subject: too far|Start: " & Day(15),
                                        "Calendar|MessageClass: IPM.Appointment|Subject: soon|" & soon)
        StartupModule.AppointmentsFileName = Path.Combine(root, "appointments.txt")
        StartupModule.WeeksToAdd = 2
        StartupModule.GetAppointments()
        Dim lines As String() = File.ReadAllLines(StartupModule.AppointmentsFileName)
        Assert.StartsWith("Appointments from ", lines(0))
        ' LastDate is read after the export, which is expected to have set it to the window's end.
        Assert.EndsWith(" to " & StartupModule.LastDate, lines(0))
        Assert.Equal({"##", "Item 1:", "MessageClass: IPM.Appointment", "Subject: soon", soon,
                      "##", "Item 2:", "MessageClass: IPM.Appointment", "Subject: later", later}, lines.Skip(1))
    End Sub

    <Fact>
    Public Sub MailIsTheWeeksBackNewestFirstAndOtherKindsAreSkipped()
        Dim newest As String = "Received: " & Day(-1), older As String = "Received: " & Day(-3)
        ' With WeeksToSubtract at 1, Day(-8) is outside the seven days back, and the appointment
        ' is dropped for its kind although its date is inside.
        Dim root As String = Store.Make("Inbox|MessageClass: IPM.Note|Subject: older|" & older,
                                        "Inbox|MessageClass: IPM.Note|Subject: too old|Received: " & Day(-8),
                                        "Inbox|MessageClass: IPM.Appointment|Subject: invite|Received: " & Day(-2),
                                        "Inbox|MessageClass: IPM.Note|Subject: newest|" & newest)
        StartupModule.MailNotesFileName = Path.Combine(root, "mail.txt")
        StartupModule.WeeksToSubtract = 1
        StartupModule.GetMailNotes()
        Dim lines As String() = File.ReadAllLines(StartupModule.MailNotesFileName)
        Assert.StartsWith("Mail from " & StartupModule.FirstDate & " to ", lines(0))
        Assert.Equal({"##", "Item 1:", "MessageClass: IPM.Note", "Subject: newest", newest,
                      "##", "Item 2:", "MessageClass: IPM.Note", "Subject: older", older}, lines.Skip(1))
    End Sub

End Class
