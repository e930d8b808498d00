' Stand-in for the hospital system's sign-in page, which is not part of this project.
' It asks for a user code, looks the user up in the users table, sets the session values
' the diagnosis page reads (UserCode, UserName, HoCode, MRDVerify) and returns to ReturnUrl.
Imports System.Web
Imports System.Web.SessionState
Imports Cylaza.Mediware.CAS.Core

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "/")
        Dim message As String = ""
        If context.Request.HttpMethod = "POST" Then
            Dim dt As DataTable = DataAccess.GetTable("SELECT us_code, us_name, ho_code, mrd_verify FROM users WHERE us_code = @us", "us", context.Request.Form("UserCode"))
            If dt.Rows.Count > 0 Then
                context.Session("UserCode") = dt.Rows(0).Item("us_code")
                context.Session("UserName") = dt.Rows(0).Item("us_name")
                context.Session("HoCode") = dt.Rows(0).Item("ho_code")
                context.Session("MRDVerify") = dt.Rows(0).Item("mrd_verify")
                context.Response.Redirect(If(returnUrl.StartsWith("/"), returnUrl, "/"), False)
                Return
            End If
            message = "<p>Unknown user code.</p>"
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Sign in</h3>" & message &
            "<form method=""post"" action=""Login.aspx?ReturnUrl=" & HttpUtility.HtmlAttributeEncode(HttpUtility.UrlEncode(returnUrl)) & """>" &
            "<label>User code <input name=""UserCode"" autofocus /></label> <input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub

End Class
