' Stand-in for the maker's SmMAPI wrapper of Windows' Simple MAPI, which is not here: MAPILogon
' hands out a session handle and MAPILogoff releases it, both answering MAPI's success code.
Namespace SmMAPI

    Public Class SmMAPI
        Public Const SUCCESS_SUCCESS As Integer = 0
        Public Const MAPI_E_INVALID_SESSION As Integer = 19

        Private Shared ReadOnly s_Sessions As New System.Collections.Generic.HashSet(Of Integer)
        Private Shared s_LastSession As Integer

        Public Shared Function MAPILogon(ByVal UIParam As Integer, ByVal User As String, ByVal Password As String, ByVal Flags As Integer, ByVal Reserved As Integer, ByRef Session As Integer) As Integer
            s_LastSession += 1
            s_Sessions.Add(s_LastSession)
            Session = s_LastSession
            Return SUCCESS_SUCCESS
        End Function

        Public Shared Function MAPILogoff(ByVal Session As Integer, ByVal UIParam As Integer, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
            If Not s_Sessions.Remove(Session) Then Return MAPI_E_INVALID_SESSION
            Return SUCCESS_SUCCESS
        End Function
    End Class

End Namespace
