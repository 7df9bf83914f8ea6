'Stand-in for the larger program's sign-in, which is not here: it signs nobody in for real, it only puts the
'user code named in the request (UserCode) into the session, as that sign-in does, then goes on to ReturnUrl.
'Registered in web.config as /SignIn.ashx.
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserCode") = context.Request("UserCode")
        context.Response.Redirect(context.Request("ReturnUrl"))
    End Sub

End Class
