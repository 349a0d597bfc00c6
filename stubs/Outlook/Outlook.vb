' Stands in for Outlook, which these machines lack: the few parts of its object model that ol2bp
' calls, over a store of plain text items. The folder that the environment variable OUTLOOK_STORE
' names holds a subfolder for each default folder (Contacts, Calendar, Inbox); each file in it is
' one item of 'Name: value' lines, whose MessageClass line (IPM.Contact, IPM.Appointment, IPM.Note)
' gives its kind.

Public Enum OlDefaultFolders
    olFolderInbox = 6
    olFolderCalendar = 9
    olFolderContacts = 10
End Enum

Public Enum OlObjectClass
    olAppointment = 26
    olContact = 40
    olMail = 43
End Enum

<ProgId("Outlook.Application")>
Public Class Application
    Public Function GetNamespace(ByVal Type As String) As [NameSpace]
        Return New [NameSpace]()
    End Function
End Class

Public Class [NameSpace]
    Public Sub Logon()
    End Sub

    ' olFolderContacts reads the subfolder Contacts, and so on; a missing one fails as in Outlook.
    Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
        Dim name As String = FolderType.ToString().Substring("olFolder".Length)
        Dim folderPath As String = Path.Combine(Environment.GetEnvironmentVariable("OUTLOOK_STORE") & "", name)
        If Not Directory.Exists(folderPath) Then Throw New COMException("The folder " & name & " could not be found.")
        Return New MAPIFolder(folderPath)
    End Function
End Class

Public Class MAPIFolder
    Private ReadOnly folderPath As String

    Friend Sub New(ByVal folderPath As String)
        Me.folderPath = folderPath
    End Sub

    Public ReadOnly Property Items As Items
        Get
            Return New Items(From file In Directory.GetFiles(folderPath) Order By file Select StoreItem.Load(file))
        End Get
    End Property
End Class

Public Class Items
    Implements IEnumerable
    Private list As List(Of StoreItem)

    Public Property IncludeRecurrences As Boolean

    Friend Sub New(ByVal items As IEnumerable(Of StoreItem))
        list = items.ToList()
    End Sub

    ' Property is a field name in brackets, such as "[Start]"; the sort is stable.
    Public Sub Sort(ByVal [Property] As String, Optional ByVal Descending As Boolean = False)
        Dim field As String = [Property].Trim("["c, "]"c)
        Dim byField = Comparer(Of StoreItem).Create(Function(a, b) Compare(a(field), b(field)))
        list = If(Descending, list.OrderByDescending(Function(i) i, byField), list.OrderBy(Function(i) i, byField)).ToList()
    End Sub

    ' Filter is conditions such as "[Start] >= '12/16/2026 10:00'" joined by AND; the order stays.
    Public Function Restrict(ByVal Filter As String) As Items
        Dim result As List(Of StoreItem) = list
        For Each condition As String In Regex.Split(Filter, " AND ", RegexOptions.IgnoreCase)
            Dim m As Match = Regex.Match(condition, "^\s*\[(\w+)\]\s*(>=|<=)\s*'(.*)'\s*$")
            If Not m.Success Then Throw New COMException("Cannot parse condition: " & condition)
            Dim sign As Integer = If(m.Groups(2).Value = ">=", 1, -1)
            result = result.Where(Function(i) sign * Compare(i(m.Groups(1).Value), m.Groups(3).Value) >= 0).ToList()
        Next
        Return New Items(result) With {.IncludeRecurrences = IncludeRecurrences}
    End Function

    ' Dates compare as dates, anything else as text.
    Private Shared Function Compare(ByVal a As String, ByVal b As String) As Integer
        Dim x, y As Date
        If Date.TryParse(a, x) AndAlso Date.TryParse(b, y) Then Return Date.Compare(x, y)
        Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return list.GetEnumerator()
    End Function
End Class

Public MustInherit Class StoreItem
    Private ReadOnly fields As New List(Of KeyValuePair(Of String, String))

    Public ReadOnly Property [Class] As OlObjectClass

    Friend Shared Function Load(ByVal file As String) As StoreItem
        Dim item As StoreItem
        Dim lines As String() = System.IO.File.ReadAllLines(file)
        Select Case lines.FirstOrDefault(Function(l) l.StartsWith("MessageClass:"))?.Substring(13).Trim()
            Case "IPM.Contact" : item = New ContactItem() : item._Class = OlObjectClass.olContact
            Case "IPM.Appointment" : item = New AppointmentItem() : item._Class = OlObjectClass.olAppointment
            Case "IPM.Note" : item = New MailItem() : item._Class = OlObjectClass.olMail
            Case Else : Throw New COMException("Unknown MessageClass in " & file)
        End Select
        For Each line As String In lines
            Dim colon As Integer = line.IndexOf(":"c)
            If colon > 0 Then item.fields.Add(New KeyValuePair(Of String, String)(line.Substring(0, colon).Trim(), line.Substring(colon + 1).Trim()))
        Next
        Return item
    End Function

    ' The value of a field, or "" where the item has none.
    Default Friend ReadOnly Property Field(ByVal name As String) As String
        Get
            Return fields.FirstOrDefault(Function(f) f.Key.Equals(name, StringComparison.OrdinalIgnoreCase)).Value & ""
        End Get
    End Property

    ' Writes the item's fields as text, one 'Name: value' line each (olTXT is the only type).
    Public Sub SaveAs(ByVal Path As String, Optional ByVal Type As Object = Nothing)
        System.IO.File.WriteAllText(Path, String.Concat(fields.Select(Function(f) f.Key & ": " & f.Value & vbCrLf)))
    End Sub
End Class

Public Class ContactItem
    Inherits StoreItem
End Class

Public Class AppointmentItem
    Inherits StoreItem
End Class

Public Class MailItem
    Inherits StoreItem
End Class
