Imports System.Globalization

''' <summary>
''' One entry of the language box: the culture and the name shown for it.
''' </summary>
Public Class cls_CultureInfoDisplayItem
    Public Property CultureInfo As CultureInfo
    Public Property DisplayName As String

    Public Sub New(ByVal culture As CultureInfo, ByVal name As String)
        CultureInfo = culture
        DisplayName = name
    End Sub

    ' The combo box shows this text, so setting its Text to a stored name selects the item.
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class
