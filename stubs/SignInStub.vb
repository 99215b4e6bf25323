' Stand-in for the wider system's sign-in, which is not rebuilt here. It puts into the session
' what that sign-in would (hospital, user, OPD, bill and counter codes) and opens the re-visit
' screen, passing on the query string.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInStub
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("HoCode") = "MH01"
        context.Session("UserCode") = "U001"
        context.Session("CAOpdCode") = "OPD1"
        context.Session("CABLCode") = "BL01"
        context.Session("CACounterCode") = "CN01"
        context.Response.Redirect(VirtualPathUtility.ToAbsolute("~/Casualty/CAReVisit.aspx") & context.Request.Url.Query, False)
    End Sub
End Class
