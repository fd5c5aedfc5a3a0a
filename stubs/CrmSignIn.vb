' STAND-IN, not part of the product: the CRM's sign-in belongs to the rest of the CRM. This
' handler, served at CRMLogin.aspx (web.config), signs in any non-empty user name by setting the
' session value that GenFunction.CheckCRMSession checks, then goes back to the return address.
' An empty name is refused.
Public Class CrmSignIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userName As String = context.Request.Form("UserName")
        Dim message As String = ""
        If context.Request.HttpMethod = "POST" Then
            If Not String.IsNullOrWhiteSpace(userName) Then
                context.Session("CRMUser") = userName.Trim()
                context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "~/CRM/PatientSearch.aspx"), True)
            End If
            message = "<p id=""SignInError"">Give a user name.</p>"
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>CRM sign-in (stand-in)</title></head><body>" &
            "<h1>CRM sign-in (stand-in)</h1>" & message & "<form method=""post"">" &
            "<input type=""text"" name=""UserName"" placeholder=""User name"" /> <button type=""submit"">Sign in</button>" &
            "</form></body></html>")
    End Sub

End Class
