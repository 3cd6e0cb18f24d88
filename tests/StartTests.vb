Public Class StartTests
    <Fact>
    Public Sub StartStaysUnregisteredAndWritesTheSettings()
        Dim frm = StartForm()
        Assert.EndsWith(" - [NICHT REGISTRIERTE VERSION]", frm.Text)
        Assert.False(frm.grpOptions.Enabled)
        Assert.True(File.Exists(Path.Combine(HOMEPath, "Licence.INI")))
        Assert.True(File.Exists(Path.Combine(HOMEPath, "btExtractOLDataFiles.ini")))
        frm.Close()
    End Sub
End Class
