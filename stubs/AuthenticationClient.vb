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
            Dim objDs As New DataSet()
            SyncLock Data
                Dim objTable As DataTable = Data.Tables("Account").Clone()
                objDs.Tables.Add(objTable)
                For Each objRow As DataRow In Rows("Account", "UserId", UserId)
                    objTable.ImportRow(objRow)
                Next
            End SyncLock
            Return objDs
        End Function

        ''' <summary>
        ''' The first table has a row when the password is the user's: PasswordType 1 checks the
        ''' transaction password, 2 the profile password.
        ''' </summary>
        Public Function AuthenticateTranPwd(ByVal UserName As String, ByVal Password As String, ByVal SessionId As String, ByVal LoginInfo As String, ByVal PasswordType As Integer) As DataSet
            Dim objDs As New DataSet()
            SyncLock Data
                Dim objTable As DataTable = Data.Tables("User").Clone()
                objDs.Tables.Add(objTable)
                Dim objUser As DataRow = Rows("User", "LoginName", UserName).FirstOrDefault()
                If objUser IsNot Nothing AndAlso CStr(objUser(If(PasswordType = 1, "TransactionPassword", "ProfilePassword"))) = Password Then
                    objTable.ImportRow(objUser)
                End If
            End SyncLock
            Return objDs
        End Function

    End Class

End Namespace
