Namespace Cylaza.Sysatro.CAS

    ''' <summary>
    ''' Helpers that the CRM's pages share.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a visitor who is not signed in to the CRM to its sign-in (appSettings
        ''' CRMLoginUrl), with this page as the address to return to, and ends the request.
        ''' </summary>
        Public Sub CheckCRMSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("CRMUser") Is Nothing Then
                context.Response.Redirect(VirtualPathUtility.ToAbsolute(WebConfigurationManager.AppSettings("CRMLoginUrl")) &
                    "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>
        ''' Runs the script in the browser once the response, full or partial, has arrived.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, addScriptTags)
        End Sub

        ''' <summary>
        ''' Reads the text as a date in exactly the given format; False when it does not fit.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

    End Class

End Namespace
