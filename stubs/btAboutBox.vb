' Stand-in for the maker's btAbout library, which cannot be had here: the About box that the
' main form keeps hidden, fills and shows; its OK button hides it again.
Namespace btAbout

    Public Class btAboutBox
        Inherits UserControl

        Public lblTitle As New Label With {.Location = New Point(12, 10), .Size = New Size(432, 24), .Font = New Font(SystemFonts.DefaultFont.FontFamily, 12, FontStyle.Bold)}
        Public lblTitle2 As New Label With {.Location = New Point(12, 36), .Size = New Size(432, 18)}
        Public lblJobDescr As New Label With {.Location = New Point(12, 56), .Size = New Size(432, 32)}
        Public lblVersion As New Label With {.Location = New Point(12, 90), .Size = New Size(432, 18)}
        Public lblBT As New Label With {.Location = New Point(12, 110), .Size = New Size(432, 18)}
        Public lblWWW As New Label With {.Location = New Point(12, 130), .Size = New Size(432, 18)}
        Public lblRegTitle As New Label With {.Location = New Point(12, 154), .Size = New Size(432, 18), .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Public lblINIFileName As New Label With {.Location = New Point(12, 174), .Size = New Size(432, 18)}
        Public txtLicence As New TextBox With {.Location = New Point(12, 194), .Size = New Size(340, 70), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
        Public WithEvents btnOK As New Button With {.Location = New Point(364, 234), .Size = New Size(80, 30), .Text = "OK"}

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Size = New Size(456, 276)
            Controls.AddRange(New Control() {lblTitle, lblTitle2, lblJobDescr, lblVersion, lblBT, lblWWW, lblRegTitle, lblINIFileName, txtLicence, btnOK})
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            Hide()
        End Sub
    End Class

End Namespace
