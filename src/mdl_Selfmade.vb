''' <summary>
''' Holds program-wide settings as public module fields; only ProceedTimer starts True, the others
''' start at their type defaults.
''' </summary>
Module mdl_Selfmade
    Public ListUpdate As Boolean
    Public OpenWordDuringPrint As Boolean
    Public WaitForPrintQueue As Boolean
    Public LimitedJobInfo As Integer
    Public INIfile As String
    Public SaveDocAfterPrint As Boolean
    Public ProcessSleep As Long
    Public ProceedTimer As Boolean = True
End Module
