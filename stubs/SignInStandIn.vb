' Stand-in for the larger program's sign-in: it asks for a user code and a hospital code, with no
' password, puts them into Session("UserCode") and Session("HoCode") and goes on to the page.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect("~/EMR/Signature.aspx")
            Return
        End If
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body><form method=""post"">" &
                               "<p>User code <input name=""UserCode"" value=""U001"" /></p><p>Hospital code <input name=""HoCode"" value=""H001"" /></p>" &
                               "<p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub
End Class
