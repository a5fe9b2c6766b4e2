' STAND-IN for the sign-in of the larger hospital program (not part of this screen): no password is checked.
' It puts the session values the refund screen reads (HoCode, UserCode, UserName, OpCounter, BLCode) and goes on to the screen.
Imports System.Web
Imports System.Web.SessionState
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>
''' A GET, or a POST with an unknown user code, renders a form of four dropdowns filled from
''' database tables; a known user code stores the chosen values and redirects to the ReturnUrl that
''' CheckSession adds when it is a local path, otherwise to the refund screen.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim request As HttpRequest = context.Request
        Dim message As String = ""
        If request.HttpMethod = "POST" Then
            Dim name As Object = DataAccess.Scalar("SELECT usc_name FROM app_user WHERE us_code = @p0", request.Form("UserCode"))
            If name Is Nothing Then
                message = "Unknown user."
            Else
                context.Session("HoCode") = request.Form("HoCode")
                context.Session("UserCode") = request.Form("UserCode")
                context.Session("UserName") = name.ToString()
                context.Session("OpCounter") = request.Form("OpCounter")
                context.Session("BLCode") = request.Form("BLCode")
                Dim target As String = request.QueryString("ReturnUrl")
                If String.IsNullOrEmpty(target) OrElse Not target.StartsWith("/") OrElse target.StartsWith("//") Then target = "~/OP/BillRefund.aspx"
                context.Response.Redirect(target, False)
                Return
            End If
        End If
        Dim page As New Text.StringBuilder("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Sign in</title></head><body><h1>Sign in</h1>")
        page.Append("<p>Stand-in for the hospital program's sign-in.</p><p style=""color:#c00"">" & HttpUtility.HtmlEncode(message) & "</p><form method=""post"">")
        Field(page, "UserCode", "User", "SELECT us_code, usc_name FROM app_user ORDER BY us_code")
        Field(page, "HoCode", "Hospital", "SELECT mh_code, mhc_name FROM hospital ORDER BY mh_code")
        Field(page, "OpCounter", "Counter", "SELECT DISTINCT cn_code, cn_code AS counter FROM counter_param ORDER BY cn_code")
        Field(page, "BLCode", "Bill Serial", "SELECT bl_code, blc_desc FROM bill_serial ORDER BY bl_code")
        page.Append("<p><button type=""submit"">Sign in</button></p></form></body></html>")
        context.Response.ContentType = "text/html"
        context.Response.Write(page.ToString())
    End Sub

    Private Shared Sub Field(ByVal page As Text.StringBuilder, ByVal id As String, ByVal label As String, ByVal sql As String)
        page.AppendFormat("<p><label for=""{0}"">{1}</label> <select id=""{0}"" name=""{0}"">", id, label)
        For Each row As DataRow In DataAccess.Query(sql).Rows
            page.AppendFormat("<option value=""{0}"">{1}</option>", HttpUtility.HtmlAttributeEncode(row(0).ToString()), HttpUtility.HtmlEncode(row(1).ToString()))
        Next
        page.Append("</select></p>")
    End Sub
End Class
