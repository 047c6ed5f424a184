' The application class that ASP.NET compiles from a Global.asax, to which the page's designer file refers.
Namespace ASP
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
