' The page's four modes, through the real host, one user session a Browser. Each test makes its own
' beneficiaries; the tests run one at a time, as they share the two seed users' lists.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared steps that drive a Browser through the page's modes, so each test states only what it
''' checks.
''' </summary>
Public Module Steps
    Public Const Anna As String = "anna"
    Public Const Bruno As String = "bruno"
    ''' <summary>
    ''' Seeding from the clock makes account numbers differ between runs against the same running
    ''' site. The store keeps beneficiaries in memory and refuses a second one with the same account
    ''' number for a user.
    ''' </summary>
    Private mNext As Long = DateTime.UtcNow.Ticks Mod 1000000000000L

    ''' <summary>An account number no test has used.</summary>
    Public Function NewAccountNo() As String
        ' Each call steps the shared counter. The tests run one at a time, so no two calls
        ' overlap.
        mNext += 1
        Return mNext.ToString()
    End Function

    ''' <summary>Registers a beneficiary in Add mode and returns its account number.</summary>
    Public Function AddBeneficiary(ByVal b As Browser) As String
        ' Account number and name derive from one counter value, so a row can later be found by
        ' its account number.
        Dim mAccountNo As String = NewAccountNo()
        b.ChooseMode("uxManageBeneficiary")
        ' The routing number is fixed; only name and account number vary.
        b.Click("uxRegBenefeciary", "uxBeneficiaryName", "Ben " & mAccountNo, "uxBeneficiaryAcNo", mAccountNo, "uxRoutingNo", "0401")
        Assert.Contains("registered successfully", b.Message)
        Return mAccountNo
    End Function

    ''' <summary>Pages a grid to its last page, where the newest beneficiaries are.</summary>
    Public Sub ShowLastPage(ByVal b As Browser, ByVal GridId As String)
        ' Finds the pager's "Page$N" postback arguments and posts the last one in page order. With
        ' links Page$2 and Page$3 it posts Page$3; with no pager (one page) it posts nothing.
        Dim objPages As MatchCollection = Regex.Matches(b.Html, "Page\$(\d+)")
        If objPages.Count > 0 Then b.PostBack(GridId, "Page$" & objPages(objPages.Count - 1).Groups(1).Value)
    End Sub

    ''' <summary>
    ''' New beneficiaries get the next auto-increment Id and are appended, so they show on the
    ''' grid's last page. RowButton then finds the Select button in the row holding the account
    ''' number.
    ''' </summary>
    Public Sub SelectBeneficiary(ByVal b As Browser, ByVal ModeId As String, ByVal GridId As String, ByVal AccountNo As String)
        b.ChooseMode(ModeId)
        ShowLastPage(b, GridId)
        b.Click(b.RowButton(GridId, AccountNo))
    End Sub

    ''' <summary>Adds a beneficiary, selects it in Confirm mode and goes on to the OTP step.</summary>
    Public Function ReachConfirmOtpStep(ByVal b As Browser) As String
        Dim mAccountNo As String = AddBeneficiary(b)
        SelectBeneficiary(b, "uxConfirmBeneficiary", "uxConfirmBeneficiaryGrid", mAccountNo)
        ' Moving to the OTP step sends a mode-6 code to the outbox, which later steps read back.
        b.Click("uxConfirmBenificiary")
        Return mAccountNo
    End Function

    ''' <summary>Adds and confirms a beneficiary of a user who needs no profile password.</summary>
    Public Function AddConfirmedBeneficiary(ByVal b As Browser) As String
        Dim mAccountNo As String = ReachConfirmOtpStep(b)
        ' Fixed to client C1001, so this helper only suits a browser signed in as Anna. Otp
        ' returns the newest mode-6 code in the outbox.
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", Browser.Otp("C1001", 6))
        Assert.Contains("confirmed successfully", b.Message)
        Return mAccountNo
    End Function

    ''' <summary>Chooses Make Payment and fills its details step, all but what is left out.</summary>
    Public Sub FillPayment(ByVal b As Browser, ByVal AccountNo As String, Optional ByVal LeftOut As String = "")
        b.ChooseMode("uxMakePayment")
        ' Sends a mode-7 code first, so the code read below is the one just sent.
        b.Click("uxPaymentSendOTP")
        Dim objFields As New List(Of String) From {
            "uxPaymentFromAccount", "1", "uxPaymentBenFiciaryList", BeneficiaryValue(b, AccountNo),
            "uxPaymentAmount", "250", "uxPaymentRemarks", "rent", "uxPaymentOTP", Browser.Otp("C1001", 7)}
        ' IndexOf finds the left-out field name, and entry i+1 is its value. Lists get "-1" and
        ' text boxes get "". For "uxPaymentAmount", i is 4 and entry 5 becomes "". The default ""
        ' matches no name or value, so i is -1 and nothing changes.
        Dim i As Integer = objFields.IndexOf(LeftOut)
        If i >= 0 Then objFields(i + 1) = If(LeftOut.EndsWith("List") OrElse LeftOut.EndsWith("Account"), "-1", "")
        b.Click("uxPaymentNext", objFields.ToArray())
    End Sub

    Private Function BeneficiaryValue(ByVal b As Browser, ByVal AccountNo As String) As String
        ' Matches an option whose text is exactly the account number, and returns its numeric
        ' value for posting.
        Dim objOption As Match = Regex.Match(b.Html, "<option[^>]*value=""(\d+)"">" & AccountNo & "<")
        Assert.True(objOption.Success, "beneficiary " & AccountNo & " not in the payment list")
        Return objOption.Groups(1).Value
    End Function
End Module

Public Class OpenPageTests
    <Fact>
    Public Sub SignedInPageShowsTheFourModesInTheMasterPage()
        Dim b As New Browser(Anna)
        Assert.Contains("<title>", b.Html)
        For Each mMode As String In {"Add Beneficiary", "Confirm Beneficiary", "Make Payment", "Delete Beneficiary"}
            Assert.Contains(">" & mMode & "</label>", b.Html)
        Next
        ' The page's numeric-input script must be rendered with it.
        Assert.Contains("function validatenumerics(e)", b.Html)
    End Sub
End Class

Public Class AddBeneficiaryTests
    <Fact>
    Public Sub RegisterGivesTheNewIdAndClearsTheFields()
        Dim b As New Browser(Anna)
        b.ChooseMode("uxManageBeneficiary")
        b.Click("uxRegBenefeciary", "uxBeneficiaryName", "Carla", "uxBeneficiaryAcNo", NewAccountNo(), "uxRoutingNo", "0401")
        ' The bracketed number is the Id the store returned for the new row.
        Assert.Matches("^Inter Bank Beneficiary registered successfully and your Beneficiary ID is \[ \d+ \]$", b.Message)
        Assert.Equal({"", "", ""}, {b.Value("uxBeneficiaryName"), b.Value("uxBeneficiaryAcNo"), b.Value("uxRoutingNo")})
    End Sub

    <Fact>
    Public Sub EmptyNameOrAccountNumberIsRefusedAndCancelResets()
        Dim b As New Browser(Anna)
        b.ChooseMode("uxManageBeneficiary")
        ' Name is checked before account number; a refused post keeps what was typed, as the next
        ' assert shows.
        b.Click("uxRegBenefeciary", "uxBeneficiaryName", "", "uxBeneficiaryAcNo", NewAccountNo())
        Assert.Equal("Enter Beneficiary Name.", b.Message)
        b.Click("uxRegBenefeciary", "uxBeneficiaryName", "Dora", "uxBeneficiaryAcNo", "")
        Assert.Equal("Enter Beneficiary Account No.", b.Message)
        Assert.Equal("Dora", b.Value("uxBeneficiaryName"))
        ' Cancel clears the fields and the message area is hidden again.
        b.Click("uxCancelReg")
        Assert.Equal("", b.Value("uxBeneficiaryName"))
        Assert.Equal("", b.Message)
    End Sub

    <Fact>
    Public Sub SameAccountTwiceShowsTheServiceRefusal()
        Dim b As New Browser(Anna)
        Dim mAccountNo As String = AddBeneficiary(b)
        ' The page is still in Add mode after AddBeneficiary, so the second register needs no mode
        ' change.
        b.Click("uxRegBenefeciary", "uxBeneficiaryName", "Again", "uxBeneficiaryAcNo", mAccountNo)
        Assert.Equal("A beneficiary with this account number is already registered.", b.Message)
    End Sub
End Class

Public Class ConfirmBeneficiaryTests
    <Fact>
    Public Sub OtpAndProfilePasswordConfirmTheBeneficiary()
        ' Bruno (client C1002) requires a profile password; Anna does not.
        Dim b As New Browser(Bruno)
        Dim mAccountNo As String = ReachConfirmOtpStep(b)
        Assert.Equal("OTP has been sent to your registered mobile number.", b.Message)
        Assert.True(b.Shows("uxConfirmOTP") AndAlso b.Shows("uxConFirmBenProfilePassword"))
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", Browser.Otp("C1002", 6), "uxConFirmBenProfilePassword", "bruno-profile")
        Assert.Equal("Inter Bank Beneficiary confirmed successfully.", b.Message)
        ' The confirm grid lists only pending beneficiaries, so a confirmed one drops out of it.
        Assert.DoesNotContain(">" & mAccountNo & "<", b.Html)
    End Sub

    <Fact>
    Public Sub WrongOtpIsRefusedAndResendSendsANewOne()
        Dim b As New Browser(Anna)
        ReachConfirmOtpStep(b)
        Dim mSent As Integer = Browser.Sent("C1001", 6).Count
        ' Picks a code sure to differ from the last one sent: "000001" when that code is "000000",
        ' else "000000".
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", If(Browser.Otp("C1001", 6) = "000000", "000001", "000000"))
        Assert.Equal("Invalid OTP.", b.Message)
        Assert.True(b.Shows("uxConfirmBenFinal"))
        ' Anna needs no profile password, so that field is not rendered at all.
        Assert.False(b.Shows("uxConFirmBenProfilePassword"))
        b.Click("uxResendConfirmOTP")
        Assert.Equal("OTP has been sent to your registered mobile number.", b.Message)
        ' A resend adds exactly one outbox line and replaces the stored code with it.
        Assert.Equal(mSent + 1, Browser.Sent("C1001", 6).Count)
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", Browser.Otp("C1001", 6))
        Assert.Equal("Inter Bank Beneficiary confirmed successfully.", b.Message)
    End Sub

    <Fact>
    Public Sub MissingOrWrongProfilePasswordIsRefusedAndBackReturns()
        Dim b As New Browser(Bruno)
        Dim mAccountNo As String = ReachConfirmOtpStep(b)
        ' The OTP is checked for presence before the profile password.
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", "")
        Assert.Equal("Please Enter OTP for confirmation", b.Message)
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", Browser.Otp("C1002", 6), "uxConFirmBenProfilePassword", "")
        Assert.Equal("Please Enter Profile password for confirmation", b.Message)
        b.Click("uxConfirmBenFinal", "uxConfirmOTP", Browser.Otp("C1002", 6), "uxConFirmBenProfilePassword", "wrong")
        Assert.Equal("Invalid profile password.", b.Message)
        b.Click("uxCancelBenFinal")
        ' Back returns to the grid with the beneficiary still pending.
        Assert.Contains(">" & mAccountNo & "<", b.Html)
        Assert.False(b.Shows("uxConfirmBenFinal"))
    End Sub
End Class

Public Class MakePaymentTests
    <Fact>
    Public Sub OtpAndTransactionPasswordReachTheLastStep()
        Dim b As New Browser(Anna)
        Dim mAccountNo As String = AddConfirmedBeneficiary(b)
        b.ChooseMode("uxMakePayment")
        ' Options returns option texts; the first is the "Select" prompt.
        Assert.Equal({"Select", "0101-000111 Savings", "0101-000112 Current"}, b.Options("uxPaymentFromAccount"))
        Assert.Contains(mAccountNo, b.Options("uxPaymentBenFiciaryList"))
        FillPayment(b, mAccountNo)
        Assert.Equal("anna", b.Value("uxPaymentLoginID"))
        b.Click("uxPaymentFinal", "uxPaymentPassword", "anna-tran")
        ' The OTP and password checks pass here, so this message comes from the step after them
        ' rather than from either check.
        Assert.Equal("Transaction failed.", b.Message)
    End Sub

    <Fact>
    Public Sub NextRefusesAMissingAccountBeneficiaryAmountOrRemarks()
        Dim b As New Browser(Anna)
        Dim mAccountNo As String = AddConfirmedBeneficiary(b)
        Dim objRefusals As New Dictionary(Of String, String) From {
            {"uxPaymentFromAccount", "Please select Account for transfer."},
            {"uxPaymentBenFiciaryList", "Please select beneficiary for Payment."},
            {"uxPaymentAmount", "Please Enter Amount for Payment."},
            {"uxPaymentRemarks", "Please Enter Remarks for Payment."}}
        For Each objRefusal As KeyValuePair(Of String, String) In objRefusals
            ' Each pass chooses the mode again and sends a fresh OTP, so one refusal does not
            ' carry into the next.
            FillPayment(b, mAccountNo, objRefusal.Key)
            Assert.Equal(objRefusal.Value, b.Message)
            Assert.False(b.Shows("uxPaymentFinal"))
        Next
    End Sub

    <Fact>
    Public Sub WrongTransactionPasswordOrUsedOtpIsRefusedAndBackReturns()
        Dim b As New Browser(Anna)
        Dim mAccountNo As String = AddConfirmedBeneficiary(b)
        FillPayment(b, mAccountNo)
        ' ValidateOTP checks the OTP first, and a correct code is used up at once, so this try
        ' spends it before the password fails.
        b.Click("uxPaymentFinal", "uxPaymentPassword", "wrong")
        Assert.Equal("Invalid transaction password.", b.Message)
        ' The password is now right, but the code was spent on the try above, so the OTP check
        ' refuses it.
        b.Click("uxPaymentFinal", "uxPaymentPassword", "anna-tran")
        Assert.Equal("Invalid OTP.", b.Message)
        b.Click("uxPaymentCancel")
        Assert.True(b.Shows("uxPaymentNext"))
        Assert.False(b.Shows("uxPaymentFinal"))
    End Sub
End Class

Public Class DeleteBeneficiaryTests
    <Fact>
    Public Sub DeleteRemovesTheBeneficiaryOfAUserWithoutProfilePassword()
        Dim b As New Browser(Anna)
        Dim mAccountNo As String = AddBeneficiary(b)
        SelectBeneficiary(b, "uxDeleteBeneficiary", "uxDeleteBeneficiaryGrid", mAccountNo)
        Assert.Equal({mAccountNo, "Pending"}, {b.Value("uxdeleteBeneficiaryAccountNo"), b.Value("uxdeleteBeneficiaryStatus")})
        ' With no profile password step the button reads Delete; Bruno's reads Confirm.
        Assert.Equal("Delete", b.Value("uxDeleteConfirm"))
        b.Click("uxDeleteConfirm")
        Assert.Equal("Inter Bank Beneficiary deleted successfully.", b.Message)
        Assert.DoesNotContain(">" & mAccountNo & "<", b.Html)
    End Sub

    <Fact>
    Public Sub ProfilePasswordStepDeletesOnlyWithTheRightPassword()
        Dim b As New Browser(Bruno)
        Dim mAccountNo As String = AddBeneficiary(b)
        SelectBeneficiary(b, "uxDeleteBeneficiary", "uxDeleteBeneficiaryGrid", mAccountNo)
        Assert.Equal("Confirm", b.Value("uxDeleteConfirm"))
        b.Click("uxDeleteConfirm")
        ' The login ID field holds Bruno's client ID.
        Assert.Equal("C1002", b.Value("uxdeleteLoginID"))
        b.Click("uxDeleteFinal", "uxdeleteProfilePassword", "wrong")
        Assert.Equal("Invalid profile password.", b.Message)
        b.Click("uxdeleteFinalCancel")
        Assert.Contains(">" & mAccountNo & "<", b.Html)
        ' Back leaves the grid showing, so the row can be selected again without choosing the
        ' mode.
        b.Click(b.RowButton("uxDeleteBeneficiaryGrid", mAccountNo))
        b.Click("uxDeleteConfirm")
        b.Click("uxDeleteFinal", "uxdeleteProfilePassword", "bruno-profile")
        Assert.Equal("Inter Bank Beneficiary deleted successfully.", b.Message)
        Assert.DoesNotContain(">" & mAccountNo & "<", b.Html)
    End Sub

    <Fact>
    Public Sub SwitchingModeLeavesNoDeleteStepAndRegisterWorks()
        Dim b As New Browser(Bruno)
        SelectBeneficiary(b, "uxDeleteBeneficiary", "uxDeleteBeneficiaryGrid", AddBeneficiary(b))
        Assert.True(b.Shows("uxDeleteBeneficiaryDetails"))
        ' AddBeneficiary switches to Add mode, and the delete details panel must not survive the
        ' switch.
        AddBeneficiary(b)
        Assert.False(b.Shows("uxDeleteBeneficiaryDetails"))
    End Sub

    <Fact>
    Public Sub PagingShowsTheNextPageOfTheList()
        Dim b As New Browser(Anna)
        Dim mLast As String = Nothing
        ' Six new beneficiaries push the newest past the grid's first page, which the next assert
        ' checks.
        For i As Integer = 1 To 6
            mLast = AddBeneficiary(b)
        Next
        b.ChooseMode("uxDeleteBeneficiary")
        Assert.DoesNotContain(">" & mLast & "<", b.Html)
        ShowLastPage(b, "uxDeleteBeneficiaryGrid")
        Assert.Contains(">" & mLast & "<", b.Html)
        ' Paging selects no row, so no delete button is shown.
        Assert.False(b.Shows("uxDeleteConfirm"))
    End Sub
End Class
