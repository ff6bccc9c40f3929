' Sign-in stand-in: the product's login is not here. SignIn.axd?login=NAME signs in a user of
' Seed.xml, filling the session as the login would, and goes on to InterBankTransfer.aspx.
Imports MelleLio.WsHelpDesk.Proxy
Imports Pelravia.WebLibrary

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim objUser As DataRow = FindUser("LoginName", context.Request.QueryString("login"))
        If objUser Is Nothing Then
            context.Response.StatusCode = 403
            context.Response.Write("Unknown login.")
            Return
        End If
        SessionHelper.User = New UserInfo With {.UserId = CInt(objUser("UserId"))}
        SessionHelper.LoggedInClientId = CStr(objUser("ClientId"))
        SessionHelper.LoggedInUserId = CStr(objUser("LoginName"))
        SessionHelper.IsProfilePasswordRequired = CBool(objUser("ProfilePasswordRequired"))
        context.Session("ParentLoginId") = objUser("LoginName")
        context.Response.Redirect("InterBankTransfer.aspx")
    End Sub

End Class
