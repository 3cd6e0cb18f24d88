''' <summary>
''' Globals shared by the forms and modules, and the registry calls used by SetRegValue.
''' </summary>
Module fnc_ExOLDataFiles
    Public Declare Function RegCreateKeyEx Lib "advapi32" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
    Public Declare Function RegSetValueEx Lib "advapi32" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer
    Public Declare Function RegDeleteValue Lib "advapi32" Alias "RegDeleteValueA" (ByVal hKey As Integer, ByVal lpValueName As String) As Integer
    Public Declare Function RegDeleteKey Lib "advapi32" Alias "RegDeleteKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
    Public Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer

    Public Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    ' Bare file name of the debug log in the user's temp folder; logging is on when it exists at start.
    Public DebugOutputFile As String = "btExOLDataFiles_Debug.log"
    Public DebugOutputOn As Boolean
    Public DebugTcpSocketOn As Boolean
    Public portno As Integer
    Public DevEnviron As Boolean
    Public BINPath As String
    Public HOMEPath As String
    Public IniFileName As String
    Public LicFileName As String
    Public LicCheck As Boolean
    Public pickFolderFlg As Boolean
    Public msg As String
    ' cls_SelfmadeClass fills indexes 1 to 400.
    Public SuchKeyValue(400) As String
    Public SuchKeyValueAnzahl As Short
    Public FolderNames() As String
    Public PlatformType As String
End Module
