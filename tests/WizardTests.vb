Imports System.IO
Imports Microsoft.Win32

Public Class WizardTests

    <Fact>
    Public Sub Start_ShowsTheEnglishTextsOnceTheLanguagesLoad()
        Dim form = Ui.Form
        Assert.True(Run(Function() form.Visible))
        ' StartInfo is lbl_info's text once it first changed from the designer text, so this
        ' checks that English is the starting language.
        Assert.StartsWith("Warning: installing this application", StartInfo)
    End Sub

    <Fact>
    Public Sub Language_ButtonsSwitchTheTexts()
        Dim form = Ui.Form
        GoToStep(0)
        Try
            Run(Sub() form.lang_ro.PerformClick())
            ' Only a prefix of lbl_info is compared, 43 characters here and 10 for Italian,
            ' together with the Next button's text.
            Assert.Equal({"Atentie,  prin instalarea acestei aplicatii", "Inainte"}, Run(Function() {form.lbl_info.Text.Substring(0, 43), form.Btn_next.Text}))
            Run(Sub() form.lang_it.PerformClick())
            Assert.Equal({"Attenzione", "Avanti"}, Run(Function() {form.lbl_info.Text.Substring(0, 10), form.Btn_next.Text}))
        Finally
            ' Switching back to English in Finally keeps later tests, which share this form and
            ' the process-wide language, on English texts.
            Run(Sub() form.lang_en.PerformClick())
        End Try
    End Sub

    <Fact>
    Public Sub ApplicationChoice_SetsTheApplicationAndEnablesNext()
        Dim form = Ui.Form
        GoToStep(3)
        ' On step 3 both Next and Exit start disabled; picking an application enables Next.
        Assert.Equal({False, False}, Run(Function() {form.Btn_next.Enabled, form.Btn_exit.Enabled}))
        Run(Sub() form.VM.PerformClick())
        Assert.Equal(SetupManager.ApplicationType.Virtual_Monitor, SetupManager.Instance.Application)
        Assert.True(Run(Function() form.Btn_next.Enabled))
        Run(Sub() form.VG.PerformClick())
        Assert.Equal(SetupManager.ApplicationType.VirtualGames, SetupManager.Instance.Application)
    End Sub

    <Fact>
    Public Sub Exit_OnTheLanguagePageClosesAndStartsNothing()
        Dim folder = NewInstallFolder()
        ' VG_Updater.exe is copied into a new empty folder; when it runs it appends its own name
        ' to runs.txt beside itself.
        SetupManager.Instance.CompileUpdate()
        ' Step 0 is set before the form opens, unlike step 7 in the next test, where closing
        ' starts the updater.
        SetupManager.Instance.installStep = 0
        Dim other = OpenOther()
        Run(Sub() other.Btn_exit.PerformClick())
        ' Main never removes its SetupManager handlers, so the closed form's handlers are dropped
        ' before later steps raise events.
        Forget(other)
        Assert.True(Run(Function() other.IsDisposed))
        ' The pause gives an updater that was started anyway time to write runs.txt before its
        ' absence is checked.
        Threading.Thread.Sleep(2000)
        Assert.False(File.Exists(Path.Combine(folder, "runs.txt")))
    End Sub

    <Fact>
    Public Sub Finish_ClosingAtStep7StartsTheUpdater()
        Dim folder = NewInstallFolder()
        SetupManager.Instance.CompileUpdate()
        Dim other = OpenOther()
        Run(Sub()
                ' Setting the step and closing run in the same UI-thread call, so the form closes
                ' while installStep is 7.
                SetupManager.Instance.installStep = 7
                other.Close()
            End Sub)
        Forget(other)
        ' Resetting to 0 keeps forms closed in later tests at step 0 rather than at step 7.
        SetupManager.Instance.installStep = 0
        WaitUntil(Function() File.Exists(Path.Combine(folder, "runs.txt")))
        ' The trimmed file holding exactly one name means the updater ran once and nothing else
        ' wrote to it.
        Assert.Equal("VG_Updater.exe", File.ReadAllText(Path.Combine(folder, "runs.txt")).Trim())
    End Sub

    <Fact>
    Public Sub Prerequisites_EachGetsItsIconAndNextOnlyWhenAllPass()
        Dim form = Ui.Form
        Const ndp = "SOFTWARE\Microsoft\NET Framework Setup\NDP\"
        Registry.LocalMachine.CreateSubKey(ndp & "v3.5").Close()
        ' With v3.5 and v4.0 under NDP, GetFrameworkInstalled lists both, so both framework checks
        ' can pass.
        Registry.LocalMachine.CreateSubKey(ndp & "v4.0").Close()
        GoToStep(2)
        WaitUntil(Function() form.Btn_next.Enabled)
        ' ImageIndex 0 marks a passed check and 1 a failed one, as the step with v4.0 removed
        ' shows.
        Assert.Equal({0, 0, 0}, Run(Function() {form.lbl_net35.ImageIndex, form.lbl_net45.ImageIndex, form.lbl_administrator.ImageIndex}))

        Registry.LocalMachine.DeleteSubKey(ndp & "v4.0")
        ' Showing step 2 again reruns the checks, now without v4.0, which only lbl_net45 is
        ' expected to reflect.
        GoToStep(2)
        WaitUntil(Function() form.lbl_net45.ImageIndex = 1)
        Assert.False(Run(Function() form.Btn_next.Enabled))
    End Sub

    <Fact>
    Public Sub Firewall_AddsTheRuleForTheChosenApplication()
        Dim form = Ui.Form
        Dim folder = NewInstallFolder()
        ' The enum name Virtual_Monitor becomes both the rule name and the program subfolder in
        ' the netsh arguments.
        SetupManager.Instance.Application = SetupManager.ApplicationType.Virtual_Monitor
        GoToStep(4)
        WaitUntil(Function() form.Btn_next.Enabled)
        Assert.Equal(0, Run(Function() form.lbl_wfirewall.ImageIndex))
        ' The last line of /tmp/netsh-rules.txt must end with the rule's arguments without their
        ' quotes, with folder as the install path.
        Assert.EndsWith("rule name=Virtual_Monitor dir=in action=allow protocol=UDP program=" & folder & "\Virtual_Monitor\Virtual_Monitor.exe enable=yes",
                        File.ReadAllLines("/tmp/netsh-rules.txt").Last())

        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' With an empty PATH, netsh cannot be found, Process.Start throws and RunProgram returns
        ' False; Finally restores PATH even on a timeout.
        Environment.SetEnvironmentVariable("PATH", "")
        Try
            GoToStep(4)
            WaitUntil(Function() form.lbl_wfirewall.ImageIndex = 1)
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    <Fact>
    Public Sub Install_CopiesRegistersAndMakesTheShortcut()
        Dim form = Ui.Form
        Dim folder = NewInstallFolder()
        SetupManager.Instance.Application = SetupManager.ApplicationType.VirtualGames
        Dim desktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' SaveShortCut writes the .lnk into the Desktop folder, which is created here because it
        ' may be missing for this user.
        Directory.CreateDirectory(desktop)
        GoToStep(5)
        WaitUntil(Function() form.Btn_next.Enabled)
        Assert.Equal(0, Run(Function() form.lbl_copyfiles.ImageIndex))
        For Each installed In {"VG_Socket.dll", "VG_Updater.exe", "VirtualGames/VirtualGames.exe"}
            Assert.True(File.Exists(Path.Combine(folder, installed)), installed)
        Next
        ' regsvr32 gets /s and the quoted dll path; the last recorded line must be that path
        ' inside folder.
        Assert.Equal(Path.Combine(folder, "VG_Socket.dll"), File.ReadAllLines("/tmp/regsvr32.txt").Last())
        ' Create_Shortcut ignores defaultPath and always targets ProgramFiles\VIRTUAL, so only the
        ' end of the target is checked.
        Assert.EndsWith("\VIRTUAL\VirtualGames\VirtualGames.exe", File.ReadAllText(Path.Combine(desktop, "VirtualGames.lnk")))
    End Sub

    <Fact>
    Public Sub Install_WithoutTheSocketComponentShowsCompileSck()
        Dim form = Ui.Form
        NewInstallFolder()
        Dim socket = Path.Combine(Path.GetDirectoryName(GetType(SetupManager).Assembly.Location), "VG_Socket.dll")
        ' Without VG_Socket.dll beside the SetupManager assembly, CompileSocket's copy fails;
        ' Finally moves it back.
        File.Move(socket, socket & ".away")
        Try
            GoToStep(5)
            WaitUntil(Function() form.lbl_status.Text = LanguageManager.getString("compile_sck"))
            Assert.Equal(Color.Firebrick, Run(Function() form.lbl_status.ForeColor))
            ' The message box holds the UI thread until it is closed; disposed here, its finalizer
            ' would touch the main form off the UI thread.
            Dim box As Form = Nothing
            WaitUntil(Function()
                          ' Each poll takes any open form other than Main as the message box and
                          ' closes it; polling stops once one was found.
                          box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f IsNot Main)
                          If box IsNot Nothing Then box.Close()
                          Return box IsNot Nothing
                      End Function)
            ' After the box is closed, the install step goes on and marks copying as failed with
            ' icon 1.
            WaitUntil(Function() form.lbl_copyfiles.ImageIndex = 1)
            Run(Sub() box.Dispose())
        Finally
            File.Move(socket & ".away", socket)
        End Try
    End Sub
End Class
