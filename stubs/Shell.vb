' Stand-in for Visual Basic's Shell under Mono, compiled into each of the three programs so that
' their Shell calls stay as written. Mono's own Shell looks a bare name up only in the current
' folder and on PATH, matches letter case, adds no ".exe" and takes no backslashes; this one finds
' the program as Windows would and hands its absolute path to the run-time's Shell.
Friend Module ShellStandIn

    ''' <summary>
    ''' Finds the program of PathName (quoted, or up to the first space) in this program's own
    ''' folder, then in the current folder, letter case ignored, ".exe" added where the name has no
    ''' extension and backslashes taken as folder separators. A program that is not found is handed
    ''' on as it is, so the run-time raises its own error.
    ''' </summary>
    Friend Function Shell(ByVal PathName As String, ByVal Style As AppWinStyle, Optional ByVal Wait As Boolean = False) As Integer
        Dim Program As String = PathName
        Dim Arguments As String = ""
        If PathName.StartsWith("""") Then
            Program = Mid(PathName, 2, InStr(2, PathName, """") - 2)
            Arguments = Mid(PathName, InStr(2, PathName, """") + 1)
        ElseIf InStr(PathName, " ") > 0 Then
            Program = Mid(PathName, 1, InStr(PathName, " ") - 1)
            Arguments = Mid(PathName, InStr(PathName, " "))
        End If
        If IO.Path.GetExtension(Program) = "" Then Program &= ".exe"

        For Each Folder As String In New String() {AppDomain.CurrentDomain.BaseDirectory, Environment.CurrentDirectory}
            Dim Found As String = Folder
            For Each Part As String In Program.Split("\"c, "/"c)
                Found = FindEntry(Found, Part)
                If Found Is Nothing Then Exit For
            Next
            If Found IsNot Nothing AndAlso IO.File.Exists(Found) Then
                Return Interaction.Shell("""" & Found & """" & Arguments, Style, Wait)
            End If
        Next
        Return Interaction.Shell(PathName, Style, Wait)
    End Function

    ''' <summary>
    ''' The entry of Folder whose name is Name, letter case ignored, or Nothing.
    ''' </summary>
    Private Function FindEntry(ByVal Folder As String, ByVal Name As String) As String
        If IO.Directory.Exists(Folder) Then
            For Each Entry As String In IO.Directory.GetFileSystemEntries(Folder)
                If String.Equals(IO.Path.GetFileName(Entry), Name, StringComparison.OrdinalIgnoreCase) Then Return Entry
            Next
        End If
        Return Nothing
    End Function
End Module
