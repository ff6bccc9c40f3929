' Stand-in for the proxy of the bank's HelpDesk web service (authentication part): its calls work
' on the in-memory store of HelpDeskStore.vb.
Namespace MelleLio.WsHelpDesk.Proxy

    Public Class AuthenticationClient

        Public Function GetLoginName(ByVal UserId As Short) As String
            Dim objUser As DataRow = FindUser("UserId", UserId)
            If objUser Is Nothing Then Return String.Empty
            Return CStr(objUser("LoginName"))
        End Function

        ''' <summary>
        ''' Table "Account" holds the user's accounts.
        ''' </summary>
        Public Function GetHdAccountsAndMenus(ByVal UserId As Integer, ByVal ParentLoginId As String) As DataSet
            Return Copy("Account", "UserId", UserId, Function(objRow) True)
        End Function

        ''' <summary>
        ''' The first table has a row when the password is the user's: PasswordType 1 checks the
        ''' transaction password, 2 the profile password.
        ''' </summary>
        Public Function AuthenticateTranPwd(ByVal UserName As String, ByVal Password As String, ByVal SessionId As String, ByVal LoginInfo As String, ByVal PasswordType As Integer) As DataSet
            Return Copy("User", "LoginName", UserName, Function(objRow) CStr(objRow(If(PasswordType = 1, "TransactionPassword", "ProfilePassword"))) = Password)
        End Function

    End Class

End Namespace
