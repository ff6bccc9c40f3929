''' <summary>
''' Drives InterBankTransfer.aspx over HTTP as a browser does: signs in through the stand-in, then
''' posts back every enabled field of the page it last got, with the changes a test makes.
''' </summary>
Public Class Browser
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8091")
    Public Const Content As String = "ctl00$CPH_HelpDesk$"
    Private ReadOnly mClient As HttpClient
    Public Html As String

    Public Sub New(ByVal Login As String)
        mClient = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(SiteUrl & "/")}
        Html = mClient.GetStringAsync("SignIn.axd?login=" & Login).Result
    End Sub

    ''' <summary>Checks a mode radio, which posts back at once.</summary>
    Public Sub ChooseMode(ByVal RadioId As String)
        Post(Content & RadioId, "", New Dictionary(Of String, String) From {{Content & "A", RadioId}})
    End Sub

    ''' <summary>Fills fields (ID, value, ID, value ...) and clicks a button, by ID or full name.</summary>
    Public Sub Click(ByVal ButtonId As String, ByVal ParamArray Fields() As String)
        Dim objChanges As New Dictionary(Of String, String)
        For i As Integer = 0 To Fields.Length - 1 Step 2
            objChanges(Content & Fields(i)) = Fields(i + 1)
        Next
        Dim mName As String = If(ButtonId.Contains("$"), ButtonId, Content & ButtonId)
        Dim mButton As Match = Regex.Match(Html, "<input\b[^>]*name=""" & Regex.Escape(mName) & """[^>]*>")
        Assert.True(mButton.Success, "no button " & mName & " on the page")
        objChanges(mName) = Attr(mButton.Value, "value")
        Post("", "", objChanges)
    End Sub

    ''' <summary>A postback of a control such as a grid's pager.</summary>
    Public Sub PostBack(ByVal Target As String, ByVal Argument As String)
        Post(Content & Target, Argument, New Dictionary(Of String, String))
    End Sub

    Private Sub Post(ByVal Target As String, ByVal Argument As String, ByVal Changes As Dictionary(Of String, String))
        Dim objFields As Dictionary(Of String, String) = FormFields()
        objFields("__EVENTTARGET") = Target
        objFields("__EVENTARGUMENT") = Argument
        For Each objChange As KeyValuePair(Of String, String) In Changes
            objFields(objChange.Key) = objChange.Value
        Next
        Dim mBody As String = String.Join("&", objFields.Select(Function(f) WebUtility.UrlEncode(f.Key) & "=" & WebUtility.UrlEncode(f.Value)))
        Dim objResponse As HttpResponseMessage = mClient.PostAsync("InterBankTransfer.aspx", New StringContent(mBody, Encoding.UTF8, "application/x-www-form-urlencoded")).Result
        Html = objResponse.Content.ReadAsStringAsync().Result
        Assert.True(objResponse.IsSuccessStatusCode, Html)
    End Sub

    ''' <summary>What a browser posts of the form: enabled inputs, the checked radio, each list's choice.</summary>
    Private Function FormFields() As Dictionary(Of String, String)
        Dim objFields As New Dictionary(Of String, String)
        For Each objInput As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim mTag As String = objInput.Value
            Dim mName As String = Attr(mTag, "name")
            If mName Is Nothing OrElse mTag.Contains("disabled=") Then Continue For
            Select Case Attr(mTag, "type")
                Case "text", "password", "hidden"
                    objFields(mName) = If(Attr(mTag, "value"), "")
                Case "radio"
                    If mTag.Contains("checked=") Then objFields(mName) = Attr(mTag, "value")
            End Select
        Next
        For Each objSelect As Match In Regex.Matches(Html, "<select\b[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim objOptions As List(Of Match) = Regex.Matches(objSelect.Groups(2).Value, "<option\b[^>]*>").Cast(Of Match)().ToList()
            Dim objChosen As Match = If(objOptions.FirstOrDefault(Function(o) o.Value.Contains("selected=")), objOptions(0))
            objFields(objSelect.Groups(1).Value) = Attr(objChosen.Value, "value")
        Next
        Return objFields
    End Function

    Private Shared Function Attr(ByVal Tag As String, ByVal Name As String) As String
        Dim objMatch As Match = Regex.Match(Tag, "\b" & Name & "=""([^""]*)""")
        Return If(objMatch.Success, WebUtility.HtmlDecode(objMatch.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The text of the master page's message area, or "" when it is hidden.</summary>
    Public ReadOnly Property Message() As String
        Get
            Dim objMatch As Match = Regex.Match(Html, "id=""ctl00_uxMessageBoardDiv""[^>]*>(.*?)</div>", RegexOptions.Singleline)
            Return If(objMatch.Success, WebUtility.HtmlDecode(objMatch.Groups(1).Value), "")
        End Get
    End Property

    ''' <summary>True when the control with this content ID is on the page.</summary>
    Public Function Shows(ByVal Id As String) As Boolean
        Return Html.Contains("id=""ctl00_CPH_HelpDesk_" & Id & """")
    End Function

    ''' <summary>The value of a text box or hidden field, by content ID.</summary>
    Public Function Value(ByVal Id As String) As String
        Dim objMatch As Match = Regex.Match(Html, "<input\b[^>]*id=""ctl00_CPH_HelpDesk_" & Id & """[^>]*>")
        Assert.True(objMatch.Success, "no field " & Id & " on the page")
        Return If(Attr(objMatch.Value, "value"), "")
    End Function

    ''' <summary>The option values of a list, by content ID.</summary>
    Public Function Options(ByVal Id As String) As List(Of String)
        Dim objSelect As Match = Regex.Match(Html, "<select\b[^>]*id=""ctl00_CPH_HelpDesk_" & Id & """[^>]*>(.*?)</select>", RegexOptions.Singleline)
        Return Regex.Matches(objSelect.Groups(1).Value, "<option\b[^>]*>([^<]*)<").Cast(Of Match)().Select(Function(o) o.Groups(1).Value).ToList()
    End Function

    ''' <summary>The name of the Select button in the grid row that shows the text.</summary>
    Public Function RowButton(ByVal GridId As String, ByVal Text As String) As String
        For Each objRow As Match In Regex.Matches(Html, "<tr\b.*?</tr>", RegexOptions.Singleline)
            If objRow.Value.Contains(">" & Text & "<") AndAlso objRow.Value.Contains(GridId) Then
                Return Attr(Regex.Match(objRow.Value, "<input\b[^>]*>").Value, "name")
            End If
        Next
        Throw New Xunit.Sdk.XunitException("no row " & Text & " in " & GridId)
    End Function

    ''' <summary>The OTPs sent for the client and mode, oldest first, read from the SMS stand-in's outbox.</summary>
    Public Shared Function Sent(ByVal ClientId As String, ByVal Mode As Integer) As List(Of String)
        Dim mPath As String = Environment.GetEnvironmentVariable("SMS_OUTBOX")
        Return File.ReadAllLines(mPath).Select(Function(l) l.Split(ControlChars.Tab)).Where(Function(f) f(0) = ClientId AndAlso f(1) = CStr(Mode)).Select(Function(f) f(2)).ToList()
    End Function

    Public Shared Function Otp(ByVal ClientId As String, ByVal Mode As Integer) As String
        Return Sent(ClientId, Mode).Last()
    End Function
End Class
