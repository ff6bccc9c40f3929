Imports MelleLio.WsHelpDesk.Proxy
Imports Pelravia.WebLibrary

Namespace MelleLio

    ''' <summary>
    ''' The site's one-time password steps, which the HelpDesk service serves.
    ''' </summary>
    Public Module BizGlobalModule

        ''' <summary>
        ''' Asks the service to send a code for the client and mode, and returns the service's text.
        ''' </summary>
        Public Function SendOTP(ByVal ClientId As String, ByVal Mode As Integer, ByVal OtpType As Integer) As String
            Dim objFundtransferClient As New FundTransferClient()
            Dim mRetval As String = objFundtransferClient.SendOTP(ClientId, Mode, OtpType)
            objFundtransferClient.Close()
            Return mRetval
        End Function

        ''' <summary>
        ''' True when every check the call asks for passes: the OTP unless the mode is 0, then the
        ''' transaction password when one is given, else the profile password when the session
        ''' requires one. A failed check is shown, and False returned.
        ''' </summary>
        Public Function ValidateOTP(ByVal ClientId As String, ByVal OTP As String, ByVal Mode As Integer, ByVal ProfilePassword As String, ByVal TransactionPassword As String, ByVal Request As HttpRequest, ByVal UserId As String, ByVal SessionId As String) As Boolean
            If Mode <> 0 Then
                Dim objFundtransferClient As New FundTransferClient()
                Dim mRetval As String = objFundtransferClient.ValidateOTP(ClientId, OTP, Mode)
                objFundtransferClient.Close()
                If mRetval <> "0" Then
                    MessageBox.Show(mRetval, MessageBox.eMessageType.Attention)
                    Return False
                End If
            End If
            Dim mLoginInfo As String = String.Format("<loginInfo><REMOTE_ADDR>{0}</REMOTE_ADDR></loginInfo>", Request.UserHostAddress)
            Dim objsvClient As New AuthenticationClient()
            If TransactionPassword <> String.Empty Then
                If objsvClient.AuthenticateTranPwd(UserId, TransactionPassword, SessionId, mLoginInfo, 1).Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Invalid transaction password.", MessageBox.eMessageType.Attention)
                    Return False
                End If
            ElseIf SessionHelper.IsProfilePasswordRequired Then
                If objsvClient.AuthenticateTranPwd(UserId, ProfilePassword, SessionId, mLoginInfo, 2).Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Invalid profile password.", MessageBox.eMessageType.Attention)
                    Return False
                End If
            End If
            Return True
        End Function

    End Module

End Namespace
