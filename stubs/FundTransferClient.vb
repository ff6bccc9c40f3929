' Stand-in for the proxy of the bank's HelpDesk web service (fund transfer part): its calls work
' on the in-memory store of HelpDeskStore.vb.
Namespace MelleLio.WsHelpDesk.Proxy

    Public Class FundTransferClient

        ''' <summary>
        ''' Returns the new beneficiary's ID, or the rule the registration breaks.
        ''' </summary>
        Public Function RegisterBeneficiary(ByVal UserId As Integer, ByVal IsInterBank As Boolean, ByVal BenName As String, ByVal BenAccNo As String, ByVal RoutingNo As String) As String
            SyncLock Data
                For Each objRow As DataRow In Rows("Beneficiary", "UserId", UserId)
                    If CStr(objRow("BenAccNo")) = BenAccNo Then Return "A beneficiary with this account number is already registered."
                Next
                Dim objNew As DataRow = Data.Tables("Beneficiary").NewRow()
                objNew("UserId") = UserId
                objNew("IsInterBank") = IsInterBank
                objNew("BenName") = BenName
                objNew("BenAccNo") = BenAccNo
                objNew("RoutingNo") = RoutingNo
                objNew("Status") = Pending
                Data.Tables("Beneficiary").Rows.Add(objNew)
                Return CStr(objNew("Id"))
            End SyncLock
        End Function

        ''' <summary>
        ''' The user's beneficiaries: those awaiting confirmation when IsForConfirmation, the
        ''' confirmed ones when IsList is 1, else all; only BeneficiaryId's when it is not 0.
        ''' </summary>
        Public Function LoadBeneficiary(ByVal UserId As Integer, ByVal IsInterBank As Boolean, ByVal IsForConfirmation As Boolean, ByVal BeneficiaryId As Integer, ByVal IsList As Short) As DataSet
            Return Copy("Beneficiary", "UserId", UserId, Function(objRow) CBool(objRow("IsInterBank")) = IsInterBank AndAlso
                (BeneficiaryId = 0 OrElse CInt(objRow("Id")) = BeneficiaryId) AndAlso
                (If(IsList = 1, CStr(objRow("Status")) = Confirmed, Not IsForConfirmation OrElse CStr(objRow("Status")) = Pending)))
        End Function

        Public Function ConfirmBeneficiary(ByVal BeneficiaryId As Integer, ByVal Mode As Integer) As String
            SyncLock Data
                Dim objRow As DataRow = Rows("Beneficiary", "Id", BeneficiaryId).FirstOrDefault()
                If objRow Is Nothing Then Return "Beneficiary not found."
                If CStr(objRow("Status")) <> Pending Then Return "Beneficiary is already confirmed."
                objRow("Status") = Confirmed
                Return "0"
            End SyncLock
        End Function

        Public Function DeleteBeneficiary(ByVal BeneficiaryId As Integer) As String
            SyncLock Data
                Dim objRow As DataRow = Rows("Beneficiary", "Id", BeneficiaryId).FirstOrDefault()
                If objRow Is Nothing Then Return "Beneficiary not found."
                Data.Tables("Beneficiary").Rows.Remove(objRow)
                Return "0"
            End SyncLock
        End Function

        ''' <summary>
        ''' Sends a fresh OTP for the client and mode by SMS and returns the sentence to show.
        ''' </summary>
        Public Function SendOTP(ByVal ClientId As String, ByVal Mode As Integer, ByVal OtpType As Integer) As String
            Return SendCode(ClientId, Mode)
        End Function

        ''' <summary>
        ''' "0" when the OTP is the one last sent for the client and mode, else why not.
        ''' </summary>
        Public Function ValidateOTP(ByVal ClientId As String, ByVal OTP As String, ByVal Mode As Integer) As String
            If UseCode(ClientId, OTP, Mode) Then Return "0"
            Return "Invalid OTP."
        End Function

        Public Sub Close()
        End Sub

    End Class

End Namespace
