Namespace Pelravia.WebLibrary

    ''' <summary>
    ''' Shows messages in the master page's message area, uxMessageBoardDiv. The page hides that
    ''' area before each step, so a message stays until the next step.
    ''' </summary>
    Public NotInheritable Class MessageBox

        Public Enum eMessageType
            Information
            Attention
            Success
        End Enum

        Public Shared Sub Show(ByVal Message As String, Optional ByVal MessageType As eMessageType = eMessageType.Information)
            Dim objPage As Page = CType(HttpContext.Current.Handler, Page)
            Dim objBoard As HtmlGenericControl = CType(objPage.Master.FindControl("uxMessageBoardDiv"), HtmlGenericControl)
            objBoard.InnerText = Message
            objBoard.Attributes("class") = MessageType.ToString()
            objBoard.Visible = True
        End Sub

        ''' <summary>
        ''' The browser asks the user to confirm before the button posts.
        ''' </summary>
        Public Shared Sub AddDeleteConfirmation(ByVal DeleteButton As Button)
            DeleteButton.OnClientClick = "return confirm('Are you sure you want to delete this beneficiary?');"
        End Sub

    End Class

End Namespace
