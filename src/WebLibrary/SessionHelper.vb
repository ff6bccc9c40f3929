Namespace Pelravia.WebLibrary

    ''' <summary>
    ''' The signed-in user as the session keeps it.
    ''' </summary>
    <Serializable()>
    Public Class UserInfo
        ''' <summary>
        ''' UserId is the only member; the sign-in handler fills it from the seed row's UserId, and
        ''' the class is Serializable so the session can hold it in any session-state mode.
        ''' </summary>
        Public Property UserId As Integer
    End Class

    ''' <summary>
    ''' Reads and writes the signed-in session's values. Sign-in sets them; the pages read them.
    ''' </summary>
    Public NotInheritable Class SessionHelper

        ''' <summary>
        ''' HttpContext.Current is read on every access, so each property below works only while a
        ''' request with session state is running; outside one, the context is Nothing and the
        ''' access throws.
        ''' </summary>
        Private Shared ReadOnly Property Session() As HttpSessionState
            Get
                Return HttpContext.Current.Session
            End Get
        End Property

        Public Shared Property User() As UserInfo
            Get
                ' Before sign-in the "User" slot is empty and this returns Nothing.
                Return CType(Session("User"), UserInfo)
            End Get
            Set(ByVal value As UserInfo)
                Session("User") = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the client ID that OTP codes are keyed on, such as C1001.
        ''' </summary>
        Public Shared Property LoggedInClientId() As String
            Get
                Return CStr(Session("LoggedInClientId"))
            End Get
            Set(ByVal value As String)
                Session("LoggedInClientId") = value
            End Set
        End Property

        Public Shared Property LoggedInUserId() As String
            Get
                ' The sign-in handler stores the login name here, not the numeric UserId.
                Return CStr(Session("LoggedInUserId"))
            End Get
            Set(ByVal value As String)
                Session("LoggedInUserId") = value
            End Set
        End Property

        Public Shared Property IsProfilePasswordRequired() As Boolean
            Get
                ' CBool of an empty slot is False, so before sign-in no profile password is
                ' required.
                Return CBool(Session("IsProfilePasswordRequired"))
            End Get
            Set(ByVal value As Boolean)
                Session("IsProfilePasswordRequired") = value
            End Set
        End Property

    End Class

End Namespace
