<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Store
    ' Makes a store of items, each "Folder|Name: value|...", points OUTLOOK_STORE at it and opens it
    ' as Main does; returns the store's folder, which also serves as the save folder.
    Function Make(ByVal ParamArray items As String()) As String
        Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(root)
        For i As Integer = 0 To items.Length - 1
            Dim parts As String() = items(i).Split("|"c)
            Directory.CreateDirectory(Path.Combine(root, parts(0)))
            File.WriteAllLines(Path.Combine(root, parts(0), i & ".txt"), parts.Skip(1))
        Next
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", root)
        StartupModule.olNS = CType(CreateObject("Outlook.Application"), Microsoft.Office.Interop.Outlook.Application).GetNamespace("MAPI")
        Return root
    End Function

    ' A date that the items' fields can hold, days from now.
    Function Day(ByVal days As Double) As String
        Return Now.AddDays(days).ToString("yyyy-MM-dd HH:mm")
    End Function
End Module
