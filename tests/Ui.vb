Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs Main as the program does: a form in a message loop on its own UI thread. SetupManager and
''' LanguageManager are process-wide and load the languages once, so the tests share the first
''' form, which saw them load; other forms are opened on the same thread and forgotten when closed.
''' </summary>
Module Ui
    Private _form As Main

    ''' <summary>lbl_info's text once the languages had loaded on the first form.</summary>
    Public StartInfo As String

    Public ReadOnly Property Form As Main
        Get
            If _form Is Nothing Then
                ' Controls touched off their UI thread throw, as under a debugger.
                Control.CheckForIllegalCrossThreadCalls = True
                Dim uiThread As New Thread(Sub() Call New My.MyApplication().Run({}))
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.IsBackground = True
                uiThread.Start()
                While _form Is Nothing OrElse Not _form.Visible
                    Thread.Sleep(100)
                    _form = Application.OpenForms.OfType(Of Main).FirstOrDefault()
                End While
                Dim designerInfo = Run(Function() New Main().lbl_info.Text)
                WaitUntil(Function() _form.lbl_info.Text <> designerInfo)
                StartInfo = Run(Function() _form.lbl_info.Text)
            End If
            Return _form
        End Get
    End Property

    ''' <summary>
    ''' Runs f on the UI thread in that thread's own context, as a click would; the user there is the
    ''' one that the program's start set. Fails when a dialog holds that thread.
    ''' </summary>
    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim pending As IAsyncResult
        Using ExecutionContext.SuppressFlow()
            pending = Form.BeginInvoke(f)
        End Using
        If Not pending.AsyncWaitHandle.WaitOne(20000) Then Throw New TimeoutException("The UI thread does not answer.")
        Return Form.EndInvoke(pending)
    End Function

    Public Sub Run(a As Action)
        Run(Function()
                a()
                Return True
            End Function)
    End Sub

    ''' <summary>Waits until condition, checked on the UI thread, holds.</summary>
    Public Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim deadline = Now.AddSeconds(seconds)
        While Not Run(condition)
            If Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>Shows step st as Next does.</summary>
    Public Sub GoToStep(st As Integer)
        Run(Sub()
                SetupManager.Instance.installStep = st
                SetupManager.Instance.Select_InstallStep()
            End Sub)
    End Sub

    ''' <summary>A new empty folder as SetupManager.defaultPath.</summary>
    Public Function NewInstallFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        SetupManager.Instance.defaultPath = folder
        Return folder
    End Function

    ''' <summary>Opens another Main form on the UI thread.</summary>
    Public Function OpenOther() As Main
        Return Run(Function()
                       Dim other As New Main
                       other.Show()
                       Return other
                   End Function)
    End Function

    ''' <summary>Drops a closed form's handlers, which Main never removes.</summary>
    Public Sub Forget(closed As Main)
        For Each name In {"NextStepEvent", "langChangedEvent", "langLoadedEvent"}
            Dim field = GetType(SetupManager).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim handlers As [Delegate] = field.GetValue(SetupManager.Instance)
            For Each handler In handlers.GetInvocationList()
                If handler.Target Is closed Then handlers = [Delegate].Remove(handlers, handler)
            Next
            field.SetValue(SetupManager.Instance, handlers)
        Next
    End Sub
End Module
