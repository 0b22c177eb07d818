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
    Public Function CeckSkinUrl(ByVal url As String) As Boolean
        Return False
    End Function

    Public Function GetFrameworkInstalled() As List(Of String)
        Return New List(Of String)
    End Function

    Public Function Set_firewall_For_Broadcast() As Boolean
        Return False
    End Function

    Public Function CompileSocket() As Boolean
        Return False
    End Function

    Public Function RegSck() As Boolean
        Return False
    End Function

    Public Function CompileUpdate() As Boolean
        Return False
    End Function

    Public Function CompileApplication() As Boolean
        Return False
    End Function
#End Region
End Class
