' Drives an inter-bank beneficiary page where the logged-in user registers beneficiaries, confirms
' them with an OTP and optionally a profile password, deletes them, and fills in a payment. Each
' radio button handler calls CloseAllPanels and then shows one workflow panel, and buttons inside
' a workflow switch between its inner step panels. ValidateDetails decides which checks to run
' from panel visibility, so a handler must set the right panels visible before calling it. Service
' proxies are created per call and closed afterwards. Hidden fields carry the chosen beneficiary
' ID from the grid step to the final step, where IsUserBeneficiary checks it again for the current
' user.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports MelleLio
Imports MelleLio.WsHelpDesk.Proxy
Imports Pelravia.Bank
Imports Pelravia.WebLibrary
Imports Pelravia.UserControls
Imports System.Text


Public Class InterBankTransfer
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents uxMessageInfo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents uxManageBeneficiary As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents uxConfirmBeneficiary As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents uxMakePayment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents uxDeleteBeneficiary As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents Literal1 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxBeneficiaryName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxLoanTypeLiteral As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxBeneficiaryAcNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal14 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxRoutingNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxRegBenefeciary As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxCancelReg As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxManageBeneficiaryPanel As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents uxConfirmBeneficiaryGrid As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents Literal2 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConfirmBenName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal3 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConfirmBenAccNo As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Holds the beneficiary ID picked in the confirm grid. LoadDetailsToConfirm writes it and
    ''' uxConfirmBenFinal_Click reads it on a later postback.
    ''' </summary>
    Protected WithEvents uxConfirmBeneID As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents Literal15 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConfRoutingNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxConfirmBenificiary As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxCancelConfirm As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxConfirmDetails As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Literal4 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConfirmOTP As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxResendConfirmOTP As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Literal5 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConfirmBenLoginID As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' This row and the two rows below are shown or hidden by uxResendConfirmOTP_Click, which sets
    ''' which credential inputs the confirmation step asks for.
    ''' </summary>
    Protected WithEvents uxConFirmBenLogin As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents Literal16 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConFirmBenProfilePassword As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxConFirmBenProfile As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents Literal6 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxConFirmBenPassord As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxConFirmBenTrPass As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents uxConfirmBenFinal As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxCancelBenFinal As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxConfirmTrPassword As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents uxConfirmBeneficiaryPanel As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Literal13 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentFromAccount As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Literal7 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentBenFiciaryList As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Literal9 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentAmount As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal10 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentRemarks As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal8 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentSendOTP As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxPaymentOTP As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxPaymentNext As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxResetPayment As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxPaymentDetails As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Literal11 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentLoginID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal12 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPaymentPassword As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxPaymentFinal As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxPaymentCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxPaymentPasswordPanel As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents uxMakePaymentPanel As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents uxDeleteBeneficiaryGrid As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents uxDeleteBeneficiaryPanel As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Literal17 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxdeleteBeneficiaryName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal18 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxdeleteBeneficiaryAccountNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal19 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxdeleteBeneficiaryRoutingNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Literal20 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxdeleteBeneficiaryStatus As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Holds the beneficiary ID picked in the delete grid. LoadDetailsToDelete writes it, and
    ''' uxDeleteConfirm_Click and uxDeleteFinal_Click read it.
    ''' </summary>
    Protected WithEvents uxDeleteBeneID As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents uxDeleteConfirm As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxDeleteCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxDeleteBeneficiaryDetails As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Literal21 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxdeleteLoginID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Tr1 As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents Literal22 As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxdeleteProfilePassword As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxdeleteProfilePasswordRow As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents HiddenField1 As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents uxDeleteFinal As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxdeleteFinalCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxDeleteBeneficiaryConfirm As Global.System.Web.UI.WebControls.Panel

    ''' <summary>
    ''' Exposes the request's profile typed as DefaultProfile. The DirectCast throws if the context
    ''' profile is of another type.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return DirectCast(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

#Region " Button Event Handlers "


    ''' <summary>
    ''' Registers a beneficiary after ValidateDetails passes, which here means the manage panel
    ''' checks. The service answers with a string: a positive number is the new beneficiary ID, and
    ''' any other text is thrown so the Catch shows it as the error message.
    ''' </summary>
    Private Sub uxRegBenefeciary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxRegBenefeciary.Click
        Try
            If Not ValidateDetails() Then
                Return
            End If
            Dim objFundtransferClient As New FundTransferClient()
            ' The True argument is passed on every call from this page, and the user ID comes from
            ' the session, not from the form.
            Dim mRetval As String = objFundtransferClient.RegisterBeneficiary(SessionHelper.User.UserId, True, uxBeneficiaryName.Text, uxBeneficiaryAcNo.Text, uxRoutingNo.Text)
            objFundtransferClient.Close()


            ' IsNumeric runs before CInt so text replies never reach the conversion. A reply of
            ' "57" shows ID 57 and clears the three inputs, while "0" or "-1" is numeric but not
            ' positive and is shown as a failure.
            If IsNumeric(mRetval) AndAlso CInt(mRetval) > 0 Then
                MessageBox.Show(String.Format("Inter Bank Beneficiary registered successfully and your Beneficiary ID is [ {0} ]", mRetval))
                PageHelper.ResetControls(eControlState.DefaultState, uxBeneficiaryName, uxBeneficiaryAcNo, uxRoutingNo)
            Else
                Throw New ApplicationException(mRetval)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs only the checks for panels that are currently visible, so one method serves
    ''' registration, confirmation, payment and both payment steps. It returns False at the first
    ''' failing check after showing a message. When BizGlobalModule.ValidateOTP returns False, this
    ''' method returns False without showing a message of its own. If no checked panel is visible it
    ''' returns True.
    ''' </summary>
    Private Function ValidateDetails() As Boolean
        ' The master page must contain a control with this ID, or FindControl returns Nothing and
        ' this line throws. Hiding it first stops an earlier message from staying on screen.
        Page.Master.FindControl("uxMessageBoardDiv").Visible = False
        If uxManageBeneficiaryPanel.Visible Then
            If uxBeneficiaryName.Text = String.Empty Then
                MessageBox.Show("Enter Beneficiary Name.")
                Return False
            ElseIf uxBeneficiaryAcNo.Text = String.Empty Then
                MessageBox.Show("Enter Beneficiary Account No.")
                Return False
            ElseIf uxBeneficiaryName.Text <> String.Empty And uxBeneficiaryAcNo.Text = String.Empty Then
                MessageBox.Show("Enter Beneficiary Name.")
                Return False
            End If
        End If
        ' This is the confirmation credential step. The OTP is always required here, and the
        ' profile password only when the session flag asks for it. Mode 6 in the server check
        ' below is the same mode SendOTP uses for the confirmation OTP.
        If uxConfirmTrPassword.Visible Then
            If uxConfirmOTP.Text = String.Empty Then
                MessageBox.Show("Please Enter OTP for confirmation", MessageBox.eMessageType.Attention)
                Return False
            End If
            If SessionHelper.IsProfilePasswordRequired Then
                If uxConFirmBenProfilePassword.Text = String.Empty Then
                    MessageBox.Show("Please Enter Profile password for confirmation", MessageBox.eMessageType.Attention)
                    Return False
                End If
            End If
            If Not BizGlobalModule.ValidateOTP(SessionHelper.LoggedInClientId, uxConfirmOTP.Text, 6, uxConFirmBenProfilePassword.Text, "", Request, SessionHelper.LoggedInUserId, Session.SessionID) Then Return False
        End If
        ' The -1 compared below is the value of the "Select" placeholder item that
        ' GetClientAccount and LoadBeneficiary insert, so leaving a list on the placeholder fails
        ' the check.
        If uxPaymentDetails.Visible Then
            If uxPaymentFromAccount.SelectedValue = -1 Then
                MessageBox.Show("Please select Account for transfer.")
                Return False
            End If
            If uxPaymentBenFiciaryList.SelectedValue = -1 Then
                MessageBox.Show("Please select beneficiary for Payment.")
                Return False
            End If
            If uxPaymentAmount.Text = String.Empty Then
                MessageBox.Show("Please Enter Amount for Payment.")
                Return False
            End If
            If uxPaymentRemarks.Text = String.Empty Then
                MessageBox.Show("Please Enter Remarks for Payment.")
                Return False
            End If
        End If
        ' The payment credential step needs both the OTP and the transaction password, and they
        ' are checked together on the server with mode 7, the mode uxPaymentSendOTP_Click sends.
        If uxPaymentPasswordPanel.Visible Then
            If uxPaymentOTP.Text = String.Empty Then
                MessageBox.Show("Please Enter OTP for Payment.", MessageBox.eMessageType.Attention)
                Return False
            End If
            If uxPaymentPassword.Text = String.Empty Then
                MessageBox.Show("Please Enter transaction password for Payment.", MessageBox.eMessageType.Attention)
                Return False
            End If
            If Not BizGlobalModule.ValidateOTP(SessionHelper.LoggedInClientId, uxPaymentOTP.Text, 7, "", uxPaymentPassword.Text, Request, SessionHelper.LoggedInUserId, Session.SessionID) Then Return False
        End If

        If uxDeleteBeneficiaryDetails.Visible Then
            If SessionHelper.IsProfilePasswordRequired Then
                If uxConFirmBenProfilePassword.Text = String.Empty Then
                    MessageBox.Show("Please Enter Profile password for delete benefeciary", MessageBox.eMessageType.Attention)
                    Return False
                End If
                If Not BizGlobalModule.ValidateOTP(SessionHelper.LoggedInClientId, "", 0, uxdeleteProfilePassword.Text, SessionHelper.LoggedInUserId, Request, SessionHelper.LoggedInUserId, Session.SessionID) Then Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reuses the radio handler to return to an empty registration form. Passing Nothing works
    ''' because that handler does not read its arguments.
    ''' </summary>
    Protected Sub uxCancelReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxCancelReg.Click
        uxManageBeneficiary_CheckedChanged(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Resetting the caption to "Send OTP" makes the next uxResendConfirmOTP_Click take its
    ''' first-send branch. LoadBeneficiary(True) then shows the grid and hides the inner confirm
    ''' step panels.
    ''' </summary>
    Private Sub uxConfirmBeneficiary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxConfirmBeneficiary.CheckedChanged
        CloseAllPanels()
        uxConfirmBeneficiaryPanel.Visible = True
        uxResendConfirmOTP.Text = "Send OTP"
        LoadBeneficiary(True)
    End Sub


    ''' <summary>
    ''' Opens the registration form. CloseAllPanels has already cleared the name and account boxes.
    ''' </summary>
    Private Sub uxManageBeneficiary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxManageBeneficiary.CheckedChanged
        CloseAllPanels()
        uxManageBeneficiaryPanel.Visible = True
    End Sub
    ''' <summary>
    ''' One handler serves the radio button and both delete cancel buttons, so cancelling at any
    ''' delete step returns to a freshly loaded grid.
    ''' </summary>
    Private Sub uxDeleteBeneficiary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxDeleteBeneficiary.CheckedChanged, uxDeleteCancel.Click, uxdeleteFinalCancel.Click
        CloseAllPanels()
        uxDeleteBeneficiaryPanel.Visible = True
        uxDeleteBeneficiaryGrid.Visible = True
        uxDeleteBeneficiaryDetails.Visible = False
        uxDeleteBeneficiaryConfirm.Visible = False
        LoadBeneficiary(False)
    End Sub
    ''' <summary>
    ''' Opens the payment form at the details step. Both drop-downs are rebuilt from the services on
    ''' every entry, so earlier selections are lost.
    ''' </summary>
    Private Sub uxMakePayment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMakePayment.CheckedChanged
        CloseAllPanels()
        uxMakePaymentPanel.Visible = True
        uxPaymentDetails.Visible = True
        uxPaymentPasswordPanel.Visible = False
        GetClientAccount()
        LoadBeneficiary(False, 1)
    End Sub
    ''' <summary>
    ''' Hides every workflow panel and the inner delete panels, and clears the registration name and
    ''' account number. The routing number box is not cleared. The inner confirm panels are reset by
    ''' LoadBeneficiary(True), and the inner payment panels by uxMakePayment_CheckedChanged.
    ''' </summary>
    Private Sub CloseAllPanels()
        Page.Master.FindControl("uxMessageBoardDiv").Visible = False
        uxBeneficiaryName.Text = String.Empty
        uxBeneficiaryAcNo.Text = String.Empty
        uxManageBeneficiaryPanel.Visible = False
        uxConfirmBeneficiaryPanel.Visible = False
        uxMakePaymentPanel.Visible = False
        uxDeleteBeneficiaryPanel.Visible = False
        uxDeleteBeneficiaryDetails.Visible = False
        uxDeleteBeneficiaryConfirm.Visible = False
    End Sub
    ''' <summary>
    ''' With IsList 0 it fills the confirm grid or the delete grid, chosen by IsForConfirmation.
    ''' With any other IsList it fills the payment beneficiary drop-down. Beneficiary ID 0 asks the
    ''' service for the whole list. The Finally block closes the proxy even when the call throws.
    ''' </summary>
    Private Sub LoadBeneficiary(ByVal IsForConfirmation As Boolean, Optional ByVal IsList As Short = 0)
        Dim objSrvClient As FundTransferClient = Nothing
        Try
            objSrvClient = New FundTransferClient()
            Dim objDs As New DataSet()
            If IsList = 0 Then
                objDs = objSrvClient.LoadBeneficiary(SessionHelper.User.UserId, True, IsForConfirmation, 0, 0)
                If IsForConfirmation Then
                    uxConfirmBeneficiaryGrid.Visible = True
                    uxConfirmDetails.Visible = False
                    uxConfirmTrPassword.Visible = False
                End If
                ' Both grids are emptied before binding, so the grid that is not being filled
                ' shows no stale rows from an earlier view.
                uxConfirmBeneficiaryGrid.DataSource = Nothing
                uxConfirmBeneficiaryGrid.DataBind()
                uxDeleteBeneficiaryGrid.DataSource = Nothing
                uxDeleteBeneficiaryGrid.DataBind()
                ' A result with no table and a table with no rows both lead to the same "no
                ' beneficiary" message for the current mode.
                If objDs.Tables.Count > 0 Then
                    If objDs.Tables(0).Rows.Count > 0 Then
                        If IsForConfirmation Then
                            uxConfirmBeneficiaryGrid.DataSource = objDs
                            uxConfirmBeneficiaryGrid.DataBind()
                        Else
                            uxDeleteBeneficiaryGrid.DataSource = objDs
                            uxDeleteBeneficiaryGrid.DataBind()
                        End If
                    Else
                        If IsForConfirmation Then
                            MessageBox.Show("No Beneficiary for confirmation.")
                        Else
                            MessageBox.Show("No Beneficiary for Deletion.")
                        End If
                    End If
                Else
                    If IsForConfirmation Then
                        MessageBox.Show("No Beneficiary for confirmation.")
                    Else
                        MessageBox.Show("No Beneficiary for Deletion.")
                    End If
                End If
            Else
                ' Any nonzero IsList sends 1 as the last argument, so passing 2 behaves the same
                ' as passing 1.
                objDs = objSrvClient.LoadBeneficiary(SessionHelper.User.UserId, True, IsForConfirmation, 0, 1)
                uxPaymentBenFiciaryList.Items.Clear()
                ' The placeholder only survives the DataBind below if AppendDataBoundItems is set
                ' on the list in markup. Otherwise binding replaces all items.
                uxPaymentBenFiciaryList.Items.Insert(0, New ListItem("Select", -1))
                If objDs.Tables.Count > 0 Then
                    If objDs.Tables(0).Rows.Count > 0 Then

                        ' The beneficiary account number is the visible text, and the beneficiary
                        ' ID is the selected value.
                        uxPaymentBenFiciaryList.DataSource = objDs.Tables(0)
                        uxPaymentBenFiciaryList.DataTextField = "BenAccNo"
                        uxPaymentBenFiciaryList.DataValueField = "ID"
                        uxPaymentBenFiciaryList.DataBind()
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If objSrvClient IsNot Nothing Then objSrvClient.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The grid keeps no data between postbacks, so changing the page fetches the list again and
    ''' binds it at the new PageIndex.
    ''' </summary>
    Private Sub uxConfirmBeneficiaryGrid_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles uxConfirmBeneficiaryGrid.PageIndexChanging
        uxConfirmBeneficiaryGrid.PageIndex = e.NewPageIndex
        LoadBeneficiary(True)
    End Sub

    Private Sub uxConfirmBeneficiaryGrid_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles uxConfirmBeneficiaryGrid.RowCommand
        ' CommandArgument is an Object and is converted to the Integer beneficiary ID by late
        ' binding when it is passed.
        LoadDetailsToConfirm(e.CommandArgument)


    End Sub
    ''' <summary>
    ''' Switches to the details step and loads one beneficiary by ID, with the confirmation flag
    ''' set. If no row comes back, the text boxes keep their earlier values and the hidden ID is not
    ''' updated.
    ''' </summary>
    Private Sub LoadDetailsToConfirm(ByVal BeneID As Integer)
        uxConfirmBeneficiaryGrid.Visible = False
        uxConfirmDetails.Visible = True
        uxConfirmTrPassword.Visible = False
        Dim objSrvClient As New FundTransferClient()
        Dim objDs As New DataSet()
        objDs = objSrvClient.LoadBeneficiary(SessionHelper.User.UserId, True, True, BeneID, 0)
        objSrvClient.Close()
        If objDs.Tables.Count > 0 Then
            If objDs.Tables(0).Rows.Count > 0 Then
                uxConfirmBenName.Text = objDs.Tables(0).Rows(0).Item("BenName")
                uxConfirmBenAccNo.Text = objDs.Tables(0).Rows(0).Item("BenAccNo")
                uxConfRoutingNo.Text = objDs.Tables(0).Rows(0).Item("RoutingNo")
                uxConfirmBeneID.Value = CStr(BeneID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the confirmation OTP first through the resend handler, which also sets the button
    ''' caption and the row visibility. It then moves to the credential step and fills in the login
    ''' name. A user ID outside the Short range makes CShort throw, and the Catch shows that, but by
    ''' then the OTP has already been sent and the panels switched.
    ''' </summary>
    Private Sub uxConfirmBenificiary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxConfirmBenificiary.Click
        Try
            uxResendConfirmOTP_Click(Nothing, Nothing)
            uxConfirmDetails.Visible = False
            uxConfirmTrPassword.Visible = True
            uxConfirmOTP.Text = String.Empty
            Dim objSvClient As New AuthenticationClient()
            uxConfirmBenLoginID.Text = objSvClient.GetLoginName(CShort(SessionHelper.User.UserId))
            uxConFirmBenPassord.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub uxDeleteBeneficiaryGrid_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles uxDeleteBeneficiaryGrid.RowCommand
        Try
            ' The pager's Page command reaches here too; PageIndexChanging handles it.
            If e.CommandName = "Page" Then Return
            ' CommandArgument is converted to an Integer here, so a row command without a numeric
            ' argument throws and is shown by the Catch.
            LoadDetailsToDelete(e.CommandArgument)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The button caption follows the profile password flag: "Confirm" leads to a password step,
    ''' and "Delete" deletes at once. uxDeleteConfirm_Click branches on the same flag, so the
    ''' caption and the action stay in step.
    ''' </summary>
    Private Sub LoadDetailsToDelete(ByVal BeneID As Integer)
        uxDeleteBeneficiaryGrid.Visible = False
        uxDeleteBeneficiaryDetails.Visible = True
        If SessionHelper.IsProfilePasswordRequired Then
            uxDeleteConfirm.Text = "Confirm"
        Else
            uxDeleteConfirm.Text = "Delete"
        End If
        Dim objSrvClient As New FundTransferClient()
        Dim objDs As New DataSet()
        objDs = objSrvClient.LoadBeneficiary(SessionHelper.User.UserId, True, False, BeneID, 0)
        objSrvClient.Close()
        If objDs.Tables.Count > 0 Then
            If objDs.Tables(0).Rows.Count > 0 Then
                uxdeleteBeneficiaryName.Text = objDs.Tables(0).Rows(0).Item("BenName")
                uxdeleteBeneficiaryAccountNo.Text = objDs.Tables(0).Rows(0).Item("BenAccNo")
                uxdeleteBeneficiaryRoutingNo.Text = objDs.Tables(0).Rows(0).Item("RoutingNo")
                uxdeleteBeneficiaryStatus.Text = objDs.Tables(0).Rows(0).Item("Status")
                uxDeleteBeneID.Value = CStr(BeneID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks the service again for the given ID, scoped to the current session user. It returns True
    ''' only when a row comes back, so an ID taken from a hidden field is checked against this
    ''' user's beneficiaries. A Nothing result or an empty result gives False.
    ''' </summary>
    Private Function IsUserBeneficiary(ByVal BeneID As Integer, ByVal IsForConfirmation As Boolean) As Boolean
        Dim objSrvClient As New FundTransferClient()
        Dim objDs As DataSet = objSrvClient.LoadBeneficiary(SessionHelper.User.UserId, True, IsForConfirmation, BeneID, 0)
        objSrvClient.Close()
        Return objDs IsNot Nothing AndAlso objDs.Tables.Count > 0 AndAlso objDs.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' When a profile password is required, this only moves to the password step and shows the
    ''' client ID. Otherwise it checks ownership and deletes at once. The service returns "0" on
    ''' success, and any other text is thrown and shown as an Attention message.
    ''' </summary>
    Private Sub uxDeleteConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxDeleteConfirm.Click

        Try
            If SessionHelper.IsProfilePasswordRequired Then
                uxDeleteBeneficiaryDetails.Visible = False
                uxDeleteBeneficiaryConfirm.Visible = True
                uxDeleteBeneficiaryGrid.Visible = False
                uxdeleteLoginID.Text = SessionHelper.LoggedInClientId
            Else
                If Not IsUserBeneficiary(CInt(uxDeleteBeneID.Value), False) Then
                    Throw New ApplicationException("Beneficiary not found.")
                End If
                Dim objFundtransferClient As New FundTransferClient()
                Dim mRetval As String = objFundtransferClient.DeleteBeneficiary(CInt(uxDeleteBeneID.Value))
                objFundtransferClient.Close()
                If mRetval = "0" Then
                    ' The view is reset before the success message is shown, because the reset
                    ' runs CloseAllPanels, which hides the master page's message board.
                    uxDeleteBeneficiary_CheckedChanged(Nothing, Nothing)
                    MessageBox.Show("Inter Bank Beneficiary deleted successfully.", MessageBox.eMessageType.Success)
                Else
                    Throw New ApplicationException(mRetval)
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, MessageBox.eMessageType.Attention)
        End Try


    End Sub

    ''' <summary>
    ''' This is the final delete after the password step. It calls BizGlobalModule.ValidateOTP with
    ''' an empty OTP and mode 0 so that only the profile password is checked, then checks ownership
    ''' and deletes. ValidateDetails is not called on this path.
    ''' </summary>
    Private Sub uxDeleteFinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxDeleteFinal.Click
        Try
            If Not BizGlobalModule.ValidateOTP(SessionHelper.LoggedInClientId, "", 0, uxdeleteProfilePassword.Text, "", Request, SessionHelper.LoggedInUserId, Session.SessionID) Then
                Return
            End If
            If Not IsUserBeneficiary(CInt(uxDeleteBeneID.Value), False) Then
                Throw New ApplicationException("Beneficiary not found.")
            End If
            Dim objFundtransferClient As New FundTransferClient()
            Dim mRetval As String = objFundtransferClient.DeleteBeneficiary(CInt(uxDeleteBeneID.Value))
            objFundtransferClient.Close()

            ' As in uxDeleteConfirm_Click, "0" is success. The view is reset first so the message
            ' board is not hidden after the message is shown.
            If mRetval = "0" Then
                uxDeleteBeneficiary_CheckedChanged(Nothing, Nothing)
                MessageBox.Show("Inter Bank Beneficiary deleted successfully.", MessageBox.eMessageType.Success)
            Else
                Throw New ApplicationException(mRetval)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, MessageBox.eMessageType.Attention)
        End Try
    End Sub

    ''' <summary>
    ''' Both the details-step cancel and the credential-step cancel return to a reloaded confirm
    ''' grid, with the OTP button caption reset.
    ''' </summary>
    Private Sub uxCancelConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxCancelConfirm.Click, uxCancelBenFinal.Click
        uxConfirmBeneficiary_CheckedChanged(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Paging fetches the list again, the same way the confirm grid does.
    ''' </summary>
    Private Sub uxDeleteBeneficiaryGrid_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles uxDeleteBeneficiaryGrid.PageIndexChanging
        uxDeleteBeneficiaryGrid.PageIndex = e.NewPageIndex
        LoadBeneficiary(False)
    End Sub

    ''' <summary>
    ''' Sends a mode 6 OTP on every click. On the first send, when the caption does not contain
    ''' "RESEND" in any letter case, it changes the caption to "Resend OTP", enables the OTP box and
    ''' shows the profile password row according to the session flag. So "Send OTP" becomes "Resend
    ''' OTP", and later clicks only send again. The login row and the transaction password row are
    ''' hidden in every case.
    ''' </summary>
    Private Sub uxResendConfirmOTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxResendConfirmOTP.Click
        SendOTP(6)
        If Not UCase(uxResendConfirmOTP.Text).Contains("RESEND") Then
            uxResendConfirmOTP.Text = "Resend OTP"
            uxConfirmOTP.Enabled = True
            If SessionHelper.IsProfilePasswordRequired Then
                uxConFirmBenProfile.Visible = True
            Else
                uxConFirmBenProfile.Visible = False
            End If
            uxConFirmBenLogin.Visible = False


        End If
        uxConFirmBenLogin.Visible = False
        uxConFirmBenTrPass.Visible = False
    End Sub

    ''' <summary>
    ''' ValidateDetails runs the OTP and profile password checks here because uxConfirmTrPassword is
    ''' the visible inner step. The hidden ID is then checked for this user before the service call,
    ''' where "0" is success and any other text is shown as the error.
    ''' </summary>
    Private Sub uxConfirmBenFinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxConfirmBenFinal.Click
        Try
            If Not ValidateDetails() Then
                Return
            End If
            If Not IsUserBeneficiary(CInt(uxConfirmBeneID.Value), True) Then
                Throw New ApplicationException("Beneficiary not found.")
            End If
            Dim objFundtransferClient As New FundTransferClient()
            Dim mRetval As String = objFundtransferClient.ConfirmBeneficiary(CInt(uxConfirmBeneID.Value), 6)
            objFundtransferClient.Close()

            If mRetval = "0" Then
                ' The confirm view is rebuilt before the message is shown, so the message board
                ' hidden by CloseAllPanels does not cover the result.
                uxConfirmBeneficiary_CheckedChanged(Nothing, Nothing)
                MessageBox.Show("Inter Bank Beneficiary confirmed successfully.")
            Else
                Throw New ApplicationException(mRetval)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Mode 7 matches the mode ValidateDetails uses to check the payment OTP. The caption and OTP
    ''' box change only on the first send, the same way the confirmation resend works.
    ''' </summary>
    Private Sub uxPaymentSendOTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxPaymentSendOTP.Click
        SendOTP(7)
        If Not UCase(uxPaymentSendOTP.Text).Contains("RESEND") Then
            uxPaymentSendOTP.Text = "Resend OTP"
            uxPaymentOTP.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Restarts the payment flow by rebuilding both drop-downs and returning to the details step.
    ''' </summary>
    Private Sub uxResetPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxResetPayment.Click
        uxMakePayment_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only the details panel is visible at this point, so ValidateDetails checks the form fields
    ''' but not the OTP. The credential step is then shown with the login name. A user ID outside
    ''' the Short range throws in CShort and is reported by the Catch.
    ''' </summary>
    Private Sub uxPaymentNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxPaymentNext.Click
        Try
            If Not ValidateDetails() Then
                Return
            End If
            uxPaymentDetails.Visible = False
            uxPaymentPasswordPanel.Visible = True
            Dim objSvClient As New AuthenticationClient()
            uxPaymentLoginID.Text = objSvClient.GetLoginName(CShort(SessionHelper.User.UserId))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns to the details step without reloading the drop-downs, so the selections, amount and
    ''' remarks stay. The login ID and password are cleared, but the payment OTP box is not.
    ''' </summary>
    Private Sub uxPaymentCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxPaymentCancel.Click
        uxPaymentDetails.Visible = True
        uxPaymentLoginID.Text = String.Empty
        uxPaymentPassword.Text = String.Empty
        uxPaymentPasswordPanel.Visible = False
    End Sub
    ''' <summary>
    ''' Fills the source account list from the "Account" table that GetHdAccountsAndMenus returns,
    ''' passing the session's ParentLoginId. The result must contain a table with that name, or
    ''' Tables("Account") is Nothing and the Rows access throws.
    ''' </summary>
    Public Sub GetClientAccount()
        Dim objsvClient As New AuthenticationClient()
        Dim objds As DataSet = objsvClient.GetHdAccountsAndMenus(SessionHelper.User.UserId, Session("ParentLoginId"))
        uxPaymentFromAccount.Items.Clear()
        uxPaymentFromAccount.Items.Insert(0, New ListItem("Select", -1))
        If objds.Tables("Account").Rows.Count > 0 Then
            uxPaymentFromAccount.DataSource = objds.Tables("Account")
            uxPaymentFromAccount.DataTextField = "AccountNumberWithHead"
            uxPaymentFromAccount.DataValueField = "AccountId"
            uxPaymentFromAccount.DataBind()
        End If
    End Sub


    ''' <summary>
    ''' Shows whatever string BizGlobalModule.SendOTP returns, whether it reports success or
    ''' failure, since the result is not checked here. The third argument is always 0 from this
    ''' page.
    ''' </summary>
    Private Sub SendOTP(ByVal Mode As Integer)
        Dim mRetval As String = BizGlobalModule.SendOTP(SessionHelper.LoggedInClientId, Mode, 0)
        MessageBox.Show(mRetval)
    End Sub
    Private Function ValidateOTP(ByVal OTP As String) As Boolean
        Dim objFundtransferClient As New FundTransferClient()
        objFundtransferClient.Close()
        Dim mRetval As String
        If mRetval = "0" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds a loginInfo string with an empty Mac element and one element per non-empty server
    ''' variable. It skips ALL_RAW, ALL_HTTP and HTTP_ACCEPT. It then asks AuthenticateTranPwd to
    ''' check the trimmed user name and password. The result is True only when the first returned
    ''' table has rows, and any exception gives False.
    ''' </summary>
    Private Function ValidateTranPassword(ByVal UserName As String, ByVal Pwd As String) As Boolean
        Dim mValidLevel As Integer
        Dim ds As New DataSet()
        Try
            Dim kvpCollection As New StringBuilder()

            kvpCollection.Append("<loginInfo>")

            kvpCollection.AppendFormat("<{0}>{1}</{0}>", "Mac", "")

            Dim IgnoredReqServerVars As New List(Of String)
            IgnoredReqServerVars.AddRange(New String() {"ALL_RAW", "ALL_HTTP", "HTTP_ACCEPT"})
            ' The loop goes by index because Request.ServerVariables(iIndex) returns the value for
            ' the key at the same index in AllKeys.
            For iIndex As Integer = 0 To Request.ServerVariables.AllKeys.GetUpperBound(0)
                If Not IgnoredReqServerVars.Contains(Request.ServerVariables.AllKeys(iIndex)) Then
                    If Not String.IsNullOrEmpty(Request.ServerVariables(iIndex)) Then
                        kvpCollection.AppendFormat("<{0}>{1}</{0}>", Request.ServerVariables.AllKeys(iIndex), Request.ServerVariables(iIndex))
                    End If
                End If
            Next
            IgnoredReqServerVars = Nothing
            kvpCollection.Append("</loginInfo>")

            Dim objsvClient As New AuthenticationClient
            ds = objsvClient.AuthenticateTranPwd(UserName.Trim(), Pwd.Trim, Session.SessionID, kvpCollection.ToString(), 1)
            ' A missing first table throws here, and the Catch sets the level to 0, so that case
            ' also returns False.
            If ds.Tables(0).Rows.Count > 0 Then
                mValidLevel = 1
            End If

        Catch ex As Exception
            mValidLevel = 0


        End Try
        If mValidLevel <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub uxPaymentFinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxPaymentFinal.Click
        Try
            If Not ValidateDetails() Then
                Return
            End If
            MessageBox.Show("Transaction failed.")

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Calls MessageBox.AddDeleteConfirmation for the button with ID uxDelete in every row
    ''' currently in the grid's Rows collection. A row template without that control passes Nothing.
    ''' </summary>
    Private Sub uxDeleteBeneficiaryGrid_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles uxDeleteBeneficiaryGrid.RowDataBound
        For Each row As GridViewRow In uxDeleteBeneficiaryGrid.Rows
            MessageBox.AddDeleteConfirmation(CType(row.FindControl("uxDelete"), Button))

        Next
    End Sub
#End Region

End Class
