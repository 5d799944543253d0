Namespace ASP

    ' The application class that Global.asax names and the pages' ApplicationInstance casts to.
    Public Class GlobalParam
        Inherits System.Web.HttpApplication
    End Class

End Namespace
