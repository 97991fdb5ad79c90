' Stand-in for smarttimestamp.exe, the outside file-timestamp tool that Repair Files runs as
'   smarttimestamp "<folder>" <pattern> /md-dd:MM:yyyy /cd-dd:MM:yyyy /ad-dd:MM:yyyy
' It gives every file in the folder whose name matches the pattern (* and ?, case ignored)
' that day, at 00:00 local time, as its last-write (/md-), creation (/cd-) and last-access
' (/ad-) time.
Module Program
    Sub Main(args As String())
        Dim pattern As New Regex("^" & Regex.Escape(args(1)).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
        For Each filePath As String In Directory.GetFiles(args(0))
            If Not pattern.IsMatch(Path.GetFileName(filePath)) Then Continue For
            For Each switch As String In args.Skip(2)
                Dim day As Date = Date.ParseExact(switch.Substring(4), "dd:MM:yyyy", CultureInfo.InvariantCulture)
                Select Case switch.Substring(0, 4).ToLowerInvariant()
                    Case "/md-" : File.SetLastWriteTime(filePath, day)
                    Case "/cd-" : File.SetCreationTime(filePath, day)
                    Case "/ad-" : File.SetLastAccessTime(filePath, day)
                End Select
            Next
        Next
    End Sub
End Module
