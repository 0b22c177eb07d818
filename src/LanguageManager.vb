' Loads per-language string tables from XML files, taken either from a directory or from
' EmbeddedAssembly, and serves formatted strings from the selected table. initialize fills
' _symbols and starts the shared BackgroundWorker. Its DoWork checks the path and file names, then
' calls startLoading, which parses each file into a tag-to-text dictionary kept in _languageSets
' under its code. Every state travels as a States value through ReportProgress into _currentState
' and on to the callbacks. Those callbacks are invoked without null checks, so
' addCallBackFunctions has to be called before initialize.
Imports System.IO, System.Xml, System.Text
Imports System.ComponentModel

Public Class LanguageManager
#Region " Declarations "
    ''' <summary>
    ''' Negative values are errors, and NoErrors, StsLoadingInProgress and StsLoadingFinished count
    ''' implicitly as 0, 1, 2. The sign decides which callback sees a state.
    ''' </summary>
    Public Enum States
        NoErrors = 0
        StsLoadingInProgress
        StsLoadingFinished
        ErrAlreadyInitialized = -1
        ErrInvalidInputPath = -2
        ErrInvalidInputLanguagesNames = -3
        ErrInvalidLanguageAsigned = -4
        ErrXMLCorrupted = -5
        ErrXMLDuplicateEntryFound = -6
        ErrUnknownError = -100
    End Enum

    Public Enum FormatString
        NoAlteration = 0
        FirstUpperCased 'returns a text with only it's first letter uppercased
        AllUpperCased 'returns the affected text with all characters uppercased
        AllLowerCased 'returns the affected text with all characters lowercased
        EachUpperCased 'returns the affected text with all words uppercased
    End Enum

    ''' <summary>
    ''' One shared worker does all loading. RunWorkerAsync throws InvalidOperationException while it
    ''' is still busy, so calling initialize again during a load fails in the caller.
    ''' </summary>
    Private Shared WithEvents bgW_LoadLanguages As New BackgroundWorker() With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}

    Private Shared _initialized As Boolean = False
    Private Shared _currentState As States = States.NoErrors


    ''' <summary>
    ''' True once the code is a key in _languageSets. DoWork adds keys with a Nothing table before
    ''' loading, so a code counts as loaded before its dictionary exists.
    ''' </summary>
    Private Shared ReadOnly Property isLoaded(ByVal language As String) As Boolean
        Get
            Return _languageSets.ContainsKey(language)
        End Get
    End Property
    Private Shared _selectedLanguage As String = "EN"
    Public Shared Property SelectedLanguage() As String
        Get
            Return _selectedLanguage
        End Get
        Set
            ' A loaded code is stored and announced only when a change callback is registered and
            ' the value is a different string reference, since IsNot compares references and not
            ' text. An unloaded code falls back to 'EN' silently.
            If isLoaded(Value) Then
                If _cbfLangChanged IsNot Nothing And _selectedLanguage IsNot Value Then
                    _selectedLanguage = Value
                    _cbfLangChanged.Invoke(Value)
                End If
            Else
                _selectedLanguage = "EN"
            End If
        End Set
    End Property

    Private _stream As IO.Stream = Nothing


    Private Shared _xmlPrefix As String = String.Empty
    Private Shared _directoryPath As String = String.Empty
    Private Shared _languageSets As New Hashtable()
    ''' <summary>
    ''' Applied to every getString result: literal tabs and newlines are removed, and '/t' and '/n'
    ''' become a tab and a newline.
    ''' </summary>
    Private Shared _symbols As New Dictionary(Of String, String)
    ''' <summary>
    ''' Sequences after which EachUpperCased capitalizes the next character.
    ''' </summary>
    Private Shared _marks As String() = {"? ", "! ", ". ", " /t ", "+ ", ": ", " ("}

    ''' <summary>
    ''' _cbfLoadingXml receives non-negative progress states, _cbfInitComplete the final state, and
    ''' _cbfLangChanged the new code. Their Int32 results are ignored.
    ''' </summary>
    Private Shared _cbfInitComplete As Func(Of States, Int32) = Nothing
    Private Shared _cbfLoadingXml As Func(Of States, Int32) = Nothing
    Private Shared _cbfLangChanged As Func(Of String, Int32) = Nothing
#End Region


    ''' <summary>
    ''' Each call adds the same four _symbols keys, so a second call throws ArgumentException from
    ''' Dictionary.Add before the worker starts.
    ''' </summary>
    Public Shared Sub initialize(ByVal pathLanguages As String, ByVal toLoadLanguages As String(), ByVal xmlFilePrefix As String)
        Dim argument As New Hashtable
        argument.Add("pathLanguages", pathLanguages)
        argument.Add("toLoadLanguages", toLoadLanguages)
        argument.Add("xmlPrefix", xmlFilePrefix)
        _symbols.Add(vbTab, "")
        _symbols.Add(vbNewLine, "")
        _symbols.Add("/t", vbTab)
        _symbols.Add("/n", vbNewLine)

        bgW_LoadLanguages.RunWorkerAsync(argument)
    End Sub

    ''' <summary>
    ''' A Nothing path skips the directory checks in DoWork and leaves _directoryPath empty, so
    ''' every file is read through EmbeddedAssembly.GetLang.
    ''' </summary>
    Public Shared Sub initialize(ByVal toLoadLanguages As String(), ByVal xmlFilePrefix As String)
        Dim argument As New Hashtable
        argument.Add("pathLanguages", Nothing)
        argument.Add("toLoadLanguages", toLoadLanguages)
        argument.Add("xmlPrefix", xmlFilePrefix)
        _symbols.Add(vbTab, "")
        _symbols.Add(vbNewLine, "")
        _symbols.Add("/t", vbTab)
        _symbols.Add("/n", vbNewLine)

        bgW_LoadLanguages.RunWorkerAsync(argument)
    End Sub

    Public Shared Sub addCallBackFunctions(ByVal cbfInitComplete As Func(Of States, Int32),
                                           ByVal cbfLoadingXml As Func(Of States, Int32),
                                           ByVal cbfLangChanged As Func(Of String, Int32))
        _cbfInitComplete = cbfInitComplete
        _cbfLangChanged = cbfLangChanged
        _cbfLoadingXml = cbfLoadingXml
    End Sub

#Region " Private Functions "
    ''' <summary>
    ''' Runs on the worker thread and reads elements flat. An element name is remembered, its text
    ''' is kept, and a matching end tag stores the pair. For example,
    ''' &lt;lang&gt;&lt;hi&gt;Hello&lt;/hi&gt;&lt;/lang&gt; stores hi=Hello. The closing lang tag
    ''' adds nothing because the name was cleared after hi.
    ''' </summary>
    Private Shared Sub startLoading(ByVal toLoadLanguages As String())
        Try
            For Each code In toLoadLanguages
                Dim reader As XmlTextReader
                ' _directoryPath is set only by DoWork when a path was given.
                If _directoryPath IsNot String.Empty Then
                    reader = New XmlTextReader(_directoryPath & "/" & _xmlPrefix & code & ".xml")
                Else
                    reader = New XmlTextReader(EmbeddedAssembly.GetLang(_xmlPrefix & code & ".xml"))
                End If
                Dim name As String = String.Empty
                Dim value As String = String.Empty
                Dim dictionary As New Dictionary(Of String, String)
                Try
                    While reader.Read
                        Select Case reader.NodeType
                            Case XmlNodeType.Element
                                name = reader.Name
                            Case XmlNodeType.Text
                                value = reader.Value
                            Case XmlNodeType.EndElement
                                If reader.Name = name Then
                                    ' A repeated tag makes Dictionary.Add throw ArgumentException,
                                    ' which is reported as ErrXMLDuplicateEntryFound.
                                    dictionary.Add(name, value)
                                    bgW_LoadLanguages.ReportProgress(States.StsLoadingInProgress)
                                    name = String.Empty
                                    value = String.Empty
                                End If
                        End Select
                    End While
                Catch argEx As ArgumentException
                    bgW_LoadLanguages.ReportProgress(States.ErrXMLDuplicateEntryFound)
                    Console.WriteLine(argEx.Message)
                    Console.WriteLine("States.ErrXMLDuplicateEntryFound on " & name)
                    LanguageManager._languageSets.Clear()
                    Exit Sub
                Catch xmlEx As XmlException
                    Console.WriteLine(xmlEx.Message)
                    Console.WriteLine("States.ErrXMLCorrupted on file " & _xmlPrefix & code & ", tag " & name & " -- ")
                    bgW_LoadLanguages.ReportProgress(States.ErrXMLCorrupted)
                    LanguageManager._languageSets.Clear()
                    Exit Sub
                Finally
                    reader.Close()
                End Try
                ' Replaces the Nothing placeholder from DoWork, or adds the key when loading from
                ' embedded resources.
                LanguageManager._languageSets.Item(code) = dictionary
            Next
            bgW_LoadLanguages.ReportProgress(States.StsLoadingFinished)

        Catch ex As Exception
            bgW_LoadLanguages.ReportProgress(States.ErrUnknownError)
        End Try
    End Sub
#End Region

#Region " Public Functions For The User To Get Specific Language Sets "
    ''' <summary>
    ''' A missing language, a missing tag, or a table that is still Nothing all throw inside the
    ''' Try. In that case the tag itself is formatted and returned.
    ''' </summary>
    Public Shared Function getString(ByVal tag As String, Optional ByVal strFormat As FormatString = FormatString.NoAlteration) As String
        Dim value As String = String.Empty

        Try
            value = _languageSets.Item(_selectedLanguage)(tag).ToString
        Catch ex As Exception
            value = tag
        End Try

        Select Case strFormat
            Case FormatString.AllLowerCased
                value = LCase(value)
            Case FormatString.AllUpperCased
                value = UCase(value)
            ' Everything is lowercased, the first character is raised, and for each mark the
            ' character after its first occurrence is raised. For example, 'hello. world. again'
            ' becomes 'Hello. World. again'. A mark at the very end exits the loop and skips later
            ' marks.
            Case FormatString.EachUpperCased
                value = UppercaseFirstLetter(value)
                For Each m As String In _marks
                    If value.Contains(m) Then
                        Dim position = value.IndexOf(m) + m.Length
                        If position >= value.Length Then
                            Exit For
                        End If
                        Mid(value, position + 1, 1) = UCase(value.Chars(position))
                    End If
                Next
            Case FormatString.FirstUpperCased
                value = UppercaseFirstLetter(value)
        End Select

        'process extra characters checking for /+
        For Each symbol In _symbols
            If value.Contains(symbol.Key) Then
                value = value.Replace(symbol.Key, symbol.Value)
            End If
        Next

        Return value
    End Function

    ''' <summary>
    ''' Joins the results with single spaces and leaves a trailing space. A vbNewLine tag missing
    ''' from the table comes back empty, because the symbol pass removes newlines.
    ''' </summary>
    Public Shared Function getStrings(ByVal tags As String()) As String
        Dim str As New StringBuilder

        For Each tag In tags
            str.Append(getString(tag))
            If tag <> vbNewLine Then
                str.Append(" ")
            End If
        Next

        Return str.ToString
    End Function

    ''' <summary>
    ''' Lowercases the whole string before raising the first character, so 'hELLO wORLD' becomes
    ''' 'Hello world'. Null or empty input is returned unchanged.
    ''' </summary>
    Private Shared Function UppercaseFirstLetter(ByVal val As String) As String
        ' Test for nothing or empty.
        If String.IsNullOrEmpty(val) Then
            Return val
        End If

        ' Convert to character array.
        Dim array() As Char = LCase(val).ToCharArray

        ' Uppercase first character.
        array(0) = Char.ToUpper(array(0))

        ' Return new string.
        Return New String(array)
    End Function
#End Region

    ''' <summary>
    ''' Runs on the worker thread. Checks happen only when a path is given: the directory and every
    ''' '&lt;path&gt;/&lt;prefix&gt;&lt;code&gt;.xml' must exist. Placeholders for codes found
    ''' before a missing file stay in _languageSets.
    ''' </summary>
    Private Shared Sub bgW_LoadLanguages_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgW_LoadLanguages.DoWork
        Dim pathLanguages As String = e.Argument("pathLanguages")
        ' RunWorkerCompleted resets only non-negative states, so a negative state left by an
        ' earlier run makes every later run report ErrUnknownError.
        If _currentState = States.NoErrors Then
            If Not _initialized Then
                If Not pathLanguages Is Nothing Then
                    Try
                        If (New DirectoryInfo(e.Argument("pathLanguages"))).Exists Then
                            _directoryPath = e.Argument("pathLanguages")
                            For Each language In e.Argument("toLoadLanguages")
                                If Not (New IO.FileInfo(e.Argument("pathLanguages") & "/" & e.Argument("xmlPrefix") & language & ".xml")).Exists Then
                                    bgW_LoadLanguages.ReportProgress(States.ErrInvalidInputLanguagesNames)
                                    Exit Sub
                                Else
                                    _languageSets.Add(language, Nothing)
                                End If
                            Next
                        Else
                            bgW_LoadLanguages.ReportProgress(States.ErrInvalidInputPath)
                            Exit Sub
                        End If
                    Catch ex As Exception
                        bgW_LoadLanguages.ReportProgress(States.ErrUnknownError)
                        Exit Sub
                    End Try
                End If
            Else
                bgW_LoadLanguages.ReportProgress(States.ErrAlreadyInitialized)
                Exit Sub
            End If
            If _currentState = States.NoErrors Then
                _xmlPrefix = e.Argument("xmlPrefix")
                startLoading(e.Argument("toLoadLanguages"))
                ' Set even when startLoading stopped on an error, so no later run loads again.
                _initialized = True
            End If
        Else
            bgW_LoadLanguages.ReportProgress(States.ErrUnknownError)
        End If
    End Sub

    ''' <summary>
    ''' Stores each reported value as the current state. Only non-negative states reach
    ''' _cbfLoadingXml, so errors surface only through _cbfInitComplete.
    ''' </summary>
    Private Shared Sub bgW_LoadLanguages_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgW_LoadLanguages.ProgressChanged
        _currentState = CType(e.ProgressPercentage, States)
        If _currentState >= 0 Then
            _cbfLoadingXml.Invoke(_currentState)
        End If
    End Sub

    ''' <summary>
    ''' Turns any non-negative final state, such as StsLoadingFinished (2), into NoErrors before the
    ''' callback. A negative error code is passed through unchanged.
    ''' </summary>
    Private Shared Sub bgW_LoadLanguages_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgW_LoadLanguages.RunWorkerCompleted
        If _currentState >= 0 Then _currentState = States.NoErrors
        _cbfInitComplete.Invoke(_currentState)
    End Sub
End Class
