''' <summary>
''' Operating system facts for CheckOS_PlattForm.
''' </summary>
Public Class Systeem
    ''' <summary>
    ''' Results come back through the ByRef arguments; Platform gets the PlatformID name, such as
    ''' "Win32NT".
    ''' </summary>
    Public Sub WinVer(ByRef Major As Short, ByRef Minor As Short, ByRef Platform As String)
        Major = CShort(Environment.OSVersion.Version.Major)
        Minor = CShort(Environment.OSVersion.Version.Minor)
        Platform = Environment.OSVersion.Platform.ToString()
    End Sub
End Class
