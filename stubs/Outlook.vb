' Plain stand-in for the part of Outlook's interop library that the program calls: Outlook is a
' host program that this machine lacks, and there is no COM. It reads a mail store from a folder
' on disk named by the environment variable OUTLOOK_STORE: each folder at its top is a store,
' each folder below a store an Outlook folder, each file an item. The extension gives the item's
' kind (.mail, .appt, .task, .note, .contact; any other file is a document), a "Subject:" line
' its subject and a "FileAs:" line a contact's name. OUTLOOK_PICK_FOLDER names the folder that
' PickFolder returns, by its path below the store root, such as "Personal Folder/Inbox".
Imports System.Collections
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
        olJournalItem = 4
        olNoteItem = 5
        olPostItem = 6
        olDistributionListItem = 7
    End Enum

    Public Class Application
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace](Environment.GetEnvironmentVariable("OUTLOOK_STORE"))
        End Function
    End Class

    Public Class [NameSpace]
        Private ReadOnly m_Root As String

        Friend Sub New(ByVal Root As String)
            m_Root = Root
        End Sub

        ''' <summary>The stores.</summary>
        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(m_Root, Nothing)
            End Get
        End Property

        ''' <summary>Outlook's folder dialog: the folder that OUTLOOK_PICK_FOLDER names, else Nothing as if cancelled.</summary>
        Public Function PickFolder() As MAPIFolder
            Dim picked As String = Environment.GetEnvironmentVariable("OUTLOOK_PICK_FOLDER")
            If String.IsNullOrEmpty(m_Root) OrElse String.IsNullOrEmpty(picked) Then Return Nothing
            Dim folder As MAPIFolder = Nothing
            For Each part As String In picked.Split(New Char() {"/"c, "\"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim dir As String = Path.Combine(If(folder Is Nothing, m_Root, folder.Dir), part)
                If Not Directory.Exists(dir) Then Return Nothing
                folder = New MAPIFolder(dir, folder)
            Next
            Return folder
        End Function
    End Class

    Public Class MAPIFolder
        Friend ReadOnly Dir As String
        Private ReadOnly m_Parent As MAPIFolder

        Friend Sub New(ByVal Dir As String, ByVal Parent As MAPIFolder)
            Me.Dir = Dir
            m_Parent = Parent
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(Dir)
            End Get
        End Property

        ''' <summary>As Outlook writes it, such as "\\Personal Folder\Inbox".</summary>
        Public ReadOnly Property FolderPath As String
            Get
                Return If(m_Parent Is Nothing, "\\", m_Parent.FolderPath & "\") & Name
            End Get
        End Property

        ''' <summary>Follows the name, as with Outlook's default folders; any other folder holds mail.</summary>
        Public ReadOnly Property DefaultItemType As OlItemType
            Get
                Select Case Name
                    Case "Calendar", "Kalender" : Return OlItemType.olAppointmentItem
                    Case "Contacts", "Kontakte" : Return OlItemType.olContactItem
                    Case "Tasks", "Aufgaben" : Return OlItemType.olTaskItem
                    Case "Journal" : Return OlItemType.olJournalItem
                    Case "Notes", "Notizen" : Return OlItemType.olNoteItem
                    Case Else : Return OlItemType.olMailItem
                End Select
            End Get
        End Property

        Public ReadOnly Property DefaultMessageClass As String
            Get
                Return New String() {"IPM.Note", "IPM.Appointment", "IPM.Contact", "IPM.Task", "IPM.Activity", "IPM.StickyNote"}(DefaultItemType)
            End Get
        End Property

        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(Dir, Me)
            End Get
        End Property

        Public ReadOnly Property Items As Items
            Get
                Return New Items(Dir)
            End Get
        End Property
    End Class

    Public Class Folders
        Implements IEnumerable

        Private ReadOnly m_Dir As String
        Private ReadOnly m_Parent As MAPIFolder

        Friend Sub New(ByVal Dir As String, ByVal Parent As MAPIFolder)
            m_Dir = Dir
            m_Parent = Parent
        End Sub

        Private Function List() As MAPIFolder()
            If String.IsNullOrEmpty(m_Dir) OrElse Not Directory.Exists(m_Dir) Then Return New MAPIFolder() {}
            Dim dirs As String() = Directory.GetDirectories(m_Dir)
            Array.Sort(dirs, StringComparer.Ordinal)
            Return Array.ConvertAll(dirs, Function(d) New MAPIFolder(d, m_Parent))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Length
            End Get
        End Property

        ''' <summary>By 1-based index or by name; a name that is not there raises MAPI_E_NOT_FOUND.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As MAPIFolder
            Get
                If TypeOf Index Is String Then
                    For Each f As MAPIFolder In List()
                        If String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                    Throw New COMException("The attempted operation failed. An object could not be found.", &H8004010F)
                End If
                Return List()(CInt(Index) - 1)
            End Get
        End Property

        Public Function Add(ByVal Name As String) As MAPIFolder
            Dim dir As String = Path.Combine(m_Dir, Name)
            Directory.CreateDirectory(dir)
            Return New MAPIFolder(dir, m_Parent)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class

    Public Class Items
        Implements IEnumerable

        Private ReadOnly m_Files As String()

        Friend Sub New(ByVal Dir As String)
            m_Files = Directory.GetFiles(Dir)
            Array.Sort(m_Files, StringComparer.Ordinal)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Files.Length
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Array.ConvertAll(m_Files, AddressOf ItemFile.Open).GetEnumerator()
        End Function
    End Class

    ''' <summary>An item read from its file.</summary>
    Public MustInherit Class ItemFile
        Protected ReadOnly m_File As String

        Protected Sub New(ByVal File As String)
            m_File = File
        End Sub

        Friend Shared Function Open(ByVal File As String) As ItemFile
            Select Case Path.GetExtension(File).ToLowerInvariant()
                Case ".mail" : Return New MailItem(File)
                Case ".appt" : Return New AppointmentItem(File)
                Case ".task" : Return New TaskItem(File)
                Case ".note" : Return New NoteItem(File)
                Case ".contact" : Return New ContactItem(File)
                Case Else : Return New DocumentItem(File)
            End Select
        End Function

        ''' <summary>The rest of the first line that starts with Name and a colon, or "".</summary>
        Protected Function Field(ByVal Name As String) As String
            For Each line As String In System.IO.File.ReadAllLines(m_File)
                If line.StartsWith(Name & ":", StringComparison.OrdinalIgnoreCase) Then Return line.Substring(Name.Length + 1).Trim()
            Next
            Return ""
        End Function

        ''' <summary>Writes the item to that file.</summary>
        Public Sub SaveAs(ByVal Path As String, Optional ByVal Type As Object = Nothing)
            System.IO.File.Copy(m_File, Path, True)
        End Sub
    End Class

    Public MustInherit Class SubjectItem
        Inherits ItemFile

        Protected Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub

        Public ReadOnly Property Subject As String
            Get
                Return Field("Subject")
            End Get
        End Property
    End Class

    Public Class MailItem
        Inherits SubjectItem
        Friend Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub
    End Class

    Public Class AppointmentItem
        Inherits SubjectItem
        Friend Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub
    End Class

    Public Class TaskItem
        Inherits SubjectItem
        Friend Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub
    End Class

    Public Class NoteItem
        Inherits SubjectItem
        Friend Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub
    End Class

    Public Class ContactItem
        Inherits ItemFile
        Friend Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub

        Public ReadOnly Property FileAs As String
            Get
                Return Field("FileAs")
            End Get
        End Property
    End Class

    ''' <summary>Any other file: a document whose one attachment is the file itself.</summary>
    Public Class DocumentItem
        Inherits ItemFile
        Friend Sub New(ByVal File As String)
            MyBase.New(File)
        End Sub

        Public ReadOnly Property Attachments As Attachment()
            Get
                Return New Attachment() {New Attachment(m_File)}
            End Get
        End Property
    End Class

    Public Class Attachment
        Private ReadOnly m_File As String

        Friend Sub New(ByVal File As String)
            m_File = File
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return Path.GetFileName(m_File)
            End Get
        End Property

        Public Sub SaveAsFile(ByVal Path As String)
            File.Copy(m_File, Path, True)
        End Sub
    End Class

End Namespace
