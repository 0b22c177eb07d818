''' <summary>
''' Reads the files that are embedded in the installer assembly.
''' </summary>
Public Class EmbeddedAssembly

    Public Shared Function GetLang(ByVal name As String) As IO.Stream
        Return GetType(EmbeddedAssembly).Assembly.GetManifestResourceStream(GetType(EmbeddedAssembly), name)
    End Function
End Class
