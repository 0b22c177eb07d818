''' <summary>
''' Process-wide state of the wizard: the current step, the chosen application and the work of
''' each step. Creating it loads the languages.
''' </summary>
Public Class SetupManager

    Public Enum ApplicationType
        VirtualGames
        Virtual_Monitor
    End Enum

    Public Shared ReadOnly Property Instance As New SetupManager

    Public Event NextStep(ByVal st As Integer)
    Public Event langChanged()
    Public Event langLoaded()

    Public Property TestMode As Boolean
    Public Property installStep As Integer
    Public Property Application As ApplicationType
    Public Property defaultPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\VIRTUAL"

    Private Sub New()
        LanguageManager.addCallBackFunctions(AddressOf LanguagesLoaded, AddressOf LanguageLoading, AddressOf LanguageChanged)
        LanguageManager.initialize(New String() {"EN", "ES", "IT", "RO"}, "lang_")
    End Sub

    Private Function LanguagesLoaded(ByVal state As LanguageManager.States) As Integer
        If state = LanguageManager.States.NoErrors Then
            RaiseEvent langLoaded()
            RaiseEvent langChanged()
        End If
        Return state
    End Function

    ' Called for each text read; the wizard shows no loading progress.
    Private Function LanguageLoading(ByVal state As LanguageManager.States) As Integer
        Return state
    End Function

    Private Function LanguageChanged(ByVal code As String) As Integer
        RaiseEvent langChanged()
        Return 0
    End Function

    Public Sub Select_InstallStep()
        RaiseEvent NextStep(installStep)
    End Sub

#Region "Steps"
    ''' <summary>
    ''' True when the skin site at url answers the skin info request with text.
    ''' </summary>
    Public Function CheckSkinUrl(ByVal url As String) As Boolean
        Dim data As New Dictionary(Of String, String) From {{"op", CInt(Http.OperationCode.RequestGsinfo).ToString}}
        Return TypeOf New Http().SendAsPost("http://" & url & "/", data) Is String
    End Function

    ''' <summary>
    ''' The installed .NET Framework versions, as the subkey names of the NDP key (v3.5, v4.0, ...).
    ''' </summary>
    Public Function GetFrameworkInstalled() As List(Of String)
        Using ndp = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP")
            If ndp Is Nothing Then Return New List(Of String)
            Return ndp.GetSubKeyNames.ToList
        End Using
    End Function

    Public Function Set_firewall_For_Broadcast() As Boolean
        Return RunProgram("netsh", String.Format("advfirewall firewall add rule name=""{0}"" dir=in action=allow protocol=UDP program=""{1}\{0}\{0}.exe"" enable=yes", Application, defaultPath))
    End Function

    Public Function CompileSocket() As Boolean
        Return CopyFile("VG_Socket.dll", defaultPath)
    End Function

    Public Function RegSck() As Boolean
        Return RunProgram("regsvr32", "/s """ & defaultPath & "\VG_Socket.dll""")
    End Function

    Public Function CompileUpdate() As Boolean
        Return CopyFile("VG_Updater.exe", defaultPath)
    End Function

    Public Function CompileApplication() As Boolean
        Return CopyFile(Application.ToString & ".exe", defaultPath & "\" & Application.ToString)
    End Function

    ''' <summary>
    ''' Copies a file that the installer carries beside its own exe into folder.
    ''' </summary>
    Private Function CopyFile(ByVal name As String, ByVal folder As String) As Boolean
        Try
            IO.Directory.CreateDirectory(folder)
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(SetupManager).Assembly.Location), name), folder & "\" & name, True)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function RunProgram(ByVal program As String, ByVal arguments As String) As Boolean
        Try
            Using p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .CreateNoWindow = True})
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
End Class
