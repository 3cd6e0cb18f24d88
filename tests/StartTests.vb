''' <summary>
''' Starts the main form without a settings file and checks that it runs unregistered with the
''' options disabled, and that it writes the licence and settings files.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartStaysUnregisteredAndWritesTheSettings()
        Dim frm = StartForm()
        Assert.EndsWith(" - [NICHT REGISTRIERTE VERSION]", frm.Text)
        Assert.False(frm.grpOptions.Enabled)
        Dim licence = File.ReadAllText(Path.Combine(HOMEPath, "Licence.INI"))
        Assert.Contains("ApplName=", licence)
        Assert.True(File.Exists(Path.Combine(HOMEPath, "btExtractOLDataFiles.ini")))
        frm.Close()
    End Sub
End Class
