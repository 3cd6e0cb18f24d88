Imports System.IO
Imports System.Globalization

Public Class frm_ExOLDataFiles


    ''' <summary>
    ''' Initialisieren Variablen
    ''' 1. Initialisierung beim Start des Programms
    ''' 2. Es werden alle Schalter auf das Ende vorbereitet und alle User-Informationen aus der INI-Datei übertragen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frm_ExOLDataFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objSelfmade As New cls_SelfmadeClass

            ' Mark Buttons
            MarkButtonsOLdataFiles(0)

            ' Get Environment from which program is launched
            DevEnviron = objSelfmade.IsInIDE()
            BINPath = GetStartupPath()

            If DevEnviron Then
                ' Takes everything before "\SOURCE\" as the home folder, e.g. "C:\Proj\SOURCE\bin"
                ' gives "C:\Proj"; InStr is 1-based, hence the - 1.
                HOMEPath = Strings.Left(BINPath, InStr(BINPath, "\SOURCE\") - 1)
            Else
                HOMEPath = GetHOMEPath()
            End If

            ' logging ?
            If File.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & Path.DirectorySeparatorChar & DebugOutputFile) Then
                ' Logging is decided once per start, only by whether the DebugOutputFile marker
                ' exists in the user's temp folder.
                DebugOutputOn = True
                StoreDebugInfoFile("Debug Logging is switched on.", "", "", "", "", "")
            Else
                DebugOutputOn = False
                StoreDebugInfoFile("Debug Logging is switched off.", "", "", "", "", "")
            End If

            ' Definition des Splash Screens
            Dim loadingScreen As frm_SplashScreen

            ' IniFileName is set below before LoadLanguageData reads the Language key and before
            ' btnApplyLanguage_Click writes it; moving either call above it would use an unset
            ' path.
            If Not DevEnviron Then
                ' open Splash Screen first
                loadingScreen = New frm_SplashScreen()
                ' ShowDialog is modal, so loading waits until the splash screen closes; it is
                ' skipped in the IDE.
                loadingScreen.ShowDialog()
            End If

            ' set variables
            IniFileName = HOMEPath & Path.DirectorySeparatorChar & "btExtractOLDataFiles.ini"

            ' automatic update check, as switched in the Options menu
            objSelfmade.SucheKeyInSYSDirect("General", "AutoUpdateCheck", SuchKeyValue, IniFileName)
            mnuSetAutoUpdateCheck.Checked = (SuchKeyValue(1) = "True")
            Dim c4u As New cls_Check4Update
            c4u.AutoUpdateCheck(mnuSetAutoUpdateCheck.Checked)

            ' Set Language related data
            LoadLanguageData()
            ' set texts
            btnApplyLanguage_Click(sender, e)

            ' True matches the unchecked chkUsePermPickList state, as set in its Else branch.
            pickFolderFlg = True

            LicCheck = True
            CheckVersion(Me)

            ' Options are disabled only when LicCheck is False after CheckVersion and the program
            ' is not run from the IDE.
            If Not LicCheck And Not DevEnviron Then
                grpOptions.Enabled = False
            End If

            Me.Show()

        Catch ex As Exception
            ' Start-up errors are only logged; the form still opens with whatever state was set
            ' before the failure.
            StoreDebugInfoFile("Sub: frm_ExOLDataFiles_Load - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_ExOLDataFiles_Load - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_ExOLDataFiles_Load - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Get Folder Names from Outlook
    ''' </summary>
    Public Sub OutlookFolderNames()
        Dim intFolderCount As Short
        Dim j As Short
        Dim strFolder As String
        Dim strSubFolder As String
        Dim intStoreIndex As Short
        Dim TreeParentNodes As TreeNode
        Dim TreeChildNodes As TreeNode
        Dim pobj_theFolders As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim intSelImageIdx As Short
        Dim intUnselImageIdx As Short

        ' Any failing statement is skipped and the next one runs, so a store that cannot be read
        ' leaves a partial tree and EndUpdate is still reached.
        On Error GoTo Error_Handler

        ' clear tree view
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()

        Dim pobj_olkApp As New Microsoft.Office.Interop.Outlook.Application
        Dim pobj_Namespace As Microsoft.Office.Interop.Outlook.NameSpace = pobj_olkApp.GetNamespace("MAPI")
        Dim cultureItem As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

        ' Get folder list
        For intFolderCount = 1 To pobj_Namespace.Folders.Count
            pobj_theFolders = pobj_Namespace.Folders(intFolderCount)
            strFolder = pobj_Namespace.Folders(intFolderCount).Name

            ' Determine folder icons
            DetermineTreeViewIcon(0, intSelImageIdx, intUnselImageIdx, intFolderCount, pobj_theFolders)

            ' TreeNode takes (text, imageIndex, selectedImageIndex), so SelImageIdx is the normal
            ' icon and 13 (arrow51r.gif) is the icon shown while the node is selected.
            Dim node1 As New TreeNode(strFolder, intSelImageIdx, intUnselImageIdx)

            ' add subfolder name to tree view
            TreeView1.Nodes.Add(node1)

            ' The top-level node for store n is Nodes(n - 1), which holds only while every store
            ' adds exactly one root node, in order.
            intStoreIndex = intFolderCount

            ' Get subfolder names
            If pobj_theFolders.Folders.Count <> 0 Then
                For j = 1 To pobj_theFolders.Folders.Count
                    If Trim(pobj_theFolders.Folders.Item(j).Name) <> "" Then

                        ' Store subfolder name
                        strSubFolder = pobj_theFolders.Folders.Item(j).Name

                        ' Exchange function call to keep Singleton design pattern
                        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message1", cultureItem.CultureInfo)

                        ' Update user information
                        zUpdateStatus(msg)

                        ' Determine folder icons
                        DetermineTreeViewIcon(1, intSelImageIdx, intUnselImageIdx, j, pobj_theFolders)

                        Dim node2 As New TreeNode(strSubFolder, intSelImageIdx, intUnselImageIdx)

                        ' add subfolder name to tree view
                        TreeView1.Nodes.Item(intStoreIndex - 1).Nodes.Add(node2)

                        ' refresh screen
                        Application.DoEvents()

                        ' transfer node data to child
                        TreeParentNodes = TreeView1.Nodes.Item(intStoreIndex - 1)
                        ' The node just added is looked up by position j - 1, because Outlook
                        ' folder collections are 1-based and tree nodes are 0-based.
                        TreeChildNodes = TreeParentNodes.Nodes.Item(j - 1)

                        ' launch subfolder retreival for subfolders
                        OutlookFolderNamesSub(strSubFolder, TreeChildNodes, pobj_theFolders)
                    End If
                Next
            End If
        Next

        TreeView1.EndUpdate()

        ' Exchange function call to keep Singleton design pattern
        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message2", cultureItem.CultureInfo)

        zUpdateStatus(msg)
        Exit Sub

Error_Handler:
        Resume Next
    End Sub

    ''' <summary>
    ''' retreive sub folders
    ''' </summary>
    ''' <param name="nodeName"></param>
    ''' <param name="node"></param>
    ''' <param name="objOutlookFolder"></param>
    Public Sub OutlookFolderNamesSub(ByVal nodeName As String, ByVal node As TreeNode, ByVal objOutlookFolder As Microsoft.Office.Interop.Outlook.MAPIFolder)
        Dim i As Short
        Dim strFolder As String
        Dim TreeParentNodes As TreeNode
        Dim TreeChildNodes As TreeNode
        Dim intSelImageIdx As Short
        Dim intUnselImageIdx As Short

        On Error GoTo Error_Handler

        ' The parent folder is passed in and the child is fetched again by display name, so each
        ' recursion level descends one step by name.
        objOutlookFolder = objOutlookFolder.Folders.Item(nodeName)

        ' Get subfolder names
        For i = 1 To objOutlookFolder.Folders.Count
            If Trim(objOutlookFolder.Folders.Item(i).Name) <> "" Then

                ' Store subfolder name
                strFolder = objOutlookFolder.Folders.Item(i).Name

                ' Exchange function call to keep Singleton design pattern
                Dim cultureItem As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message1", cultureItem.CultureInfo)
                zUpdateStatus(msg)

                ' Determine folder icons
                DetermineTreeViewIcon(1, intSelImageIdx, intUnselImageIdx, i, objOutlookFolder)

                node.Nodes.Add(New TreeNode(strFolder, intSelImageIdx, intUnselImageIdx))

                ' refresh screen
                Application.DoEvents()

                ' transfer node data to child
                TreeParentNodes = node
                ' Same rule as in OutlookFolderNames: child position i - 1 must match Outlook's
                ' 1-based folder index i.
                TreeChildNodes = TreeParentNodes.Nodes.Item(i - 1)

                ' launch subfolder retreival for subfolders
                OutlookFolderNamesSub(strFolder, TreeChildNodes, objOutlookFolder)
            End If
        Next i

        Exit Sub

Error_Handler:
        ' An error ends only this level; nodes added so far stay, and later siblings at this level
        ' are not added.
        Exit Sub
    End Sub

    ''' <summary>
    ''' Determine the treeview image
    ''' </summary>
    ''' <param name="SelImageIdx"></param>
    ''' <param name="UnselImageIdx"></param>
    ''' <param name="objOutlookFolder"></param>
    Public Sub DetermineTreeViewIcon(ByVal level As Short, ByRef SelImageIdx As Short, ByRef UnselImageIdx As Short, ByVal i As Short, ByVal objOutlookFolder As Microsoft.Office.Interop.Outlook.MAPIFolder)

        ' A COM error while reading a folder falls to the Catch below, so the node is still
        ' created with a fallback icon.
        Try
            ' Index values refer to ImageList1 keys: 14 OL.gif, 12 folderlist.gif, 2 DeletedItems,
            ' 10 Inbox, 9 Outbox, 3 SenItems, 1 Draft, 5 Junk, 0 task, 4 journal, 6 calfolder, 7
            ' contact, 8 notes.
            If level = 0 Then
                ' Mail folders are told apart only by their German or English display
                ' name; any other name or language falls through to 12 (folderlist.gif).
                If objOutlookFolder.DefaultItemType = Outlook.OlItemType.olMailItem And _
                   (objOutlookFolder.Name = "Persönliche Ordner" Or objOutlookFolder.Name = "Personal Folder") Then
                    SelImageIdx = 14
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.DefaultItemType = Outlook.OlItemType.olMailItem And Strings.Left(objOutlookFolder.Name, 9) = "Mailbox -" Then
                    SelImageIdx = 14
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.DefaultItemType = Outlook.OlItemType.olPostItem Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                Else
                    SelImageIdx = 12
                    UnselImageIdx = 13
                End If
            Else
                ' deleted objects
                If objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                    (objOutlookFolder.Folders.Item(i).Name = "Gelöschte Objekte" Or objOutlookFolder.Folders.Item(i).Name = "Deleted Items") Then
                    SelImageIdx = 2
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                    (objOutlookFolder.Folders.Item(i).Name = "Posteingang" Or objOutlookFolder.Folders.Item(i).Name = "Inbox") Then
                    SelImageIdx = 10
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                     (objOutlookFolder.Folders.Item(i).Name = "Postausgang" Or objOutlookFolder.Folders.Item(i).Name = "Outbox") Then
                    SelImageIdx = 9
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                    (objOutlookFolder.Folders.Item(i).Name = "Gesendete Objekte" Or objOutlookFolder.Folders.Item(i).Name = "Sent Items") Then
                    SelImageIdx = 3
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olAppointmentItem Then
                    SelImageIdx = 6
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olContactItem Then
                    SelImageIdx = 7
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olJournalItem Then
                    SelImageIdx = 4
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olNoteItem Then
                    SelImageIdx = 8
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olTaskItem Then
                    SelImageIdx = 0
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                    (objOutlookFolder.Folders.Item(i).Name = "Entwürfe" Or objOutlookFolder.Folders.Item(i).Name = "Drafts") Then
                    SelImageIdx = 1
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                    (objOutlookFolder.Folders.Item(i).Name = "Junk-E-Mail" Or objOutlookFolder.Folders.Item(i).Name = "Junk E-mail") Then
                    SelImageIdx = 5
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And _
                    (objOutlookFolder.Folders.Item(i).Name = "quarantine" Or objOutlookFolder.Folders.Item(i).Name = "Quarantine") Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olPostItem Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olDistributionListItem Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                Else
                    SelImageIdx = 12
                    UnselImageIdx = 13
                End If
            End If
        Catch ex As Exception
            If level = 0 Then
                SelImageIdx = 15
                UnselImageIdx = 13
            Else
                SelImageIdx = 12
                UnselImageIdx = 13
            End If
        End Try
    End Sub

    ''' <summary>
    ''' retreive mail info
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click

        Call SetHourglass(True)

        ' Mark Buttons
        MarkButtonsOLdataFiles(2)

        ' The list is kept only when LicCheck and DevEnviron are both True; in every other case a
        ' new run starts with an empty list.
        If Not LicCheck Or Not DevEnviron Then
            lstDataFiles.Items.Clear()
        End If

        ' The current status text is passed into ReadMail as its starting message.
        msg = ToolStripStatusLabel1.Text

        Call ReadMail(lstDataFiles, msg, chkExtractSubFolder.Checked, txtDataFiles.Text, ToolStripStatusLabel1, ToolStripProgressBar1)

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' End the program
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Call object data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim i As Short
        Dim strFileName As String
        Dim intFFN As Short
        Dim objSelfmade As New cls_SelfmadeClass

        ' Get the file name from user
        strFileName = objSelfmade.SaveFileName

        ' set mouse pointer
        Call SetHourglass(True)

        ' Mark Buttons
        MarkButtonsOLdataFiles(3)

        ' Write the list into the file
        If Len(strFileName) > 0 Then
            ' An empty file name writes nothing; OpenMode.Output replaces an existing file, and an
            ' empty list writes an empty file.
            intFFN = FreeFile()
            FileOpen(intFFN, strFileName, OpenMode.Output)

            ' The counter is Short, so a list with more than 32767 entries overflows before the
            ' loop starts.
            For i = 0 To lstDataFiles.Items.Count() - 1 Step 1

                ' Each line is written through SelectedItem, so the list ends with its last entry
                ' selected.
                lstDataFiles.SelectedIndex = i

                PrintLine(intFFN, lstDataFiles.SelectedItem)

            Next

            FileClose(intFFN)
        End If

        ' reset mouse pointer
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    '''   Aufruf einer Über Box
    ''' </summary>
    ''' <param name="sender">Button About</param>
    ''' <param name="e">Click Ereignis</param>
    ''' <remarks>
    '''   Aufruf der About Box
    ''' </remarks>
    Private Sub cmdAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim myAIF As New AssemblyInfo
        Dim UserData2DisplayR As String
        Dim strINIUserFile As String = String.Empty

        ' Create an instance of AssemblyInfo with the assemblyVersion specified
        ' If no assembly version is specified, the current assembly is used
        btAboutBox.lblTitle.Text = myAIF.Product
        Me.btAboutBox.lblJobDescr.Text = myAIF.Description
        Me.btAboutBox.lblTitle2.Text = "for Windows 7, 8, 8.1, 10, 11"
        Me.btAboutBox.lblVersion.Text = myAIF.Version
        Me.btAboutBox.lblBT.Text = myAIF.Copyright
        Me.btAboutBox.lblWWW.Text = "http://prinedex.example"
        Me.btAboutBox.lblINIFileName.Text = HOMEPath & Path.DirectorySeparatorChar & "Licence.INI"
        Me.btAboutBox.lblRegTitle.Text = "btExtract Data Files"

        ' Retrieve License data from INI file
        '
        ' set INI file name
        '-----------------------------------------
        strINIUserFile = HOMEPath & Path.DirectorySeparatorChar & "Licence.INI"

        ' Get data
        If File.Exists(strINIUserFile) Then
            ' The licence file is shown as raw text, read in full.
            Using sr As New StreamReader(strINIUserFile)
                UserData2DisplayR = sr.ReadToEnd
                Me.btAboutBox.txtLicence.Text = UserData2DisplayR
            End Using
        Else
            Me.btAboutBox.txtLicence.Text = "Licence file not found."
        End If

        ' The about box is a hidden control on this form; setting Visible shows it over the other
        ' controls.
        Me.btAboutBox.Visible = True
        Me.btAboutBox.Show()

    End Sub

    ''' <summary>
    ''' Retreive user's selection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' FullPath uses the "/" PathSeparator set on TreeView1, e.g. "Personal Folder/Inbox".
        zUpdateStatus(TreeView1.SelectedNode.FullPath)
    End Sub

    ''' <summary>
    ''' Start the prog
    ''' </summary>
    ''' <param name="args"></param>
    ''' <remarks></remarks>
    <STAThread()> _
    Public Shared Sub Main(ByVal args As String())
        ' Visual styles must be enabled before the first control is created, so this precedes
        ' creating the form.
        Application.EnableVisualStyles()
        Application.DoEvents()

        Application.Run(New frm_ExOLDataFiles)
    End Sub

    ''' <summary>
    ''' clear listbox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClearListbox_Click(sender As Object, e As EventArgs) Handles btnClearListbox.Click
        MarkButtonsOLdataFiles(0)
        lstDataFiles.Items.Clear()
    End Sub

    ''' <summary>
    ''' Decide on a permanent folder list and show the TreeView Control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub chkUsePermPickList_CheckedChanged(sender As Object, e As EventArgs) Handles chkUsePermPickList.CheckedChanged
        If chkUsePermPickList.Checked Then
            ' verschieben der Listbox
            ' position
            ' breite
            lstDataFiles.Left = 240
            ' With the tree shown the list starts at x = 240, right of TreeView1 (4 + 232 + 4),
            ' and 292 wide keeps its right edge at 532, the same as 4 + 528 in the full-width
            ' layout.
            lstDataFiles.Top = 4
            lstDataFiles.Width = 292
            lstDataFiles.Height = 199
            ' The whole Outlook tree is reloaded every time the box is checked.
            pickFolderFlg = False

            ' load folder tree
            OutlookFolderNames()
        Else
            ' verschieben der Listbox
            lstDataFiles.Left = 4
            lstDataFiles.Top = 4
            lstDataFiles.Width = 528
            lstDataFiles.Height = 199
            pickFolderFlg = True

            ' clear tree view
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            TreeView1.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Retreive File Path and Name
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>overwrite the existing filename</remarks>
    Private Sub btnAddDataFiles_Click(sender As Object, e As EventArgs) Handles btnAddDataFiles.Click
        Dim objSelfmade As New cls_SelfmadeClass
        Dim retPathName As String

        ' set cursor
        Call SetHourglass(True)

        ' Mark Buttons
        MarkButtonsOLdataFiles(1)

        ' check for the last directory location
        objSelfmade.SucheKeyInSYSDirect("General", "OpenFolder", SuchKeyValue, IniFileName)

        ' assign
        retPathName = SuchKeyValue(1)

        ' if not exiting retrieve user's temp directory
        If Not Directory.Exists(retPathName) Then
            ' A missing or deleted saved folder falls back to the user's temp folder as the dialog
            ' start.
            retPathName = Path.GetTempPath()
        End If

        ' let the user pick the folder
        retPathName = objSelfmade.GetPathName(retPathName)

        ' if not exiting retrieve user's temp directory
        If Not Directory.Exists(retPathName) Then
            ' A cancelled or invalid pick also ends at the temp folder; the path is then given a
            ' trailing separator, e.g. "C:\Out" becomes "C:\Out\", before it is shown and saved.
            retPathName = Path.GetTempPath()
        End If

        ' attach backslash?
        If Strings.Right(retPathName, 1) <> Path.DirectorySeparatorChar Then retPathName += Path.DirectorySeparatorChar

        ' transfer
        txtDataFiles.Text = retPathName

        ' write this location into the INI-file
        objSelfmade.PutKeyInSYSDirect("General", "OpenFolder", retPathName, IniFileName)

        ' reset Cursor
        Call SetHourglass(False)

    End Sub

    ''' <summary>
    ''' Mark Buttons
    ''' </summary>
    ''' <param name="func"></param>
    ''' <remarks></remarks>
    Public Sub MarkButtonsOLdataFiles(ByVal func As Short)
        ' Shows the first func of the four step markers and hides the rest: 0 hides all, 2 shows
        ' picLoadData and picStartConversion, values above 4 show all.
        Dim i As Short = 1
        Dim j As Boolean

        Do
            If i <= func Then
                j = True
            Else
                j = False
            End If

            Select Case i
                Case 1
                    picLoadData.Visible = j
                Case 2
                    picStartConversion.Visible = j
                Case 3
                    picSaveData.Visible = j
                Case 4
                    picStartOver.Visible = j
            End Select

            ' increase counter
            i += 1
        Loop While i <= 4
    End Sub

    ''' <summary>
    ''' Place data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtDataFiles_DragDrop(sender As Object, e As DragEventArgs) Handles txtDataFiles.DragDrop
        PlaceFilename(e, CType(sender, TextBox))

        ' Mark Buttons
        MarkButtonsOLdataFiles(1)
    End Sub

    Private Sub txtDataFiles_DragEnter(sender As Object, e As DragEventArgs) Handles txtDataFiles.DragEnter
        ControlEffects(e)
    End Sub

    Public Sub ControlEffects(ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only file drops get the Copy effect, so DragDrop fires only for dropped files.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Only the first dropped path is used; further files are ignored.
    ''' </summary>
    Public Sub PlaceFilename(ByVal e As System.Windows.Forms.DragEventArgs, ByVal txt As TextBox)
        ' Assign the files to an array.
        Dim stringArray As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Loop through the array and add the files to the list.
        txt.Text = stringArray(0)
    End Sub

    Private Sub mnuCheck4Updates_Click(sender As Object, e As EventArgs) Handles mnuCheck4Updates.Click
        Dim c4u As New cls_Check4Update


        c4u.Check4Update(True)

    End Sub


    ''' <summary>
    ''' The menu check state is toggled and stored as "True" or "False" under AutoUpdateCheck.
    ''' </summary>
    Private Sub mnuSetAutoUpdateCheck_Click(sender As Object, e As EventArgs) Handles mnuSetAutoUpdateCheck.Click
        Dim SelfmadeClass As New cls_SelfmadeClass

        ' get value
        mnuSetAutoUpdateCheck.Checked = Not (mnuSetAutoUpdateCheck.Checked)

        ' write on INI file
        SelfmadeClass.PutKeyInSYSDirect("General", "AutoUpdateCheck", mnuSetAutoUpdateCheck.Checked.ToString, IniFileName)
    End Sub

    ''' <summary>
    '''   Change Language of the Form data
    ''' </summary>
    ''' <param name="sender">Button Language</param>
    ''' <param name="e">Click Ereignis</param>
    ''' <remarks>
    '''   Change Language of the Form data
    ''' </remarks>
    Private Sub btnApplyLanguage_Click(sender As Object, e As EventArgs) Handles btnApplyLanguage.Click
        Dim cultureItem As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        cls_FormLanguageSwitchSingleton.Instance.ChangeLanguage(Me, cultureItem.CultureInfo)

        ' column titles
        LoadColumnTitles()

        ' Menu
        LoadMenuText()

        ' Refresh screen
        Application.DoEvents()

        ' The combo text saved here is what LoadLanguageData puts back into cmbLanguage.Text at
        ' the next start.
        Dim SelfmadeClass As New cls_SelfmadeClass

        ' write on INI file
        SelfmadeClass.PutKeyInSYSDirect("General", "Language", Me.cmbLanguage.Text, IniFileName)
    End Sub

    ''' <summary>
    ''' Load Column Title
    ''' </summary>
    ''' <remarks></remarks>
    Sub LoadColumnTitles()

    End Sub

    ''' <summary>
    ''' Load menu names
    ''' </summary>
    ''' <remarks></remarks>
    Sub LoadMenuText()
        Dim strMessage As String
        Dim cultureItem As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

        ' menu Options
        strMessage = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu1", cultureItem.CultureInfo)
        mnuOptions.Text = strMessage

        ' menu Check for Updates
        strMessage = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu2", cultureItem.CultureInfo)
        mnuCheck4Updates.Text = strMessage

        ' menu Automatic Update Check
        strMessage = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu3", cultureItem.CultureInfo)
        mnuSetAutoUpdateCheck.Text = strMessage

    End Sub

    ''' <summary>
    ''' Load Language Related Data
    ''' </summary>
    Public Sub LoadLanguageData()
        Dim objSelfmade As New cls_SelfmadeClass

        Dim languageColl As New cls_LanguageCollector
        Dim count As Integer
        Dim collection As cls_CultureInfoDisplayItem() = languageColl.GetLanguages(cls_LanguageCollector.LanguageNameDisplay.EnglishNativeBoth, count)

        ' Load combobox
        cmbLanguage.Items.AddRange(collection)

        ' read from INI file
        objSelfmade.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, IniFileName)

        ' An empty Language key selects the first collected language and writes it back, so later
        ' starts find a value.
        If SuchKeyValue(1).Length = 0 Then
            ' write on INI file
            objSelfmade.PutKeyInSYSDirect("General", "Language", collection(0).DisplayName, IniFileName)

            cmbLanguage.Text = collection(0).DisplayName
        Else
            cmbLanguage.Text = SuchKeyValue(1)
        End If
    End Sub


    ''' <summary>
    '''   Eine Fortschrittsmeldung in der im Formular enthaltenen StatusBar
    '''   anzeigen
    ''' </summary>
    ''' <param name="psStatus">Anzuzeigende Meldung</param>
    Private Sub zUpdateStatus(ByVal psStatus As String)
        ToolStripStatusLabel1.Text = psStatus
        ' Refresh repaints at once, because status updates come from long loops on the UI thread.
        Me.Refresh()
    End Sub

End Class
