Public Class SettingsTests
    <Fact>
    Public Sub KeysAreReplacedKeptAndMissingOnesReadEmpty()
        Dim ini = Path.Combine(NewTempDir(), "s.ini")
        Dim self As New cls_SelfmadeClass
        self.PutKeyInSYSDirect("General", "Language", "English", ini)
        self.PutKeyInSYSDirect("General", "OpenFolder", "/tmp/", ini)
        self.PutKeyInSYSDirect("Profile", "UserName", "anna", ini)
        self.PutKeyInSYSDirect("General", "Language", " German (Deutsch) ", ini)
        self.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, ini)
        Assert.Equal("German (Deutsch)", SuchKeyValue(1))
        self.SucheKeyInSYSDirect("General", "OpenFolder", SuchKeyValue, ini)
        Assert.Equal("/tmp/", SuchKeyValue(1))
        self.SucheKeyInSYSDirect("Profile", "UserName", SuchKeyValue, ini)
        Assert.Equal("anna", SuchKeyValue(1))
        self.SucheKeyInSYSDirect("Profile", "Password", SuchKeyValue, ini)
        Assert.Equal("", SuchKeyValue(1))
        self.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, ini & ".missing")
        Assert.Equal("", SuchKeyValue(1))
    End Sub

    <Fact>
    Public Sub ExportFolderOpensAtTheSavedFolderAndIsSaved()
        Dim frm = StartForm()
        Dim saved = NewTempDir()
        Dim self As New cls_SelfmadeClass
        self.PutKeyInSYSDirect("General", "OpenFolder", saved, IniFileName)
        Dim dialogs = CloseDialogs()
        frm.btnAddDataFiles.PerformClick()
        Assert.Single(dialogs)
        Assert.Equal(saved & Path.DirectorySeparatorChar, frm.txtDataFiles.Text)
        self.SucheKeyInSYSDirect("General", "OpenFolder", SuchKeyValue, IniFileName)
        Assert.Equal(saved & Path.DirectorySeparatorChar, SuchKeyValue(1))

        ' a saved folder that is gone falls back to the temp folder
        Directory.Delete(saved)
        CloseDialogs()
        frm.btnAddDataFiles.PerformClick()
        Assert.Equal(Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, frm.txtDataFiles.Text)

        Dim drop As New DataObject(DataFormats.FileDrop, New String() {"/data/a.txt", "/data/b.txt"})
        Raise(frm.txtDataFiles, "OnDragDrop", New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("/data/a.txt", frm.txtDataFiles.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DebugLogIsWrittenOnlyWhenItsFileIsThereAtStart()
        Dim log = Path.Combine(Path.GetTempPath(), DebugOutputFile)
        File.WriteAllText(log, "")
        Try
            StartForm().Close()
            StoreDebugInfoFile("later call", "detail")
            Dim lines = File.ReadAllLines(log)
            Assert.StartsWith("======================== Start Debug Output - ", lines(0))
            Assert.Equal("Debug Logging is switched on.", lines(1))
            Assert.StartsWith("======================== End Debug Output - ", lines(2))
            Assert.Equal({"later call", "Info line 1: detail"}, lines.Skip(4).Take(2))
        Finally
            File.Delete(log)
        End Try
        StartForm().Close()
        StoreDebugInfoFile("not written")
        Assert.False(File.Exists(log))
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheLicenceFileOrThatThereIsNone()
        Dim frm = StartForm()
        frm.btnAbout.PerformClick()
        Dim box = frm.btAboutBox
        Assert.True(box.Visible)
        Assert.Equal("btExtract Outlook Data Files", box.lblTitle.Text)
        Assert.Equal("1.0.0.0", box.lblVersion.Text)
        Assert.Equal(Path.Combine(HOMEPath, "Licence.INI"), box.lblINIFileName.Text)
        Assert.Contains("GenericVolSerialNo=", box.txtLicence.Text)
        box.btnOK.PerformClick()
        Assert.False(box.Visible)

        File.Delete(Path.Combine(HOMEPath, "Licence.INI"))
        frm.btnAbout.PerformClick()
        Assert.Equal("Licence file not found.", box.txtLicence.Text)
        frm.Close()
    End Sub
End Class
