''' <summary>
''' STAND-IN for the larger program's sign-in page, which is not part of this project: no password,
''' no user store. /Login.aspx?UserID=name puts that name into the session under "UserID", the key
''' GenFunction.CheckSession reads; without UserID it shows a one-field form that does the same.
''' </summary>
Public Class LoginHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userId As String = context.Request("UserID")
        context.Response.ContentType = "text/html"
        If String.IsNullOrEmpty(userId) Then
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
                "User ID: <input type=""text"" name=""UserID"" /> <input type=""submit"" value=""Sign in"" /></form></body></html>")
        Else
            context.Session("UserID") = userId
            context.Response.Write("<!DOCTYPE html><html><head><title>Signed in</title></head><body>Signed in as " &
                HttpUtility.HtmlEncode(userId) & ".</body></html>")
        End If
    End Sub
End Class
