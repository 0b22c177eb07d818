' Stand-in for Microsoft.VisualBasic's Shell, which on Mono starts no program whose path holds
' backslashes, even with MONO_IOMAP=all: it turns them into "/" and hands on to the real Shell.
' Being in the global namespace, it is found before the imported Microsoft.VisualBasic.
Imports Microsoft.VisualBasic

Public Module ShellStandIn

    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Return Interaction.Shell(PathName.Replace("\", "/"), Style, Wait, Timeout)
    End Function
End Module
