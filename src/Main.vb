' Runs an installer wizard on a tab control whose pages are chosen by step numbers that
' SetupManager passes through its NextStep event. StepOptions prepares each step: it disables
' Next, shows the step's text, and then enables Next itself, waits for a user choice, or starts a
' BackgroundWorker. A worker signals failure by leaving a language key in e.Result, and its
' completion handler enables Next only when Result is Nothing. The shared msg field carries the
' success text to those handlers. Next advances SetupManager's step counter, and closing the form
' at the RunUpdater step launches the updater.
Imports System.ComponentModel
Imports System.Threading
Imports System.Security.Principal
Imports System.Text


Public Class Main

    ''' <summary>
    ''' Stays False until SetupManager raises langLoaded; until then the language radio buttons'
    ''' CheckedChanged events are ignored, so setting their initial state does not change the
    ''' selected language.
    ''' </summary>
    Private LangIsLoaded As Boolean = False
    ''' <summary>
    ''' Reset by StepOptions to the "next_tab" text and shown by completion handlers on success;
    ''' workers overwrite it from their threads with an error text when a check fails.
    ''' </summary>
    Private msg As String = String.Empty
    ''' <summary>
    ''' Values serve as both TC tab indexes and SetupManager.installStep values, so tab order must
    ''' match; selectApp (3) precedes powerUpdate (4), and RunUpdater has no page because reaching
    ''' it closes the form.
    ''' </summary>
    Enum Install
        selectlang = 0
        skincheck = 1
        checkframework = 2
        selectApp = 3
        powerUpdate = 4
        copyFiles = 5
        finish = 6
        RunUpdater = 7
    End Enum

    Private WithEvents Wk_framework As New BackgroundWorker
    Private WithEvents Wk_BroadcastFirewall As New BackgroundWorker
    Private WithEvents Wk_Registration As New BackgroundWorker
    Private WithEvents Wk_CopyFiles As New BackgroundWorker
    Private WithEvents Wk_Devices As New BackgroundWorker
    Private WithEvents Wk_Policies As New BackgroundWorker
    Private WithEvents Bw_internet As New BackgroundWorker
    Private WithEvents Wk_skinCheck As New BackgroundWorker

    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failure while wiring these handlers is swallowed, so Init still runs but the
            ' wizard would then receive no step events.
            AddHandler SetupManager.Instance.NextStep, AddressOf NextStep
            AddHandler SetupManager.Instance.langChanged, AddressOf langChanged
            AddHandler SetupManager.Instance.langLoaded, AddressOf langLoaded
            SetupManager.Instance.TestMode = False
        Catch ex As Exception
        End Try
        Init()
    End Sub

    Private Sub Init()
        ' The negative Y offset pushes the tab strip above the visible area, so pages change only
        ' through NextStep.
        TC.Location = New Point(3, -24)
        TC.SelectedIndex = 0
        With lbl_info
            ' Reparenting to the form lets the transparent labels draw over the form rather than
            ' inside a tab page.
            .Parent = Me
            .Location = New Point(173, 22)
            .BackColor = Color.Transparent
            .BringToFront()
        End With
        With lbl_status
            .Parent = Me
            .Text = String.Empty
            .BackColor = Color.Transparent
            .ForeColor = Color.Green
            .BringToFront()
        End With
    End Sub

    Private Sub langChanged()

        lbl_info.Text = LanguageManager.getString("Install_info", LanguageManager.FormatString.NoAlteration)
        Btn_exit.Text = LanguageManager.getString("btn_close", LanguageManager.FormatString.NoAlteration)
        Btn_next.Text = LanguageManager.getString("btn_next", LanguageManager.FormatString.NoAlteration)
        btn_skincheck.Text = LanguageManager.getString("btn_check", LanguageManager.FormatString.NoAlteration)

    End Sub
    Private Sub langLoaded()
        LangIsLoaded = True
    End Sub

    Private Sub NextStep(ByVal st As Integer)
        TC.SelectedIndex = st
        StepOptions(st)
    End Sub

    Private Sub StepOptions(ByVal st As Integer)
        ' Next is disabled for every step; each case either re-enables it at once or leaves that
        ' to a worker's completion handler or to a user action such as the skin check or the VG/VM
        ' choice.
        Btn_next.Enabled = False
        lbl_status.Text = String.Empty
        lbl_status.ForeColor = Color.Green
        msg = LanguageManager.getString("next_tab", LanguageManager.FormatString.NoAlteration)

        Select Case st
            Case Install.selectlang
                lbl_info.Text = LanguageManager.getString("Install_info", LanguageManager.FormatString.NoAlteration)
                Btn_next.Enabled = True
            Case Install.skincheck
                lbl_info.Text = LanguageManager.getString("msg_skin", LanguageManager.FormatString.NoAlteration)
            Case Install.checkframework
                lbl_info.Text = LanguageManager.getString("msg_netframework", LanguageManager.FormatString.NoAlteration)
                Wk_framework.RunWorkerAsync()
            Case Install.powerUpdate
                lbl_info.Text = LanguageManager.getString("msg_firewall", LanguageManager.FormatString.NoAlteration)
                Wk_BroadcastFirewall.RunWorkerAsync()
            Case Install.selectApp
                lbl_info.Text = LanguageManager.getString("msg_register", LanguageManager.FormatString.NoAlteration)
                ' Nothing here re-enables Exit, so from this step on the user cannot leave through
                ' that button.
                Btn_exit.Enabled = False
            Case Install.copyFiles
                lbl_info.Text = LanguageManager.getString("msg_install", LanguageManager.FormatString.NoAlteration)
                Wk_CopyFiles.RunWorkerAsync()
            Case Install.finish
                lbl_info.Text = LanguageManager.getString("msg_completed", LanguageManager.FormatString.NoAlteration)
                Btn_next.Enabled = True
            Case Install.RunUpdater
                ' Closing raises Main_Closing, which starts the updater when installStep equals
                ' RunUpdater.
                Me.Close()
        End Select

    End Sub

    Private Sub Lang_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles lang_en.CheckedChanged, lang_it.CheckedChanged, lang_ro.CheckedChanged, lang_es.CheckedChanged
        ' Unchecking also raises this event, so only the button that became checked applies its
        ' Tag; Checked and Tag are late-bound on the Object sender.
        If LangIsLoaded AndAlso sender.Checked Then
            LanguageManager.SelectedLanguage = sender.tag
        End If
    End Sub
    Private Sub Btn_next_Click(sender As System.Object, e As System.EventArgs) Handles Btn_next.Click
        ' The same counter is compared with RunUpdater in Main_Closing, so it must be incremented
        ' before the step is selected.
        SetupManager.Instance.installStep += 1
        SetupManager.Instance.Select_InstallStep()
    End Sub


    Private Sub Btn_exit_Click(sender As System.Object, e As System.EventArgs) Handles Btn_exit.Click
        Me.Close()
    End Sub

    Private Sub btn_skincheck_Click(sender As System.Object, e As System.EventArgs) Handles btn_skincheck.Click
        ' The IsBusy guard prevents a second click from calling RunWorkerAsync on a worker that is
        ' still running, which BackgroundWorker rejects with an exception.
        If Not Wk_skinCheck.IsBusy Then Wk_skinCheck.RunWorkerAsync()
    End Sub

#Region "Skin check"
    Private Sub Wk_skinCheck_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles Wk_skinCheck.DoWork
        Dim url = LCase(Invoke(Function() txtUrl.Text)).Replace("\", "/").Replace("http://", "").Replace("www.", "")
        Dim part() As String = url.Split("."c)

        ' Only a host with exactly one dot is checked; leaving Result as Nothing means success.
        If part.Count = 2 Then
            If Not SetupManager.Instance.CheckSkinUrl(LCase(url)) Then e.Result = "skin_error" : Exit Sub
        Else
            e.Result = "skin_error"
        End If
    End Sub

    Private Sub Wk_skinCheck_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Wk_skinCheck.RunWorkerCompleted
        ' On failure the Result key is looked up as a language string and shown in red, and Next
        ' stays disabled so the user can correct the address and check again.
        If e.Result Is Nothing Then
            Btn_next.Enabled = True
            lbl_status.Text = msg
        Else

            With lbl_status
                .Text = LanguageManager.getString(e.Result.ToString, LanguageManager.FormatString.NoAlteration)
                .ForeColor = Color.Firebrick
            End With
        End If
    End Sub
#End Region

#Region "Prerequisites"
    Private Sub Wk_framework_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles Wk_framework.DoWork
        ' Each check sets its icon to index 0 on pass or 1 on fail, and all three run even after
        ' an earlier failure, so msg ends with the last failing check's text: missing v4.0 plus no
        ' admin rights leaves err_admin.
        Thread.Sleep(1500)
        Dim FrameworkList As List(Of String) = SetupManager.Instance.GetFrameworkInstalled
        If FrameworkList.Contains("v3.5") Then
            Invoke(Sub() lbl_net35.ImageIndex = 0)
        Else
            Invoke(Sub() lbl_net35.ImageIndex = 1)
            msg = LanguageManager.getString("err_net35", LanguageManager.FormatString.NoAlteration)
            e.Result = "Error"
        End If
        If FrameworkList.Contains("v4.0") Then
            Invoke(Sub() lbl_net45.ImageIndex = 0)
        Else
            Invoke(Sub() lbl_net45.ImageIndex = 1)
            msg = LanguageManager.getString("err_net40", LanguageManager.FormatString.NoAlteration)
            e.Result = "Error"
        End If
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            Invoke(Sub() lbl_administrator.ImageIndex = 0)
        Else
            Invoke(Sub() lbl_administrator.ImageIndex = 1)
            msg = LanguageManager.getString("err_admin", LanguageManager.FormatString.NoAlteration)
            e.Result = "Error"
        End If
    End Sub
    Private Sub Wk_framework_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Wk_framework.RunWorkerCompleted
        ' If any check failed, Next stays disabled and the result is visible only through the
        ' icons.
        If e.Result Is Nothing Then
            lbl_status.Text = msg
            Btn_next.Enabled = True
        End If
    End Sub
#End Region

#Region "Firewall for broadcast"

    Private Sub Wk_BroadcastFirewall_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles Wk_BroadcastFirewall.DoWork
        ' The icon shows whether SetupManager reported the firewall change as done; failure sets a
        ' Result and keeps Next disabled.
        Thread.Sleep(4000)
        If SetupManager.Instance.Set_firewall_For_Broadcast Then
            Invoke(Sub() lbl_wfirewall.ImageIndex = 0)
        Else
            Invoke(Sub() lbl_wfirewall.ImageIndex = 1)
            msg = LanguageManager.getString("err_generic", LanguageManager.FormatString.NoAlteration)
            e.Result = "Error"
        End If
    End Sub
    Private Sub Wk_BroadcastFirewall_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Wk_BroadcastFirewall.RunWorkerCompleted
        If e.Result Is Nothing Then
            lbl_status.Text = msg
            Btn_next.Enabled = True
        End If
    End Sub

#End Region

#Region "Internet"
    Private Sub Bw_internet_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles Bw_internet.DoWork
        ' Pings up to 20 times, 20 seconds apart (about 400 seconds at most); an exception also
        ' counts as an attempt, and Continue re-enters the inner loop with the same count. Running
        ' out of attempts leaves Result as Nothing.
        Dim count = 0
        While True
            Try
                While Not count = 20
                    If My.Computer.Network.Ping("www.google.com") Then
                        e.Result = True
                        Exit While
                    Else
                        count += 1
                        Thread.Sleep(20000)
                    End If
                End While

                Exit While
            Catch ex As Exception
                count += 1
                Thread.Sleep(20000)
                Continue While
            End Try
        End While

    End Sub

    Private Sub Bw_internet_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw_internet.RunWorkerCompleted
        Try
            ' A Nothing Result converts to False here, so exhausted retries show the error and end
            ' the application; the 2-second sleep runs on the UI thread and blocks the form.
            If e.Result Then
                Thread.Sleep(2000)
                Wk_Registration.RunWorkerAsync()
            Else
                MsgBox(" NETWORK ERROR ")
                Application.Exit()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Copy files"

    Private Sub Wk_CopyFiles_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles Wk_CopyFiles.DoWork

        ' The steps run in order and stop at the first failure, storing a language key that the
        ' completion handler displays; the shortcut is created only when all four succeed.
        Thread.Sleep(4000) 'sleep for check

        If Not SetupManager.Instance.CompileSocket Then e.Result = "compile_sck" : Exit Sub
        If Not SetupManager.Instance.RegSck Then e.Result = "reg_sck" : Exit Sub

        If Not SetupManager.Instance.CompileUpdate Then e.Result = "compile_updater" : Exit Sub
        If Not SetupManager.Instance.CompileApplication Then e.Result = "err_generic" : Exit Sub

        ShortcutManager.Create_Shortcut(SetupManager.Instance.Application)

    End Sub

    Private Sub Wk_CopyFiles_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Wk_CopyFiles.RunWorkerCompleted

        ' Success marks the copy icon as passed and enables Next; failure reports the key both in
        ' the red status label and in a message box, and Next stays disabled.
        If e.Result Is Nothing Then
            lbl_status.Text = msg
            lbl_copyfiles.ImageIndex = 0
            Btn_next.Enabled = True
        Else
            With lbl_status
                .Text = LanguageManager.getString(e.Result.ToString, LanguageManager.FormatString.NoAlteration)
                .ForeColor = Color.Firebrick
            End With

            MsgBox(LanguageManager.getString(e.Result.ToString, LanguageManager.FormatString.NoAlteration))
            lbl_copyfiles.ImageIndex = 1

        End If
    End Sub

#End Region

    Private Sub Main_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closing at any earlier step, such as through Exit, does not start the updater; the
        ' executable is resolved under SetupManager's defaultPath.
        If SetupManager.Instance.installStep = Install.RunUpdater Then
            Shell(SetupManager.Instance.defaultPath & "\VG_Updater.exe", AppWinStyle.MinimizedFocus)
        End If

    End Sub
    Private Sub VG_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles VG.CheckedChanged, VM.CheckedChanged

        ' Only the newly checked button acts; its control name picks the application type for
        ' SetupManager, and the choice enables Next.
        If sender.Checked Then

            Select Case sender.name
                Case "VG"
                    SetupManager.Instance.Application = SetupManager.ApplicationType.VirtualGames
                    Me.Btn_next.Enabled = True
                Case "VM"
                    SetupManager.Instance.Application = SetupManager.ApplicationType.Virtual_Monitor
                    Me.Btn_next.Enabled = True
            End Select

        End If
    End Sub

End Class
