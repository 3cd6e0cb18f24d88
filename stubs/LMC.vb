' Stand-in for the maker's licence manager client btLMClient, which cannot be had here. It
' always refuses: GenLicence answers 1 whatever it is given, and no key, date, file or setting
' makes it pass. CreateEmptyLicenceFile writes the licence template, which holds no key.
Namespace btLMClient

    Public Class LMC
        Public Property GenericVolSerialNo As String
        Public Property Factor1 As Double
        Public Property Factor2 As Double
        Public Property LicenceFile As String
        Public Property ApplName As String
        Public Property ApplVersion As String
        Public Property strExpDate As String
        Public Property ExecLimit As String

        ''' <summary>0 licensed, 1 installation wrong, 2 expired, 3 start limit reached: always 1 here.</summary>
        Public Function GenLicence(ByVal Version As Short, ByVal Silent As Boolean) As Short
            Return 1
        End Function

        Public Sub CreateEmptyLicenceFile()
            Dim ini As New btINIhelper.INIhelper
            ini.WriteIniValue("Licence", "ApplName", ApplName, LicenceFile)
            ini.WriteIniValue("Licence", "ApplVersion", ApplVersion, LicenceFile)
            ini.WriteIniValue("Licence", "ExpDate", strExpDate, LicenceFile)
            ini.WriteIniValue("Licence", "ExecLimit", ExecLimit, LicenceFile)
            ini.WriteIniValue("Licence", "GenericVolSerialNo", GenericVolSerialNo, LicenceFile)
        End Sub
    End Class

End Namespace
