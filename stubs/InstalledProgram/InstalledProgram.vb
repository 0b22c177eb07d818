' Stand-in for the programs that the installer installs (VG_Updater.exe, VirtualGames.exe,
' Virtual_Monitor.exe and the socket component VG_Socket.dll): when run, it appends its own file
' name to runs.txt beside itself and exits.
Module InstalledProgram

    Sub Main()
        Dim self = Reflection.Assembly.GetEntryAssembly().Location
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetDirectoryName(self), "runs.txt"), IO.Path.GetFileName(self) & Environment.NewLine)
    End Sub
End Module
