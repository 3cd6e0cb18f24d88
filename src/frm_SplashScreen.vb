Imports System.Windows.Forms
Public NotInheritable Class frm_SplashScreen

    ''' <summary>
    ''' The version label's designer text is used as a format string, e.g. version 4.8 shows as
    ''' "Version 4.08".
    ''' </summary>
    Private Sub frm_SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '  Set up the dialog text at runtime according to the application's assembly information.

        'Application title
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' Format version information using the current UI culture's formatting rules
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        ' Copyright info
        Copyright.Text = My.Application.Info.Copyright
        ' Closes after five seconds unless a click closes it first.
        timSplash.Interval = 5000
        timSplash.Enabled = True
    End Sub

    ''' <summary>
    ''' A click on the picture or any label closes the splash early.
    ''' </summary>
    Private Sub MainLayoutPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainLayoutPanel.Click, Copyright.Click, ApplicationTitle.Click, Version.Click
        Me.Close()
    End Sub

    Private Sub timSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSplash.Tick
        Me.Close()
    End Sub
End Class
