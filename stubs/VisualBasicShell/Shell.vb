' Stand-in for Visual Basic's Interaction.Shell, compiled into the launcher (008).
' Under Mono the real Shell finds no file by a relative name; this one resolves the name against
' the working directory, as Windows does, and hands on to the real Shell.
Friend Module ShellStandIn
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Return Interaction.Shell(IO.Path.Combine(CurDir(), PathName), Style, Wait, Timeout)
    End Function
End Module
