' Application class for the site, with no event handlers defined.
Imports System.Web.SessionState

Public Class Global_asax
    Inherits System.Web.HttpApplication

    
End Class
