Namespace ASP

    ' The site's application class (/Global.asax in bin/global.asax.compiled). The pages filter on
    ' the session's hospital code, which each new session takes from the appSettings key HoCode.
    Public Class global_asax
        Inherits System.Web.HttpApplication

        Protected Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
            Session("HoCode") = System.Configuration.ConfigurationManager.AppSettings("HoCode")
        End Sub

    End Class

End Namespace
