''' <summary>
''' Helpers the program's pages share: the session check and the error log.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Sends a browser with no signed-in user to the program's sign-in page; the redirect ends
    ''' the request.
    ''' </summary>
    Public Sub CheckSession()
        If HttpContext.Current.Session("UserID") Is Nothing Then
            HttpContext.Current.Response.Redirect("~/Login.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Appends one line (time, message, exception and the two strings) to App_Data/Error.log.
    ''' </summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal s1 As String, ByVal s2 As String)
        Dim line As String = String.Join(" | ", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), message, ex.ToString(), s1, s2)
        File.AppendAllText(Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "Error.log"), line.Replace(vbCr, " ").Replace(vbLf, " ") & vbLf)
    End Sub
End Class
