Namespace ASP
    ''' <summary>
    ''' The web application's class, the type of EMR_PendingApproval.ApplicationInstance.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
