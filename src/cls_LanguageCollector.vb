Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Resources

''' <summary>
''' Collects the languages that the program ships resources for: its neutral language and each
''' satellite assembly beside it.
''' </summary>
Public Class cls_LanguageCollector

    Public Enum LanguageNameDisplay
        ' English and native name, e.g. "German (Deutsch)"; one name when both are the same.
        EnglishNativeBoth
    End Enum

    Public Function GetLanguages(ByVal display As LanguageNameDisplay, ByRef count As Integer) As cls_CultureInfoDisplayItem()
        Dim asm As [Assembly] = GetType(cls_LanguageCollector).Assembly
        Dim cultures As New List(Of CultureInfo)
        Dim neutral As NeutralResourcesLanguageAttribute = CType(Attribute.GetCustomAttribute(asm, GetType(NeutralResourcesLanguageAttribute)), NeutralResourcesLanguageAttribute)
        cultures.Add(New CultureInfo(neutral.CultureName))

        Dim satelliteName As String = asm.GetName().Name & ".resources.dll"
        For Each dir As String In Directory.GetDirectories(Path.GetDirectoryName(asm.Location))
            If File.Exists(Path.Combine(dir, satelliteName)) Then
                Try
                    cultures.Add(New CultureInfo(Path.GetFileName(dir)))
                Catch ex As ArgumentException
                    ' not a culture folder
                End Try
            End If
        Next

        Dim items As New List(Of cls_CultureInfoDisplayItem)
        For Each culture As CultureInfo In cultures
            Dim name As String = culture.EnglishName
            If culture.NativeName <> culture.EnglishName Then name &= " (" & culture.NativeName & ")"
            items.Add(New cls_CultureInfoDisplayItem(culture, name))
        Next
        count = items.Count
        Return items.ToArray()
    End Function
End Class
