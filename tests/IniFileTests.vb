Imports System.IO

Public Class IniFileTests

    <Fact>
    Public Sub ReadsKeysOfTheirSectionAndSkipsComments()
        Dim ini As String = Path.GetTempFileName()
        ' The file has "lang" three times: in a leading comment, in the OTHER section, and quoted
        ' under APPCONFIG. Only the last one may match, and its quotes must be stripped.
        File.WriteAllLines(ini, {"; lang = de-DE", "[OTHER]", "lang = fr-FR", "[APPCONFIG]", "# ip = 1.2.3.4", "lang = ""es-ES"""})
        Dim value As String = Nothing
        Assert.True(formMain.IniFileGetKey(ini, "APPCONFIG", "lang", value))
        Assert.Equal("es-ES", value)
        ' "ip" exists only inside a '#' comment, so it must count as absent.
        Assert.False(formMain.IniFileGetKey(ini, "APPCONFIG", "ip", value))
        ' A file that does not exist gives False rather than throwing.
        Assert.False(formMain.IniFileGetKey(ini & ".missing", "APPCONFIG", "lang", value))
        File.Delete(ini)
    End Sub

    <Fact>
    Public Sub WritesANewFileReplacesAKeyAndAddsOneToItsSection()
        Dim ini As String = Path.GetTempFileName()
        ' The temp file is removed so that the setter has to create the file and the section from
        ' nothing.
        File.Delete(ini)
        Assert.True(formMain.IniFileSetKey(ini, "APPCONFIG", "lang", "en-GB"))
        Assert.Equal({"[APPCONFIG]", "lang = en-GB"}, File.ReadAllLines(ini))
        File.WriteAllLines(ini, {"[APPCONFIG]", "; comment", "lang = en-GB", "[OTHER]", "x = 1"})
        Assert.True(formMain.IniFileSetKey(ini, "APPCONFIG", "lang", "es-ES"))
        Assert.True(formMain.IniFileSetKey(ini, "APPCONFIG", "ip", "127.0.0.1"))
        ' The new key goes straight after its section header. The replaced key stays in place
        ' after the comment, and OTHER is untouched.
        Assert.Equal({"[APPCONFIG]", "ip = 127.0.0.1", "; comment", "lang = es-ES", "[OTHER]", "x = 1"}, File.ReadAllLines(ini))
        ' An empty value is refused with False.
        Assert.False(formMain.IniFileSetKey(ini, "APPCONFIG", "lang", ""))
        File.Delete(ini)
    End Sub

End Class
