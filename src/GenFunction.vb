''' <summary>
''' Helpers shared by the pages: the sign-in check, startup scripts and date parsing.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Sends a request whose session holds no signed-in user to the sign-in page, which brings
    ''' the user back to this page afterwards.
    ''' </summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Session("UserID") Is Nothing Then
            context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
        End If
    End Sub

    ''' <summary>
    ''' Registers the script to run when the page loads, also after an asynchronous postback.
    ''' The script is its own key, so different scripts in one request are all kept.
    ''' </summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
        ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, addScriptTags)
    End Sub

    Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
        Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
    End Function

End Class
