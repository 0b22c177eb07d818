' Creates desktop shortcuts through the Windows Script Host shell: Create_Shortcut picks the
' shortcut name, executable name and folder under Program Files\VIRTUAL for an application type,
' and SaveShortCut builds and saves the link through one shared shell and shortcut object.
Imports IWshRuntimeLibrary

Public Class ShortcutManager
    Private Shared MyShortcut As IWshShortcut
    Private Shared WshShell As New WshShell
    Public Shared Sub Create_Shortcut(Application As SetupManager.ApplicationType)
        ' Application types without a case here create nothing.
        Select Case Application
            Case SetupManager.ApplicationType.VirtualGames
                SaveShortCut(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\VirtualGames.lnk", "VirtualGames", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\VIRTUAL\VirtualGames")
            Case SetupManager.ApplicationType.Virtual_Monitor
                SaveShortCut(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Virtual_Monitor.lnk", "Virtual_Monitor", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\VIRTUAL\Virtual_Monitor")
        End Select

    End Sub
    Private Shared Sub SaveShortCut(shortcutFilePath As String, Application_Name As String, FullPath_Application As String, Optional Dir As String = "")
        Try
            MyShortcut = WshShell.CreateShortcut(shortcutFilePath)
            ' For VirtualGames this gives ProgramFiles\VIRTUAL\VirtualGames\VirtualGames.exe.
            MyShortcut.TargetPath = FullPath_Application & "\" & Application_Name & ".exe"
            MyShortcut.Save()
        Catch ex As Exception
            ' Errors are shown to the user, not passed to the caller.
            MsgBox("Shortcut error " + vbNewLine + ex.Message)
        End Try
    End Sub


End Class
