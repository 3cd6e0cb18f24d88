Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class ExtractTests
    ''' <summary>
    ''' Setting OUTLOOK_PICK_FOLDER to Nothing removes the variable, so the stub's PickFolder
    ''' answers Nothing as if cancelled; the returned list is read as the dialogs shown during the
    ''' run.
    ''' </summary>
    Private Function Extract(frm As frm_ExOLDataFiles, pick As String, export As String) As List(Of Form)
        Environment.SetEnvironmentVariable("OUTLOOK_PICK_FOLDER", pick)
        frm.txtDataFiles.Text = export
        Dim dialogs = CloseDialogs()
        frm.btnStart.PerformClick()
        Return dialogs
    End Function

    <Fact>
    Public Sub PickedMailFolderIsExportedAndListed()
        Dim store = MakeStore()
        Dim export = NewTempDir()
        Dim frm = StartForm()
        Dim dialogs = Extract(frm, "Personal Folder/Inbox", export)
        ' The export folder's name joins the store and folder names with nothing between:
        ' "Personal Folder" and "Inbox" give "Personal FolderInbox".
        Dim dir = Path.Combine(export, "Personal FolderInbox")
        Assert.Empty(dialogs)
        ' The mail is saved under its cleaned subject: "Re: [Offer] a/b?" loses colon and question
        ' mark, brackets become parentheses and the slash a dash; the document keeps its file
        ' name.
        Assert.Equal({Path.Combine(dir, "Re (Offer) a-b.msg"), Path.Combine(dir, "report.pdf")}, frm.lstDataFiles.Items.Cast(Of String)())
        Assert.Contains("Subject: Re: [Offer] a/b?", File.ReadAllText(Path.Combine(dir, "Re (Offer) a-b.msg")))
        Assert.True(File.Exists(Path.Combine(dir, "report.pdf")))
        ' chkExtractSubFolder is not checked here, so the Projects subfolder of Inbox is left out.
        Assert.False(Directory.Exists(Path.Combine(dir, "Projects")))
        Assert.Equal("2/2", frm.ToolStripStatusLabel1.Text)

        ' a folder that holds no mail writes nothing
        Assert.Empty(Extract(frm, "Personal Folder/Calendar", export))
        ' Each run refills the list: Calendar holds appointments, so it ends empty and no export
        ' folder is made.
        Assert.Equal(0, frm.lstDataFiles.Items.Count)
        Assert.False(Directory.Exists(Path.Combine(export, "Personal FolderCalendar")))

        ' a cancelled pick says that nothing could be opened
        Assert.Single(Extract(frm, Nothing, export))

        ' a mail with the same subject is kept beside the first, under a number
        File.WriteAllText(Path.Combine(store, "Personal Folder", "Inbox", "offer2.mail"), "From: other" & vbLf & "Subject: Re: [Offer] a/b?")
        ' A fresh export folder, so the " (2)" can only come from the second mail's equal subject,
        ' not from files of the earlier run.
        export = NewTempDir()
        Extract(frm, "Personal Folder/Inbox", export)
        dir = Path.Combine(export, "Personal FolderInbox")
        Assert.Equal({Path.Combine(dir, "Re (Offer) a-b.msg"), Path.Combine(dir, "Re (Offer) a-b (2).msg"), Path.Combine(dir, "report.pdf")}, frm.lstDataFiles.Items.Cast(Of String)())
        Assert.Contains("From: other", File.ReadAllText(Path.Combine(dir, "Re (Offer) a-b (2).msg")))

        ' a file dropped as the export folder takes nothing, so nothing is listed
        export = Path.Combine(NewTempDir(), "a.txt")
        ' The export path is an existing file, so the list left by the previous run must still end
        ' up empty.
        File.WriteAllText(export, "")
        Extract(frm, "Personal Folder/Inbox", export)
        Assert.Equal(0, frm.lstDataFiles.Items.Count)

        frm.lstDataFiles.Items.Add("x")
        frm.btnClearListbox.PerformClick()
        Assert.Equal(0, frm.lstDataFiles.Items.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SubfoldersAreExportedButTheSpecialAndNonMailFolders()
        MakeStore()
        Dim export = NewTempDir()
        Dim frm = StartForm()
        ' LicCheck, the shared flag from fnc_ExOLDataFiles, is set after StartForm; the licence
        ' stub's GenLicence never answers 0.
        LicCheck = True
        frm.chkExtractSubFolder.Checked = True
        Extract(frm, "Personal Folder", export)
        Dim dir = Path.Combine(export, "Personal Folder")
        ' Inbox's own mail is skipped, yet its subfolder Projects is exported; Calendar and Sent
        ' Items give no folder at all.
        Assert.Equal({Path.Combine(dir, "Inbox", "Projects", "ProjectX.msg"), Path.Combine(dir, "Archive", "Old stuff.msg")}, frm.lstDataFiles.Items.Cast(Of String)())
        Assert.False(Directory.Exists(Path.Combine(dir, "Calendar")))
        Assert.False(Directory.Exists(Path.Combine(dir, "Sent Items")))
        Assert.False(File.Exists(Path.Combine(dir, "Inbox", "Re (Offer) a-b.msg")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub OpenFolderAddsMissingSegments()
        Dim store = MakeStore()
        Dim ns = New Outlook.Application().GetNamespace("MAPI")
        ' Declared As Object, so folder.FolderPath below is bound late; OpenFolder returns the
        ' folder through this ByRef argument.
        Dim folder As Object = Nothing
        ' A path written with forward slashes is expected back with backslashes, and the missing
        ' New and Deeper folders are created.
        OpenFolder("//Personal Folder/Inbox/New/Deeper", ns, folder)
        Assert.Equal("\\Personal Folder\Inbox\New\Deeper", folder.FolderPath)
        Assert.True(Directory.Exists(Path.Combine(store, "Personal Folder", "Inbox", "New", "Deeper")))
    End Sub

    <Fact>
    Public Sub PermanentFolderListShowsTheStoresAndExportsTheChosenFolder()
        MakeStore()
        Dim frm = StartForm()
        LicCheck = True
        frm.chkUsePermPickList.Checked = True
        Dim tree = frm.TreeView1
        Assert.Equal("The Outlook folder list is loaded.", frm.ToolStripStatusLabel1.Text)
        Assert.Equal({"Mailbox - Anna", "Personal Folder"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Lists each child as "Text:ImageIndex"; Calendar gets 6, Contacts 7, Inbox 10, Sent Items
        ' 3, plain mail folders such as Archive and Projects 12.
        Dim icons = Function(n As TreeNode) n.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text & ":" & c.ImageIndex)
        Assert.Equal({"Contacts:7"}, icons(tree.Nodes(0)))
        Assert.Equal({"Archive:12", "Calendar:6", "Inbox:10", "Sent Items:3"}, icons(tree.Nodes(1)))
        Assert.Equal({"Projects:12"}, icons(tree.Nodes(1).Nodes(2)))
        Assert.Equal(14, tree.Nodes(1).ImageIndex)
        Assert.Equal(13, tree.Nodes(1).SelectedImageIndex)

        tree.SelectedNode = tree.Nodes(1).Nodes(2)
        Assert.Equal("Personal Folder/Inbox", frm.ToolStripStatusLabel1.Text)
        Dim export = NewTempDir()
        ' No pick is set, so the two Inbox files can only come from the tree's selected node.
        Extract(frm, Nothing, export)
        Assert.Equal(2, frm.lstDataFiles.Items.Count)
        Assert.True(File.Exists(Path.Combine(export, "Personal FolderInbox", "report.pdf")))

        frm.chkUsePermPickList.Checked = False
        Assert.Equal(0, tree.Nodes.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SaveWritesEachListedPathAsALine()
        Dim frm = StartForm()
        frm.lstDataFiles.Items.AddRange({"/x/a.msg", "/x/b.msg"})
        Dim listFile = Path.Combine(NewTempDir(), "list.txt")
        ' The action types listFile into the dialog's editable combo box and presses its Save
        ' button.
        CloseDialogs(Sub(dlg)
                         dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = listFile
                         dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                     End Sub)
        frm.btnSave.PerformClick()
        Assert.Equal({"/x/a.msg", "/x/b.msg"}, File.ReadAllLines(listFile))

        ' a cancelled dialog writes nothing
        File.Delete(listFile)
        ' listFile was deleted first, so its absence shows this run wrote nothing.
        CloseDialogs()
        frm.btnSave.PerformClick()
        Assert.False(File.Exists(listFile))
        frm.Close()
    End Sub
End Class
