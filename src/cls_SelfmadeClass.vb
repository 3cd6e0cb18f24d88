Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Outlook = Microsoft.Office.Interop.Outlook

Imports System.IO
Imports Microsoft.Win32

Imports btINIhelper

Public Class cls_SelfmadeClass

    ''' <summary>
    ''' Opens a picker filtered to Word, RTF and PDF files; the dialog result is not checked, so the
    ''' caller gets an empty string when the user cancels and must test for it.
    ''' </summary>
    Function GetFileName(ByVal OpenFolder As String) As String
        Dim SelFile As New OpenFileDialog
        ' OpenFolder must not be Nothing, because its Length is read before the fallback to the
        ' application path.
        If OpenFolder.Length = 0 Then OpenFolder = AppPath()
        With SelFile
            .InitialDirectory = OpenFolder
            .Filter = "MS Word-Dateien (*.DOC, *.DOCX, *.DOCM)|*.DOC; *.DOCX; *.DOCM|Rich Text Format (*.RTF)|*.RTF|Adobe PDF-Dateien(*.PDF)|*.PDF"
            .Title = "Verzeichnis wählen..."
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()
        End With
        Return SelFile.FileName
    End Function

    ''' <summary>
    ''' Same flow as GetFileName but with an all-files filter, for choosing an image.
    ''' </summary>
    Function GetImageFileName(ByVal OpenFolder As String) As String
        Dim SelFile As New OpenFileDialog
        If OpenFolder.Length = 0 Then OpenFolder = AppPath()
        With SelFile
            .InitialDirectory = OpenFolder
            .Filter = "All Dateien(*.*)|*.*"
            .Title = "Bilddatei wählen..."
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()
        End With
        Return SelFile.FileName
    End Function

    ''' <summary>
    ''' Save dialog for text files that starts in the application path; the returned name is empty
    ''' if the user cancels.
    ''' </summary>
    Function PutFileName() As String
        Dim SelFile As New SaveFileDialog
        With SelFile
            .InitialDirectory = AppPath()
            .Filter = "TXT-Dateien (*.TXT)|*.TXT|Alle (*.*)|*.*"
            .Title = "Textdatei angeben..."
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()
        End With
        Return SelFile.FileName
    End Function

    Function GetPathName(ByVal startPath As String) As String
        Dim SelFolder As New FolderBrowserDialog
        With SelFolder
            .SelectedPath = startPath
            .ShowDialog()
            ' SelectedPath was seeded with startPath, so on cancel the start path comes back
            ' unchanged.
            Return .SelectedPath
        End With

    End Function

    Public Function IsInIDE() As Boolean
        ' The result depends only on whether a Dev.txt file exists in the home folder, not on any
        ' debugger check.
        If File.Exists(GetHOMEPath() & Path.DirectorySeparatorChar & "Dev.txt") Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function SaveFileName() As String
        Dim SelFile As New SaveFileDialog
        With SelFile
            .InitialDirectory = AppPath()
            .Filter = "All files (*.*)|*.*"
            .FilterIndex = 2
            .RestoreDirectory = True
            .ShowDialog()
        End With
        Return SelFile.FileName
    End Function

    Public Sub SucheKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue() As String, ByRef Datei As String)

        SuchKeyValueAnzahl = 1

        ' Clears slots 1 to 400, so SuchKeyValue needs an upper bound of at least 400; slot 0 is
        ' left alone.
        Do
            SuchKeyValue(SuchKeyValueAnzahl) = ""
            SuchKeyValueAnzahl += 1
        Loop While SuchKeyValueAnzahl <= 400

        Dim SysIni As New btINIhelper.INIhelper

        ' Only slot 1 receives a value, read from key KName exactly as given.
        SuchKeyValue(1) = SysIni.ReadIniValue(sName, KName, Datei)

    End Sub

    Public Sub SucheKeyInSYS(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue() As String, ByRef Datei As String)

        SuchKeyValueAnzahl = 1

        Do
            SuchKeyValue(SuchKeyValueAnzahl) = ""
            SuchKeyValueAnzahl += 1
        Loop While SuchKeyValueAnzahl <= 400

        Dim SysIni As New btINIhelper.INIhelper

        SuchKeyValueAnzahl = 1
        ' Reads numbered keys: with KName "Pfad", slots 1 to 400 get the values of keys Pfad1
        ' through Pfad400 in section sName.
        Do
            SuchKeyValue(SuchKeyValueAnzahl) = SysIni.ReadIniValue(sName, KName & SuchKeyValueAnzahl, Datei)
            SuchKeyValueAnzahl += 1
        Loop While SuchKeyValueAnzahl <= 400

    End Sub

    Public Sub PutKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef Def As String, ByRef Datei As String)

        Dim SysIni As New btINIhelper.INIhelper

        ' Def is trimmed before writing, so leading and trailing spaces are never stored.
        SysIni.WriteIniValue(sName, KName, Def.Trim, Datei)

    End Sub

End Class
