''' <summary>
''' Checks LanguageManager's text lookups against the loaded English texts: unknown tags come back
''' as given, each FormatString case option, the /n and /t escapes, and getStrings joining several
''' tags.
''' </summary>
Public Class LanguageManagerTests

    <Fact>
    Public Sub GetString_FormatsAndReplacesSymbols()
        ' Reading Ui.Form starts the wizard and waits until the languages have loaded, so the
        ' lookups below see English.
        Dim form = Ui.Form
        Assert.Equal("no_such_tag", LanguageManager.getString("no_such_tag"))
        Assert.Equal("Click next to continue", LanguageManager.getString("next_tab", LanguageManager.FormatString.FirstUpperCased))
        Assert.Equal("CLICK NEXT TO CONTINUE", LanguageManager.getString("next_tab", LanguageManager.FormatString.AllUpperCased))
        Assert.Equal("click next to continue", LanguageManager.getString("next_tab", LanguageManager.FormatString.AllLowerCased))
        Assert.Equal("Wow. Wow (Wow", LanguageManager.getString("wow. wow (wow", LanguageManager.FormatString.EachUpperCased))
        Assert.Equal("a" & vbNewLine & "b" & vbTab & "c", LanguageManager.getString("a/nb/tc"))
        ' The expected text puts a space after each tag's text and adds nothing for the vbNewLine
        ' element.
        Assert.Equal("Exit Next ", LanguageManager.getStrings({"btn_close", "btn_next", vbNewLine}))
    End Sub
End Class
