' Stand-in for the hospital system's sign-in, which belongs to the larger program: it signs a user in to a pharmacy by
' putting the UserID and PHCode given to it into the session, then returns to the page that sent it here (ReturnUrl).
' Without a UserID it shows a form that asks for both.
Public Class SignIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If String.IsNullOrEmpty(context.Request.Form("UserID")) Then
            context.Response.Write("<form method=""post"">User <input name=""UserID"" /> Pharmacy <input name=""PHCode"" /> <button>Sign in</button></form>")
            Return
        End If
        context.Session("UserID") = context.Request.Form("UserID")
        context.Session("PHCode") = context.Request.Form("PHCode")
        context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "/Pharmacy/PharmacySearch.aspx"))
    End Sub
End Class
