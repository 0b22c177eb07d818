' Stand-in for the Windows Script Host COM interop (IWshRuntimeLibrary), which needs COM:
' CreateShortcut gives a shortcut whose Save writes a link file holding its TargetPath.
Namespace IWshRuntimeLibrary

    Public Interface IWshShortcut
        Property TargetPath As String
        Sub Save()
    End Interface

    Public Class WshShell
        Public Function CreateShortcut(PathLink As String) As IWshShortcut
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Friend Class WshShortcut
        Implements IWshShortcut

        Private ReadOnly _path As String

        Public Sub New(path As String)
            _path = path
        End Sub

        Public Property TargetPath As String Implements IWshShortcut.TargetPath

        Public Sub Save() Implements IWshShortcut.Save
            System.IO.File.WriteAllText(_path, TargetPath)
        End Sub
    End Class
End Namespace
