' Stand-in for the maker's btINIhelper library, which cannot be had here: reads and writes
' the keys of an INI file ([Section] lines, Key=Value lines), keeping the rest of the file.
Imports System.Collections.Generic
Imports System.IO

Namespace btINIhelper

    Public Class INIhelper

        ''' <summary>
        ''' The value of Key in Section, or "" when the file, the section or the key is missing.
        ''' </summary>
        Public Function ReadIniValue(ByVal Section As String, ByVal Key As String, ByVal FileName As String) As String
            If Not File.Exists(FileName) Then Return ""
            Dim inSection As Boolean = False
            For Each line As String In File.ReadAllLines(FileName)
                Dim t As String = line.Trim()
                If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                    inSection = String.Equals(t.Substring(1, t.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
                ElseIf inSection AndAlso t.Contains("=") Then
                    If String.Equals(t.Substring(0, t.IndexOf("="c)).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                        Return t.Substring(t.IndexOf("="c) + 1).Trim()
                    End If
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Sets Key in Section to Value, creating the file, the section or the key when missing.
        ''' </summary>
        Public Sub WriteIniValue(ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal FileName As String)
            Dim lines As New List(Of String)
            If File.Exists(FileName) Then lines.AddRange(File.ReadAllLines(FileName))
            Dim sectionEnd As Integer = -1
            Dim inSection As Boolean = False
            For i As Integer = 0 To lines.Count - 1
                Dim t As String = lines(i).Trim()
                If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                    inSection = String.Equals(t.Substring(1, t.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
                    If inSection Then sectionEnd = i + 1
                ElseIf inSection Then
                    If t.Contains("=") AndAlso String.Equals(t.Substring(0, t.IndexOf("="c)).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                        lines(i) = Key & "=" & Value
                        File.WriteAllLines(FileName, lines)
                        Return
                    End If
                    If t.Length > 0 Then sectionEnd = i + 1
                End If
            Next
            If sectionEnd < 0 Then
                lines.Add("[" & Section & "]")
                sectionEnd = lines.Count
            End If
            lines.Insert(sectionEnd, Key & "=" & Value)
            File.WriteAllLines(FileName, lines)
        End Sub

    End Class

End Namespace
