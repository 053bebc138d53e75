' Stand-in for the larger program's sign-in, which is not part of this project. It checks no
' password: the form's user, hospital and outlet codes go into the session as they are typed,
' and the user goes on to the Cancel Order Acceptance screen.
Public Class Login
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request.HttpMethod = "POST" Then
            For Each key As String In {"UserCode", "HoCode", "OutletCode"}
                context.Session(key) = context.Request.Form(key)
            Next
            context.Response.Redirect(VirtualPathUtility.ToAbsolute("~/Radiology/CancelOrderAcceptance.aspx"))
        Else
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
                "User <input name=""UserCode"" /> Hospital <input name=""HoCode"" /> Outlet <input name=""OutletCode"" /> " &
                "<input type=""submit"" value=""Sign in"" /></form></body></html>")
        End If
    End Sub

End Class
