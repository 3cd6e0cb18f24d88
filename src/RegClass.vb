Imports System
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic

Public Class RegClass
    Inherits System.Object
    Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
    Private Declare Function _
RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
    
    Const READ_CONTROL As Integer = &H20000
    Const KEY_QUERY_VALUE As Short = &H1S
    Const KEY_SET_VALUE As Short = &H2S
    Const KEY_CREATE_SUB_KEY As Short = &H4S
    Const KEY_ENUMERATE_SUB_KEYS As Short = &H8S
    Const KEY_NOTIFY As Short = &H10S
    Const KEY_CREATE_LINK As Short = &H20S
    Const KEY_ALL_ACCESS As Double = KEY_QUERY_VALUE + KEY_SET_VALUE + KEY_CREATE_SUB_KEY + KEY_ENUMERATE_SUB_KEYS + KEY_NOTIFY + KEY_CREATE_LINK + READ_CONTROL
    Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Const ERROR_SUCCESS As Short = 0
    Const REG_SZ As Short = 1                          ' Unicode nul terminated string
    Const REG_DWORD As Short = 4                       ' 32-bit number

    Public Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
        Dim i As Integer                                ' Loop Counter
        Dim rc As Integer                               ' Return Code
        Dim hKey As Integer                             ' Handle To An Open Registry Key
        Dim KeyValType As Integer                       ' Data Type Of A Registry Key
        Dim tmpVal As String                            ' Tempory Storage For A Registry Key Value
        Dim KeyValSize As Integer                       ' Size Of Registry Key Variable
        '------------------------------------------------------------
        ' Open RegKey Under KeyRoot {HKEY_LOCAL_MACHINE...}
        '------------------------------------------------------------
        rc = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_QUERY_VALUE, hKey)                ' Open Registry Key
        If (rc <> ERROR_SUCCESS) Then GoTo GetKeyError          ' Handle Error

        tmpVal = New String(CChar(vbNullChar), 1024)               ' Allocate Variable Space
        KeyValSize = 1024                                       ' Mark Variable Size

        '------------------------------------------------------------
        ' Retrieve Registry Key Value...
        '------------------------------------------------------------
        rc = RegQueryValueEx(hKey, SubKeyRef, 0, KeyValType, tmpVal, KeyValSize) ' Get/Create Key Value
        If (rc <> ERROR_SUCCESS) Then GoTo GetKeyError                          ' Handle Errors

        If (Asc(Mid(tmpVal, KeyValSize, 1)) = 0) Then           ' Win95 Adds Null Terminated String...
            tmpVal = Left(tmpVal, KeyValSize - 1)               ' Null Found, Extract From String
        Else                                                    ' WinNT Does NOT Null Terminate String...
            tmpVal = Left(tmpVal, KeyValSize)                   ' Null Not Found, Extract String Only
        End If
        '------------------------------------------------------------
        ' Determine Key Value Type For Conversion...
        '------------------------------------------------------------
        Select Case KeyValType                                  ' Search Data Types...
            Case REG_SZ                                         ' String Registry Key Data Type
                KeyVal = tmpVal                                     ' Copy String Value
            Case REG_DWORD                                      ' Double Word Registry Key Data Type
                KeyVal = ""                                         ' Start From An Empty Value
                For i = Len(tmpVal) To 1 Step -1                    ' Convert Each Bit
                    KeyVal = KeyVal + Right("0" & Hex(Asc(Mid(tmpVal, i, 1))), 2) ' Build Value Char. By Char., Two Digits Each
                Next
                KeyVal = "&h" + KeyVal                              ' Convert Double Word To String
        End Select


        GetKeyValue = True                                      ' Return Success
        rc = RegCloseKey(hKey)                                  ' Close Registry Key
        Exit Function                                           ' Exit

GetKeyError:    ' Cleanup After An Error Has Occured...
        KeyVal = ""                                             ' Set Return Val To Empty String
        GetKeyValue = False                                     ' Return Failure
        rc = RegCloseKey(hKey)                                  ' Close Registry Key
    End Function

    Public Sub PutKeyInRegDirect(ByRef sName As String, ByRef KName As String, ByRef Def As String)
        SaveSetting("btExtract Data Files", sName, KName, Def)
    End Sub

    Public Sub SucheKeyInRegDirect(ByRef sName As String, ByRef KName As String, ByRef SuchLaenge As Short, ByRef SuchKeyValue() As String, ByRef SuchKeyValueAnzahl As Short)
        Dim Def As String = ""
        If SuchLaenge > 0 Then
            SuchKeyValue(1) = Trim(Microsoft.VisualBasic.Left(GetSetting("btExtract Data Files", sName, KName, Def), SuchLaenge))
        Else
            SuchKeyValue(1) = GetSetting("btExtract Data Files", sName, KName, Def)
        End If
        SuchKeyValue(1) = SuchKeyValue(1).Trim

    End Sub
End Class
