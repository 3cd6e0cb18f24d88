Imports Microsoft.Office.Interop
Imports btINIhelper.INIhelper

Module mdl_ExOLDataFiles
    Private m_MAPISession As Integer

    ''	<summary>
    ''	method AppPath
    ''	</summary>
    ''	<remarks>
    ''	</remarks>
    Public Function AppPath() As String

        Dim strTemp As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' Drops the file name and the trailing separator. Example: "C:\Tools\app.exe" gives
        ' "C:\Tools".
        Return Mid(strTemp, 1, InStrRev(strTemp, System.IO.Path.DirectorySeparatorChar) - 1)

    End Function 'AppPath	

    Public Sub ReadMail(ByVal lb As ListBox _
                        , ByVal StatusText As String _
                        , ByVal extrSubFolder As Boolean _
                        , ByVal strPath As String _
                        , ByVal tssl As ToolStripStatusLabel _
                        , ByVal tspb As ToolStripProgressBar)

        Dim strOutlookFolder As String
        Dim objNewOutlookApp As Outlook.Application
        Dim objNewNamespace As Outlook.NameSpace
        Dim objOutlookFolder As Outlook.MAPIFolder
        Dim i As Short = 0
        Dim y As Short = 0

        ' OpenFolder opens strOutlookFolder, the picked folder or the node chosen in the
        ' permanent folder list.
        ReDim FolderNames(1)

        ' Any failure up to the IPM.Note check, including a cancelled PickFolder that returns
        ' Nothing, ends in the single message under ErrH.
        On Error GoTo ErrH

        objNewOutlookApp = New Outlook.Application
        objNewNamespace = objNewOutlookApp.GetNamespace("MAPI")

        If pickFolderFlg Then
            objOutlookFolder = objNewNamespace.PickFolder
            strOutlookFolder = objOutlookFolder.FolderPath
        Else
            strOutlookFolder = "//" & StatusText
        End If

        ' Outlook paths use backslashes, while OpenFolder splits on "/".
        Do While InStr(strOutlookFolder, "\") > 0
            strOutlookFolder = Replace(strOutlookFolder, "\", "/")
        Loop

        If DevEnviron Then
            Stop
        End If

        OpenFolder(strOutlookFolder, objNewNamespace, objOutlookFolder)

        If objOutlookFolder.DefaultMessageClass = "IPM.Note" Then

            ' From here a failing item is skipped and the export goes on. Errors in this branch no
            ' longer reach ErrH.
            On Error Resume Next

            Dim objItemNote As Object
            Dim str_Path As String = String.Empty

            If Not System.IO.Directory.Exists(strPath) Then
                System.IO.Directory.CreateDirectory(strPath)
            End If

            ' Backslashes are dropped from the Outlook path to form one directory name. Example:
            ' "\\Mailbox\Inbox" becomes "MailboxInbox" under strPath.
            str_Path = Replace(objOutlookFolder.FolderPath, "\", "")
            str_Path = strPath & System.IO.Path.DirectorySeparatorChar & str_Path

            If Not System.IO.Directory.Exists(str_Path) Then
                System.IO.Directory.CreateDirectory(str_Path)
            End If

            y = objOutlookFolder.Items.Count

            For Each objItemNote In objOutlookFolder.Items

                i += 1

                ''progressbar control via toolstripcontrols
                tspb.Maximum = y
                ' Maximum is set just above each time, so Value (1..y) never exceeds it, which
                ' ProgressBar would reject. Example: the third of 40 items shows "3/40". i and y
                ' are Short, so they hold counts up to 32767.
                tspb.Value = i
                tssl.Text = tspb.Value & "/" & tspb.Maximum

                str_Path = Replace(objOutlookFolder.FolderPath, "\", "")
                str_Path = strPath & System.IO.Path.DirectorySeparatorChar & str_Path

                If Not System.IO.Directory.Exists(str_Path) Then
                    System.IO.Directory.CreateDirectory(str_Path)
                End If

                SaveAsMsg(objItemNote, str_Path, lb)
                objItemNote = Nothing
            Next

            ' Subfolders are exported only when both the licence check and the caller's flag are
            ' true. They nest under this folder's export directory.
            If LicCheck And extrSubFolder Then
                ReadSubFolders(objOutlookFolder, str_Path, lb)
            Else
            End If

            Application.DoEvents()
            StatusText = "Ready with the data extraction."
        Else
            StatusText = "This is not a mail folder type."
        End If

        Exit Sub

ErrH:
        MsgBox("Could not log-on OR open folder OR no data available.", MsgBoxStyle.Exclamation)
        Exit Sub
        Resume Next

    End Sub 'ReadMail

    ''' <summary>
    ''' Recurses into every child before exporting this level, so the deepest folders are written
    ''' first. Children of a skipped folder, such as those under Inbox, are still visited and
    ''' exported.
    ''' </summary>
    Public Sub ReadSubFolders(ByRef objOutlookFolder As Object, ByVal strFolder As String, ByVal lb As ListBox)

        Dim objChildFolder As Outlook.MAPIFolder
        Dim objSubFolder As Object
        Dim strSearchFolder As String = String.Empty

        On Error Resume Next

        If objOutlookFolder.Folders.Count > 0 Then
            For Each objSubFolder In objOutlookFolder.Folders
                strSearchFolder = strFolder & System.IO.Path.DirectorySeparatorChar & objSubFolder.Name
                ReadSubFolders(objSubFolder, strSearchFolder, lb)
            Next
        End If

        ' Only folders that reach the final Else are exported: mail-type folders whose name is not
        ' in the German or English list below. Every non-mail item type is skipped whatever its
        ' name.
        For Each objChildFolder In objOutlookFolder.Folders
            If ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Gelöschte Objekte") Or (objChildFolder.Name = "Deleted Items")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Posteingang") Or (objChildFolder.Name = "Inbox")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Postausgang") Or (objChildFolder.Name = "Outbox")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Gesendete Objekte") Or (objChildFolder.Name = "Sent Items")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Lokale Fehler") Or (objChildFolder.Name = "Local Error")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Konflikte") Or (objChildFolder.Name = "Conflicts")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olAppointmentItem)) Then 'Appointments
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olContactItem)) Then 'Contacts
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olJournalItem)) Then 'Journal
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olNoteItem)) Then 'Notes
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olTaskItem)) Then 'Tasks
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Entwürfe") Or (objChildFolder.Name = "Drafts")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "Junk-E-Mail") Or (objChildFolder.Name = "Junk E-mail")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olMailItem)) And ((objChildFolder.Name = "quarantine") Or (objChildFolder.Name = "Quarantine")) Then
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olPostItem)) Then 'Posts
            ElseIf ((objChildFolder.DefaultItemType = Outlook.OlItemType.olDistributionListItem)) Then 'Distribution lists
            Else
                Dim objItem As Object
                ' The Outlook folder name is used as given, without CleanString.
                strSearchFolder = strFolder & System.IO.Path.DirectorySeparatorChar & objChildFolder.Name
                If Not System.IO.Directory.Exists(strSearchFolder) Then
                    System.IO.Directory.CreateDirectory(strSearchFolder)
                End If

                For Each objItem In objChildFolder.Items
                    strSearchFolder = strFolder & System.IO.Path.DirectorySeparatorChar & objChildFolder.Name
                    If Not System.IO.Directory.Exists(strSearchFolder) Then
                        System.IO.Directory.CreateDirectory(strSearchFolder)
                    End If
                    SaveAsMsg(objItem, strSearchFolder, lb)
                    objItem = Nothing
                Next
            End If

            objChildFolder = Nothing
        Next

    End Sub 'ReadSubFolders

    ''' <summary>
    ''' Builds a .msg name from the subject (FileAs for contacts) and saves the item. DocumentItems
    ''' save their attachments instead, and all other types save nothing. An item whose name was
    ''' already exported in this run gets a number, e.g. "Offer (2).msg".
    ''' </summary>
    Private Sub SaveAsMsg(ByVal objItem As Object, ByVal strFolderPath As String, ByVal lb As ListBox)

        Dim strFilename As String = String.Empty
        Dim strBaseName As String
        Dim intCount As Short
        Dim objAttachment As Outlook.Attachment

        ''for debug reason remove the on error resume next line and insert a stop at the select case
        On Error Resume Next

        Err.Clear()
        If objItem Is Nothing Then
        Else
            Select Case TypeName(objItem)
                Case "AppointmentItem"
                    ' If folder plus subject is longer than 255, the subject is cut to 255 minus
                    ' the folder length. Example: a 200-character folder and an 80-character
                    ' subject keep 55 characters; the separator and ".msg" come on top.
                    strFilename = IIf((Len(strFolderPath & CleanString(objItem.Subject)) > 255), Left(CleanString(objItem.Subject), 255 - Len(strFolderPath)), CleanString(objItem.Subject)) & ".msg"
                Case "MailItem"
                    strFilename = IIf((Len(strFolderPath & CleanString(objItem.Subject)) > 255), Left(CleanString(objItem.Subject), 255 - Len(strFolderPath)), CleanString(objItem.Subject)) & ".msg"
                    ' If computing the name raised an error, it is rebuilt from the subject
                    ' without the length limit.
                    If Err.Number > 0 Then
                        strFilename = CleanString(objItem.Subject) & ".msg"
                    End If
                Case "NoteItem"
                    strFilename = CleanString(objItem.Subject) & ".msg"
                Case "TaskItem"
                    strFilename = CleanString(objItem.Subject) & ".msg"
                Case "ContactItem"
                    strFilename = CleanString(objItem.FileAs) & ".msg"
                Case "DocumentItem"
                    ' Each attachment is saved under its own cleaned file name. The DocumentItem
                    ' itself is not saved (see its empty case below).
                    For Each objAttachment In objItem.Attachments
                        Err.Clear()
                        strFilename = CleanString(objAttachment.FileName)
                        objAttachment.SaveAsFile(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                        If Err.Number = 0 Then lb.Items.Add(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                    Next
                Case Else
                    strFilename = ""
            End Select
            ' A name already listed in this run gets a number, so that items with the same subject
            ' do not overwrite each other's file.
            strBaseName = strFilename
            intCount = 1
            Do While TypeName(objItem) <> "DocumentItem" And lb.Items.Contains(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                intCount += 1
                strFilename = Left(strBaseName, Len(strBaseName) - 4) & " (" & intCount & ").msg"
            Loop
            ' This second Select does the saving. A path is added to the list only when its
            ' SaveAs succeeded.
            Err.Clear()
            Select Case TypeName(objItem)
                Case "AppointmentItem"
                    objItem.SaveAs(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                    If Err.Number = 0 Then lb.Items.Add(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                Case "MailItem"
                    objItem.SaveAs(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                    If Err.Number = 0 Then lb.Items.Add(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                Case "NoteItem"
                    objItem.SaveAs(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                    If Err.Number = 0 Then lb.Items.Add(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                Case "TaskItem"
                    objItem.SaveAs(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                    If Err.Number = 0 Then lb.Items.Add(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                Case "ContactItem"
                    objItem.SaveAs(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                    If Err.Number = 0 Then lb.Items.Add(strFolderPath & System.IO.Path.DirectorySeparatorChar & strFilename)
                Case "DocumentItem"
                Case Else
                    strFilename = ""
            End Select
            Err.Clear()
        End If

    End Sub 'SaveAsMsg

    ''' <summary>
    ''' Replaces or drops the characters Windows forbids in file names, turns brackets into
    ''' parentheses, removes underscores and commas, then trims. Example: "Re: [Offer] a/b?" becomes
    ''' "Re (Offer) a-b". An empty subject gives the file name ".msg".
    ''' </summary>
    Private Function CleanString(ByVal strData As String) As String

        strData = Replace(strData, "_", "")
        strData = Replace(strData, "´", "'")
        strData = Replace(strData, "`", "'")
        strData = Replace(strData, "{", "(")
        strData = Replace(strData, "[", "(")
        strData = Replace(strData, "]", ")")
        strData = Replace(strData, "}", ")")
        strData = Replace(strData, "/", "-")
        strData = Replace(strData, "\", "-")
        strData = Replace(strData, ":", "")
        strData = Replace(strData, ",", "")
        strData = Replace(strData, "*", "'")
        strData = Replace(strData, "?", "")
        strData = Replace(strData, Chr(34), "'")
        strData = Replace(strData, "<", "")
        strData = Replace(strData, ">", "")
        strData = Replace(strData, "|", "")

        CleanString = Trim(strData)

    End Function 'CleanString

    ''' <summary>
    ''' Walks a slash-separated path from the namespace root. Example: "//Mailbox/Inbox/Projects"
    ''' strips the leading slashes, looks up "Mailbox" in objNS.Folders, then "Inbox" and "Projects"
    ''' in each child's Folders. objFolder is only reassigned inside the loop, so an empty path
    ''' leaves it as passed in.
    ''' </summary>
    Public Sub OpenFolder(ByVal sSpecFolder As String, ByVal objNS As Object, ByRef objFolder As Object)

        Dim sDir As String
        Dim sParentFolder As String = ""
        Dim bFirst As Boolean

        On Error GoTo ErrHandler

        bFirst = True

        Do While Mid$(sSpecFolder, 1, 1) = "/"
            sSpecFolder = Mid$(sSpecFolder, 2)
        Loop

        Do Until sSpecFolder = ""
            If InStr(sSpecFolder, "/") > 0 Then
                sDir = Mid$(sSpecFolder, 1, (InStr(sSpecFolder, "/") - 1))
                sSpecFolder = Mid(sSpecFolder, InStr(sSpecFolder, "/") + 1)
            Else
                sDir = sSpecFolder
                sSpecFolder = ""
            End If

            If bFirst Then
                bFirst = False
                'This is the recursive part. If this is the parent folder we need
                'to adjuest accordingly
                If InStr(sDir, "|") > 0 Then
                    sParentFolder = Mid(sDir, InStr(sDir, "|") + 1)
                    sDir = Left(sDir, InStr(sDir, "|") - 1)
                End If

                'Here we wrap the objNS object. When this method is called initialy it will be 
                'the Outlook.MAPIData.Folders level but then consequent calls will be done to 
                'correct level
                objFolder = objNS.Folders(sDir)
            Else
                objFolder = objFolder.Folders(sDir)
            End If
        Loop

        Exit Sub
ErrHandler:
        ' A path segment that does not exist is created in Outlook with Folders.Add, so opening a
        ' path can add folders to the mailbox. Resume Next then carries on with the next segment
        ' below the new folder.
        If Err.Number = -2147221233 Then
            'This is the case when folder does not exists in the current level.
            'Note that if the current level is the Outlook.MAPIData.Folders one, we will
            'get access only to the default folders
            objFolder = objFolder.Folders.Add(sDir)
            Resume Next
        End If
        ' Any other error ends the sub with objFolder set to Nothing, so the caller does not use
        ' a level above the one asked for.
        If Err.Number = 424 Then
            'This error can be ignored. It is due to the fact that we have already
            'reached destination container and still have sub folder to resolve. This
            'is the case when the main container is ´passed by reference and it is 
            'not in sync with the rest of the recursisve call-stack
            Resume Next
        End If
        objFolder = Nothing

    End Sub 'OpenFolder

    Private Sub LogOn()

        Dim RetCode As Integer
        Dim objSelf As New cls_SelfmadeClass
        Dim UserName As String
        Dim UserPWD As String

        objSelf.SucheKeyInSYSDirect("Profile", "UserName", SuchKeyValue, IniFileName)
        UserName = SuchKeyValue(1)
        objSelf.SucheKeyInSYSDirect("Profile", "Password", SuchKeyValue, IniFileName)
        UserPWD = SuchKeyValue(1)

        ' A session handle of 0 means none is held, so repeated calls log on only once.
        If m_MAPISession = 0 Then
            RetCode = SmMAPI.SmMAPI.MAPILogon(0, UserName, UserPWD, 1, 0, m_MAPISession)
        End If

    End Sub 'LogOn

    Private Sub LogOff()

        Dim RetCode As Integer

        If m_MAPISession > 0 Then
            RetCode = SmMAPI.SmMAPI.MAPILogoff(m_MAPISession, 0, 0, 0)
            ' Resetting to 0 makes a second LogOff do nothing.
            m_MAPISession = 0
        End If

    End Sub 'LogOff

    Public Sub SetHourglass(ByVal flag As Boolean)

        If flag Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Else
            Windows.Forms.Cursor.Current = Cursors.Default
        End If

        ' DoEvents lets the cursor change show before long work starts.
        Application.DoEvents()

    End Sub 'SetHourglass

    Public Function GetHOMEPath() As String

        Dim str_Temp As String = ""

        ' Finds "\BIN" in the uppercased startup path and cuts the real one there. Example:
        ' "C:\Apps\Tool\bin\Debug" gives "C:\Apps\Tool". Without "\BIN", Left receives -1 and raises
        ' an error.
        str_Temp = Left(Windows.Forms.Application.StartupPath, InStr(GetStartupPath, System.IO.Path.DirectorySeparatorChar & "BIN") - 1)

        Return str_Temp

    End Function 'GetHOMEPath

    Public Function GetStartupPath() As String

        Dim str_Temp As String = ""

        str_Temp = UCase(Windows.Forms.Application.StartupPath)
        Return str_Temp

    End Function 'GetStartupPath

    Public Sub CheckOS_PlattForm()

        Dim objSystem As Systeem
        Dim intMajor As Short
        Dim intMinor As Short
        Dim strPlatform As String = ""

        objSystem = New Systeem

        Try     'Windows Version checken
            objSystem.WinVer(intMajor, intMinor, strPlatform)
            PlatformType = strPlatform
        Catch ex As Exception
            ' Failures are shown, not rethrown. PlatformType then keeps its earlier value.
            msg = ex.Message & vbCrLf
            msg &= ex.StackTrace
            MsgBox(msg, MsgBoxStyle.Critical)
        End Try

    End Sub 'CheckOS_PlattForm

    '' =Func. =
    ''1 = CreateKey        - Schlüssel (Hauptpfad/Unterschlüssel) anlegen - RegKey/RegValue nicht benötigt
    ''2 = ModifyValue      - Vorhandenen Schlüssel verändern - Schlüssel (SrcRegPath/NewRegPath/RegKey/nicht as gleichnamig spezifiziert) RegValue = Veränderung
    ''3 = AddValue          - Neuen Schlüssel anlegen + setzen - Schlüssel (SrcRegPath/NewRegPath/RegKey/RegValue)
    ''4 = DeleteKeyValue   - Vorhandener Schlüssel löschen - Schlüssel (SrcRegPath/NewRegPath/RegKey)
    ''5 = DeleteKey         - Vorhandenen Unterschlüssel + Key löschen - Schlüssel (SrcRegPath=NewRegPath)
    Public Sub SetRegValue(ByRef func As Short, ByRef hKey As Integer, ByRef SrcRegPath As String _
                           , ByRef NewRegPath As String, ByRef RegKey As String, ByRef RegValue As String)
        ' RegKey ändern oder anlegen

        ' X=func
        ' HIVE wie üblich bei hKey (sinnvollerweise HKEY_LOCAL_MACHINE oder HKEY_CURRENT_USER)
        ' Pfad unter SrcRegPath (im Beispiel "Software\Microsoft\Windows\CurrentVersion\Run")
        ' Unterkey unter NewRegPath (im Beispiel "TestName")
        ' Key unter RegKey (im Beispiel "UTPM")
        ' Value unter RegValue (im Beispiel "C:\WINNT\system32\notepad.exe")

        Dim lpdwDisposition As Integer
        Dim phkResult As Integer
        Dim lpSecurityAttributes As SECURITY_ATTRIBUTES

        On Error GoTo CommandError

        Dim ret As Short

        ' Every branch first calls RegCreateKeyEx, which opens the key or creates it when missing,
        ' so the delete functions 4 and 5 also create the parent path if it is absent.
        Select Case func
            Case 1
                ret = CShort(RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, lpSecurityAttributes, phkResult, lpdwDisposition))

            Case 2
                RegCreateKeyEx(hKey, "" & SrcRegPath & NewRegPath & "\", 0, "", 0, 63, lpSecurityAttributes, phkResult, lpdwDisposition)  ' Unterkey anlegen
                ' The byte count includes one extra for the terminating null.
                ret = RegSetValueEx(phkResult, RegKey, 0, 1, RegValue, Len(RegValue) + 1)              ' Key anlegen

            Case 3
                RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, lpSecurityAttributes, phkResult, lpdwDisposition)  ' Unterkey anlegen
                ret = RegSetValueEx(phkResult, RegKey, 0, 1, RegValue, Len(RegValue) + 1)

            Case 4
                RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, lpSecurityAttributes, phkResult, lpdwDisposition)
                ret = RegDeleteValue(phkResult, RegKey)              ' KeyValue löschen

            Case 5
                RegCreateKeyEx(hKey, SrcRegPath, 0, "", 0, 63, lpSecurityAttributes, phkResult, lpdwDisposition)
                ret = RegDeleteKey(phkResult, NewRegPath)            ' Unterkey + Key löschen

        End Select
        ' One close covers all branches. A func outside 1 to 5 opens no key and leaves phkResult
        ' at 0.
        RegCloseKey(phkResult)                                   ' Schlüssel schließen
        Exit Sub

CommandError:
        Select Case MsgBox("ERROR #" & Str(Err.Number) & " : " & ErrorToString() & vbCrLf & "Please exit and try again.")
            Case vbOK

        End Select

    End Sub 'SetRegVale

    Public Sub CheckVersion(ByRef frm As System.Windows.Forms.Form)

        Dim strTitle As String
        Dim objAssInfo As AssemblyInfo

        objAssInfo = New AssemblyInfo
        strTitle = objAssInfo.Product

        LicFileName = HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI"
        If System.IO.File.Exists(LicFileName) Then
            LicCheck = CheckLicence()
        Else
            LicCheck = False
        End If

        If DevEnviron Then
            LicCheck = True     ' debug for custom dev.
        End If

        ' This runs on every unlicensed start, including when the file exists but fails the check.
        If Not LicCheck Then
            strTitle = AddTitle(objAssInfo.Product())
            CreateLicenceTemplate()
        End If

        frm.Text = strTitle

    End Sub 'CheckVersion

    Public Function AddTitle(ByRef Title As String) As String

        If Not LicCheck Then
            ' The suffix is uppercased, giving " - [NICHT REGISTRIERTE VERSION]".
            Return Title + UCase(" - [Nicht registrierte Version]")
        Else
            Return Title
        End If

    End Function 'AddTitle

    Public Function CheckLicence() As Boolean

        Dim RC As Short
        Dim Result As Short
        Dim LMC As New btLMClient.LMC

        ''Die Versionen 0 bis 6 dienen zur Unterscheidung verschiedener Release und werden von dieser Computer Assoziates lizenz methode nicht benötigt.
        RC = 1      ''0=Demo 1=FullVersion
        ''	{u}Benötigte Parameter:{/u}
        ''	GenericVolSerialNo
        ''	Factor1
        ''	Factor2

        LMC.GenericVolSerialNo = "66406533"
        LMC.Factor1 = 1.89
        LMC.Factor2 = 1.12
        LMC.LicenceFile = LicFileName
        LMC.ApplName = System.Windows.Forms.Application.ProductName
        Result = LMC.GenLicence(RC, False)
        ''will Ergebnis sein:
        ''	0 = ( Result = 0 ): ist alles OK, dann kann der Nutzer die ganze Version verwenden
        ''	1 = ( Result = 1 ): dann ist die Programminstallation falsch, der Nutzer soll neu installieren
        ''	2 = ( Result = 2 ): dann ist die Lizenz abgelaufen, dann werden wieder Unterfunktionen gesperrt (Shareware-Version)
        ''	3 = ( Result = 3 ): dann hat der Nutzer die max. Programmstarts ausgeschöpft, das Programm seinerseits startet normal, kann aber danach nur die Unterfunktionen nutzen, die für die Demoversion freigegeben sind

        If DevEnviron Then
            '' Demo zum Ablaufenden Key
            Result = 0
        End If

        ' 0 means licensed. 1 returns False without a message, and 2 and 3 show a message. Any
        ' other value falls through and returns the default False, also without a message.
        If Result = 0 Then
            ''alles OK
            Return True
        ElseIf Result = 1 Then      '' soll nie eintreten, sonst Installation wiederholen
            Return False
        ElseIf Result = 2 Then      '' Lizenz nicht mehr gültig, aktivierte Version zurückstufen ( Shareware )
            CheckLicence = False
            msg = "Das Gültigkeitsdatum wurde überschritten (Lizenz ist ungültig)." & vbCrLf
            msg &= "Schade eigentlich, somit wird die SHAREWARE-Version initialisiert."
            MsgBox(msg, MsgBoxStyle.Exclamation)
        ElseIf Result = 3 Then      '' Anzahl der Installationsausführungen erreicht, Funktionen sperren
            CheckLicence = False
            msg = "Die max. Anzahl an Ausführungen der Anwendung wurde erreicht." & vbCrLf
            msg &= "Schade eigentlich, somit wird die SHAREWARE-Version initialisiert."
            MsgBox(msg, MsgBoxStyle.Exclamation)
        End If

    End Function 'CheckLicence

    Public Sub CreateLicenceTemplate()

        Dim Result As Short
        Dim LMC As New btLMClient.LMC

        Result = 2      ''0=Demo 1=FullVersion
        ''	{u}Benötigte Parameter:{/u}
        ''	GenericVolSerialNo
        ''	Factor1
        ''	Factor2

        LMC.GenericVolSerialNo = "1324354657"
        LMC.Factor1 = 9.843
        LMC.Factor2 = 9.4937
        LMC.LicenceFile = LicFileName
        LMC.ApplName = System.Windows.Forms.Application.ProductName
        ' Each part is padded to two digits, and only the last two are kept. Example: 3.5 gives
        ' "03.05", and a part of 123 gives "23".
        LMC.ApplVersion = Right("00" & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart, 2) & "." & Right("00" & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart, 2)
        LMC.strExpDate = Format(Date.Now, "dd.MM.yyyy")
        LMC.ExecLimit = "999"
        LMC.CreateEmptyLicenceFile()

    End Sub 'CreateLicenceTemplate

    Public Function IsOutlookInstalled() As Boolean

        Try
            Dim rkClasses As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
            Dim rkApp As Microsoft.Win32.RegistryKey = rkClasses.OpenSubKey("Outlook.Application")

            If (rkApp Is Nothing) Then
                IsOutlookInstalled = False
            Else
                IsOutlookInstalled = True
            End If

            ' When the key is missing, rkApp is Nothing and Close throws. The Catch then returns
            ' False, the same result.
            rkApp.Close()

        Catch
            IsOutlookInstalled = False
        End Try

    End Function 'IsOutlookInstalled

End Module
