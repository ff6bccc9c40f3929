Namespace ASP
''' <summary>
''' The site's compiled Global.asax class: the application instance that the page's
''' ApplicationInstance property casts to. Global.asax names it, so the host creates it.
''' </summary>
Public Class global_asax
    Inherits System.Web.HttpApplication
End Class
End Namespace
