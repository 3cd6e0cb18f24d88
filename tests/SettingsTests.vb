''' <summary>
''' Checks the settings, debug-log and About-box behaviour through module state shared with the
''' program: the ini file read and written by PutKeyInSYSDirect and SucheKeyInSYSDirect, the debug
''' flags and file name, and the licence file in HOMEPath. Reads return their value in
''' SuchKeyValue(1) rather than as a result. The log tests change shared globals, so the Finally
''' block restores them for later tests.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub KeysAreReplacedKeptAndMissingOnesReadEmpty()
        Dim ini = Path.Combine(NewTempDir(), "s.ini")
        Dim self As New cls_SelfmadeClass
        self.PutKeyInSYSDirect("General", "Language", "English", ini)
        self.PutKeyInSYSDirect("General", "OpenFolder", "/tmp/", ini)
        self.PutKeyInSYSDirect("Profile", "UserName", "anna", ini)
        ' Writing an existing key again replaces its value, and the padded value reads back
        ' trimmed.
        self.PutKeyInSYSDirect("General", "Language", " German (Deutsch) ", ini)
        self.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, ini)
        Assert.Equal("German (Deutsch)", SuchKeyValue(1))
        self.SucheKeyInSYSDirect("General", "OpenFolder", SuchKeyValue, ini)
        Assert.Equal("/tmp/", SuchKeyValue(1))
        self.SucheKeyInSYSDirect("Profile", "UserName", SuchKeyValue, ini)
        Assert.Equal("anna", SuchKeyValue(1))
        ' A key missing from an existing section reads back as an empty string.
        self.SucheKeyInSYSDirect("Profile", "Password", SuchKeyValue, ini)
        Assert.Equal("", SuchKeyValue(1))
        ' A file that does not exist also reads back empty instead of failing.
        self.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, ini & ".missing")
        Assert.Equal("", SuchKeyValue(1))
    End Sub

    <Fact>
    Public Sub ExportFolderOpensAtTheSavedFolderAndIsSaved()
        Dim frm = StartForm()
        Dim saved = NewTempDir()
        Dim self As New cls_SelfmadeClass
        ' The folder is stored before the click so the browse step starts there; CloseDialogs
        ' dismisses the dialog this opens, and Assert.Single shows exactly one came up.
        self.PutKeyInSYSDirect("General", "OpenFolder", saved, IniFileName)
        Dim dialogs = CloseDialogs()
        frm.btnAddDataFiles.PerformClick()
        Assert.Single(dialogs)
        ' The chosen folder comes back with a trailing separator, and it is stored as OpenFolder
        ' in that same form.
        Assert.Equal(saved & Path.DirectorySeparatorChar, frm.txtDataFiles.Text)
        self.SucheKeyInSYSDirect("General", "OpenFolder", SuchKeyValue, IniFileName)
        Assert.Equal(saved & Path.DirectorySeparatorChar, SuchKeyValue(1))

        ' a saved folder that is gone falls back to the temp folder
        Directory.Delete(saved)
        CloseDialogs()
        frm.btnAddDataFiles.PerformClick()
        ' TrimEnd followed by one separator normalises GetTempPath whether or not it ends in a
        ' separator, so /tmp and /tmp/ both become /tmp/.
        Assert.Equal(Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, frm.txtDataFiles.Text)

        Dim drop As New DataObject(DataFormats.FileDrop, New String() {"/data/a.txt", "/data/b.txt"})
        ' OnDragDrop is protected, so Raise calls it through reflection; of the two dropped files,
        ' only the first is put into the box.
        Raise(frm.txtDataFiles, "OnDragDrop", New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("/data/a.txt", frm.txtDataFiles.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DebugLogIsWrittenOnlyWhenItsFileIsThereAtStart()
        ' The log file sits in the temp folder under the name in DebugOutputFile, and creating it
        ' empty before the start is what turns logging on.
        Dim log = Path.Combine(Path.GetTempPath(), DebugOutputFile)
        File.WriteAllText(log, "")
        Try
            StartForm().Close()
            StoreDebugInfoFile("later call", "detail")
            Dim lines = File.ReadAllLines(log)
            Assert.StartsWith("======================== Start Debug Output - ", lines(0))
            Assert.Equal("Debug Logging is switched on.", lines(1))
            Assert.StartsWith("======================== End Debug Output - ", lines(2))
            ' Skip(4) passes the three start lines and one more unchecked line; the caller text
            ' and its numbered detail line follow.
            Assert.Equal({"later call", "Info line 1: detail"}, lines.Skip(4).Take(2))
        Finally
            File.Delete(log)
        End Try
        ' With the file gone, a new start leaves logging off, so later calls create no file.
        StartForm().Close()
        StoreDebugInfoFile("not written")
        Assert.False(File.Exists(log))
    End Sub

    <Fact>
    Public Sub LogFailuresAreShownOnceAndLogNoFurther()
        Dim log = Path.Combine(NewTempDir(), "debug.log")
        File.WriteAllText(log, "")
        Dim shown As New List(Of Form)
        ' closeEach is declared before it is assigned so that the lambda can re-arm CloseDialogs
        ' with itself and close each dialog in a chain.
        Dim closeEach As Action(Of Form) = Nothing
        closeEach = Sub(dlg)
                        If Not shown.Contains(dlg) Then shown.Add(dlg)
                        ' from the second box on, the log works again, so that a repeating report ends
                        If shown.Count > 1 Then
                            DebugOutputFile = log
                            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "null")
                        End If
                        CloseDialogs(closeEach)
                    End Sub
        Try
            ' a socket that does not answer is switched off
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Any, 0)
            probe.Start()
            portno = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
            probe.Stop()
            DebugOutputOn = False
            DebugTcpSocketOn = True
            StoreDebugInfoFile("socket")
            Assert.False(DebugTcpSocketOn)

            ' a debug file that cannot be written is reported once
            DebugOutputOn = True
            ' log is a file, so a path beneath it cannot be created and writing fails.
            DebugOutputFile = Path.Combine(log, "missing", "debug.log")
            CloseDialogs(closeEach)
            StoreDebugInfoFile("file")
            Assert.Single(shown)

            ' an event log that cannot be written is reported once, in the debug file
            shown.Clear()
            DebugOutputOn = True
            DebugOutputFile = log
            ' The local event log store is placed under the log file's path, which cannot be a
            ' folder, so writing the event fails and the failure goes into the debug file.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & Path.Combine(log, "events"))
            CloseDialogs(closeEach)
            Print2DebugEvent("event", True)
            Assert.Single(shown)
            Assert.Contains("Info line 1: Message: ", File.ReadAllText(log))
        Finally
            ' Restores the shared module state so that later tests start from the defaults.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", Nothing)
            DebugOutputFile = "btExOLDataFiles_Debug.log"
            DebugOutputOn = False
            DebugTcpSocketOn = False
        End Try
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

        ' The start writes Licence.INI into HOMEPath; deleting it makes the next About show the
        ' fallback text.
        File.Delete(Path.Combine(HOMEPath, "Licence.INI"))
        frm.btnAbout.PerformClick()
        Assert.Equal("Licence file not found.", box.txtLicence.Text)
        frm.Close()
    End Sub
End Class
