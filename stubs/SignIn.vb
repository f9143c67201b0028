''' <summary>
''' Stand-in for the sign-in page of the larger program, which is not part of this project.
''' It checks no password: it asks for a user name, keeps it in the session under the key that
''' GenFunction.CheckSession reads and sends the user back to the return URL.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userName As String = context.Request.Form("UserName")
        If String.IsNullOrEmpty(userName) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><body><form method=""post"">User name <input name=""UserName"" autofocus /> <input type=""submit"" value=""Sign in"" /></form></body></html>")
        Else
            context.Session("UserID") = userName
            context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "~/"))
        End If
    End Sub

End Class
