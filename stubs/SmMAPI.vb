' Stand-in for Simple MAPI (SmMAPI). The sign-in itself is not rebuilt: MAPILogon always succeeds
' and hands out a new session handle.

Namespace SmMAPI

    Public Module SmMAPI

        Public Const MAPI_LOGON_UI As Integer = &H1
        Public Const MAPI_NEW_SESSION As Integer = &H2

        Private LastSession As Integer

        ''' <summary>Returns 0 (success) and a new, non-zero session handle in Session.</summary>
        Public Function MAPILogon(ByVal UIParam As Integer, ByVal User As String, ByVal Password As String, ByVal Flags As Integer, ByVal Reserved As Integer, ByRef Session As Integer) As Integer
            LastSession = LastSession + 1
            Session = LastSession
            Return 0
        End Function

        Public Function MAPILogoff(ByVal Session As Integer, ByVal UIParam As Integer, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
            Return 0
        End Function

    End Module

End Namespace
