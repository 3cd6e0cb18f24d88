<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ExOLDataFiles
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ExOLDataFiles))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDataFiles = New System.Windows.Forms.TextBox()
        Me.btnApplyLanguage = New System.Windows.Forms.Button()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnClearListbox = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnAddDataFiles = New System.Windows.Forms.Button()
        Me.chkUsePermPickList = New System.Windows.Forms.CheckBox()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.chkExtractSubFolder = New System.Windows.Forms.CheckBox()
        Me.lstDataFiles = New System.Windows.Forms.ListBox()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.lblSaveFiles2Folder = New System.Windows.Forms.Label()
        Me.btAboutBox = New btAbout.btAboutBox()
        Me.conMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.mnuCheck4Updates = New System.Windows.Forms.MenuItem()
        Me.mnuSetAutoUpdateCheck = New System.Windows.Forms.MenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picSaveData = New System.Windows.Forms.PictureBox()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.picStartOver = New System.Windows.Forms.PictureBox()
        Me.picStartConversion = New System.Windows.Forms.PictureBox()
        Me.picLoadData = New System.Windows.Forms.PictureBox()
        Me.grpOptions.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSaveData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStartOver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStartConversion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoadData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "task.gif")
        Me.ImageList1.Images.SetKeyName(1, "Draft.ico")
        Me.ImageList1.Images.SetKeyName(2, "DeletedItems.ico")
        Me.ImageList1.Images.SetKeyName(3, "SenItems.ico")
        Me.ImageList1.Images.SetKeyName(4, "journal.gif")
        Me.ImageList1.Images.SetKeyName(5, "Junk.ico")
        Me.ImageList1.Images.SetKeyName(6, "calfolder.gif")
        Me.ImageList1.Images.SetKeyName(7, "contact.gif")
        Me.ImageList1.Images.SetKeyName(8, "notes.gif")
        Me.ImageList1.Images.SetKeyName(9, "Outbox.ico")
        Me.ImageList1.Images.SetKeyName(10, "Inbox.ico")
        Me.ImageList1.Images.SetKeyName(11, "SearchFolder.ico")
        Me.ImageList1.Images.SetKeyName(12, "folderlist.gif")
        Me.ImageList1.Images.SetKeyName(13, "arrow51r.gif")
        Me.ImageList1.Images.SetKeyName(14, "OL.gif")
        '
        'txtDataFiles
        '
        Me.txtDataFiles.AllowDrop = True
        Me.txtDataFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataFiles.Location = New System.Drawing.Point(120, 207)
        Me.txtDataFiles.Name = "txtDataFiles"
        Me.txtDataFiles.ReadOnly = True
        Me.txtDataFiles.Size = New System.Drawing.Size(412, 20)
        Me.txtDataFiles.TabIndex = 301
        Me.ToolTip1.SetToolTip(Me.txtDataFiles, "Text oder Bilddatei für das Wasserzeichen.")
        '
        'btnApplyLanguage
        '
        Me.btnApplyLanguage.BackColor = System.Drawing.SystemColors.Control
        Me.btnApplyLanguage.BackgroundImage = My.Resources.Resources.Apply
        Me.btnApplyLanguage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApplyLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApplyLanguage.Location = New System.Drawing.Point(508, 268)
        Me.btnApplyLanguage.Name = "btnApplyLanguage"
        Me.btnApplyLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnApplyLanguage.Size = New System.Drawing.Size(20, 20)
        Me.btnApplyLanguage.TabIndex = 447
        Me.ToolTip1.SetToolTip(Me.btnApplyLanguage, "Start / Stop timer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This is a one time function and runs only during application execution." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To keep it permanently use [Settings] => [Use Timer] instead.")
        Me.btnApplyLanguage.UseVisualStyleBackColor = False
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbout.BackgroundImage = My.Resources.Resources.help_32
        Me.btnAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbout.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAbout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAbout.Location = New System.Drawing.Point(456, 309)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAbout.Size = New System.Drawing.Size(32, 32)
        Me.btnAbout.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.btnAbout, "About this application")
        Me.btnAbout.UseVisualStyleBackColor = False
        '
        'btnClearListbox
        '
        Me.btnClearListbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClearListbox.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearListbox.BackgroundImage = My.Resources.Resources.refresh_48
        Me.btnClearListbox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearListbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClearListbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearListbox.Location = New System.Drawing.Point(284, 309)
        Me.btnClearListbox.Name = "btnClearListbox"
        Me.btnClearListbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClearListbox.Size = New System.Drawing.Size(32, 32)
        Me.btnClearListbox.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.btnClearListbox, "Clear Listbox")
        Me.btnClearListbox.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackgroundImage = My.Resources.Resources.save_48
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(204, 309)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(32, 32)
        Me.btnSave.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save extracted data information into a file")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.BackgroundImage = My.Resources.Resources.exit_26
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Location = New System.Drawing.Point(496, 309)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(32, 32)
        Me.btnExit.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.btnExit, "Exit application")
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStart.BackColor = System.Drawing.SystemColors.Control
        Me.btnStart.BackgroundImage = My.Resources.Resources.running_48
        Me.btnStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart.Location = New System.Drawing.Point(124, 309)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStart.Size = New System.Drawing.Size(32, 32)
        Me.btnStart.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnStart, "Extract Objects")
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'btnAddDataFiles
        '
        Me.btnAddDataFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddDataFiles.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddDataFiles.BackgroundImage = My.Resources.Resources.add_file_48
        Me.btnAddDataFiles.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddDataFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddDataFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddDataFiles.Location = New System.Drawing.Point(44, 309)
        Me.btnAddDataFiles.Name = "btnAddDataFiles"
        Me.btnAddDataFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddDataFiles.Size = New System.Drawing.Size(32, 32)
        Me.btnAddDataFiles.TabIndex = 302
        Me.btnAddDataFiles.TabStop = False
        Me.btnAddDataFiles.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAddDataFiles, "Bilddatei laden")
        Me.btnAddDataFiles.UseVisualStyleBackColor = False
        '
        'chkUsePermPickList
        '
        Me.chkUsePermPickList.AutoSize = True
        Me.chkUsePermPickList.Location = New System.Drawing.Point(8, 15)
        Me.chkUsePermPickList.Name = "chkUsePermPickList"
        Me.chkUsePermPickList.Size = New System.Drawing.Size(125, 17)
        Me.chkUsePermPickList.TabIndex = 33
        Me.chkUsePermPickList.Text = "Use perm. Folder List"
        Me.chkUsePermPickList.UseVisualStyleBackColor = True
        '
        'grpOptions
        '
        Me.grpOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOptions.Controls.Add(Me.chkUsePermPickList)
        Me.grpOptions.Controls.Add(Me.chkExtractSubFolder)
        Me.grpOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOptions.Location = New System.Drawing.Point(4, 236)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(144, 61)
        Me.grpOptions.TabIndex = 45
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'chkExtractSubFolder
        '
        Me.chkExtractSubFolder.AutoSize = True
        Me.chkExtractSubFolder.Location = New System.Drawing.Point(8, 36)
        Me.chkExtractSubFolder.Name = "chkExtractSubFolder"
        Me.chkExtractSubFolder.Size = New System.Drawing.Size(118, 17)
        Me.chkExtractSubFolder.TabIndex = 34
        Me.chkExtractSubFolder.Text = "Extract Sub Folders"
        Me.chkExtractSubFolder.UseVisualStyleBackColor = True
        '
        'lstDataFiles
        '
        Me.lstDataFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDataFiles.Location = New System.Drawing.Point(4, 4)
        Me.lstDataFiles.Name = "lstDataFiles"
        Me.lstDataFiles.Size = New System.Drawing.Size(528, 199)
        Me.lstDataFiles.TabIndex = 36
        '
        'TreeView1
        '
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(4, 4)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.PathSeparator = "/"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(232, 200)
        Me.TreeView1.TabIndex = 42
        '
        'lblSaveFiles2Folder
        '
        Me.lblSaveFiles2Folder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSaveFiles2Folder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSaveFiles2Folder.Location = New System.Drawing.Point(4, 207)
        Me.lblSaveFiles2Folder.Name = "lblSaveFiles2Folder"
        Me.lblSaveFiles2Folder.Size = New System.Drawing.Size(116, 19)
        Me.lblSaveFiles2Folder.TabIndex = 300
        Me.lblSaveFiles2Folder.Text = "Save Files to folder"
        '
        'btAboutBox
        '
        Me.btAboutBox.Location = New System.Drawing.Point(39, 44)
        Me.btAboutBox.Name = "btAboutBox"
        Me.btAboutBox.Size = New System.Drawing.Size(456, 276)
        Me.btAboutBox.TabIndex = 357
        Me.btAboutBox.Visible = False
        '
        'conMenu
        '
        Me.conMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions})
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 0
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheck4Updates, Me.mnuSetAutoUpdateCheck})
        Me.mnuOptions.Text = "Options"
        '
        'mnuCheck4Updates
        '
        Me.mnuCheck4Updates.Index = 0
        Me.mnuCheck4Updates.Text = "Check for Updates..."
        '
        'mnuSetAutoUpdateCheck
        '
        Me.mnuSetAutoUpdateCheck.Index = 1
        Me.mnuSetAutoUpdateCheck.Text = "Automatic Update Check (ON/OFF)"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 349)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(535, 22)
        Me.StatusStrip1.TabIndex = 386
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'cmbLanguage
        '
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(396, 268)
        Me.cmbLanguage.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(108, 21)
        Me.cmbLanguage.TabIndex = 446
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(396, 248)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(132, 20)
        Me.lblLanguage.TabIndex = 445
        Me.lblLanguage.Text = "Language Settings"
        Me.lblLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.arrow_48
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(244, 309)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.TabIndex = 356
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.arrow_48
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(164, 309)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 355
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.arrow_48
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(84, 309)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 354
        Me.PictureBox1.TabStop = False
        '
        'picSaveData
        '
        Me.picSaveData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picSaveData.BackColor = System.Drawing.Color.LightGreen
        Me.picSaveData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picSaveData.Location = New System.Drawing.Point(204, 340)
        Me.picSaveData.Margin = New System.Windows.Forms.Padding(2)
        Me.picSaveData.Name = "picSaveData"
        Me.picSaveData.Size = New System.Drawing.Size(32, 5)
        Me.picSaveData.TabIndex = 352
        Me.picSaveData.TabStop = False
        '
        'PictureBox29
        '
        Me.PictureBox29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox29.BackgroundImage = My.Resources.Resources.arrow_48
        Me.PictureBox29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox29.Location = New System.Drawing.Point(4, 309)
        Me.PictureBox29.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox29.TabIndex = 346
        Me.PictureBox29.TabStop = False
        '
        'picStartOver
        '
        Me.picStartOver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picStartOver.BackColor = System.Drawing.Color.LightGreen
        Me.picStartOver.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picStartOver.Location = New System.Drawing.Point(284, 340)
        Me.picStartOver.Margin = New System.Windows.Forms.Padding(2)
        Me.picStartOver.Name = "picStartOver"
        Me.picStartOver.Size = New System.Drawing.Size(32, 5)
        Me.picStartOver.TabIndex = 345
        Me.picStartOver.TabStop = False
        '
        'picStartConversion
        '
        Me.picStartConversion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picStartConversion.BackColor = System.Drawing.Color.LightGreen
        Me.picStartConversion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picStartConversion.Location = New System.Drawing.Point(124, 341)
        Me.picStartConversion.Margin = New System.Windows.Forms.Padding(2)
        Me.picStartConversion.Name = "picStartConversion"
        Me.picStartConversion.Size = New System.Drawing.Size(32, 5)
        Me.picStartConversion.TabIndex = 344
        Me.picStartConversion.TabStop = False
        '
        'picLoadData
        '
        Me.picLoadData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picLoadData.BackColor = System.Drawing.Color.LightGreen
        Me.picLoadData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picLoadData.Location = New System.Drawing.Point(44, 341)
        Me.picLoadData.Margin = New System.Windows.Forms.Padding(2)
        Me.picLoadData.Name = "picLoadData"
        Me.picLoadData.Size = New System.Drawing.Size(32, 5)
        Me.picLoadData.TabIndex = 342
        Me.picLoadData.TabStop = False
        '
        'frm_ExOLDataFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 371)
        Me.Controls.Add(Me.btAboutBox)
        Me.Controls.Add(Me.btnApplyLanguage)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picSaveData)
        Me.Controls.Add(Me.PictureBox29)
        Me.Controls.Add(Me.picStartOver)
        Me.Controls.Add(Me.picStartConversion)
        Me.Controls.Add(Me.picLoadData)
        Me.Controls.Add(Me.lstDataFiles)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.btnClearListbox)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.btnAddDataFiles)
        Me.Controls.Add(Me.txtDataFiles)
        Me.Controls.Add(Me.lblSaveFiles2Folder)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.conMenu
        Me.Name = "frm_ExOLDataFiles"
        Me.Text = "btExtract Outlook Data Files"
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSaveData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStartOver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStartConversion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoadData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnAbout As Button
    Public WithEvents btnClearListbox As Button
    Public WithEvents btnSave As Button
    Public WithEvents btnExit As Button
    Friend WithEvents chkUsePermPickList As CheckBox
    Friend WithEvents grpOptions As GroupBox
    Friend WithEvents chkExtractSubFolder As CheckBox
    Friend WithEvents lstDataFiles As ListBox
    Friend WithEvents TreeView1 As TreeView
    Public WithEvents btnAddDataFiles As Button
    Friend WithEvents txtDataFiles As TextBox
    Friend WithEvents lblSaveFiles2Folder As Label
    Friend WithEvents picSaveData As PictureBox
    Friend WithEvents PictureBox29 As PictureBox
    Friend WithEvents picStartOver As PictureBox
    Friend WithEvents picStartConversion As PictureBox
    Friend WithEvents picLoadData As PictureBox
    Public WithEvents btnStart As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents btAboutBox As btAbout.btAboutBox
    Private WithEvents conMenu As MainMenu
    Private WithEvents mnuOptions As MenuItem
    Friend WithEvents mnuCheck4Updates As MenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Public WithEvents btnApplyLanguage As Button
    Friend WithEvents cmbLanguage As ComboBox
    Private WithEvents lblLanguage As Label
    Friend WithEvents mnuSetAutoUpdateCheck As MenuItem
End Class
