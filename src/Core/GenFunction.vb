Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Helpers the screens share: session check, startup scripts, the error log, dates.</summary>
    Public Class GenFunction
        Private Shared _scriptCount As Integer

        ''' <summary>Sends a request whose session holds no signed-in user to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing OrElse context.Session("HoCode") Is Nothing Then
                Dim signIn As String = If(System.Configuration.ConfigurationManager.AppSettings("SignInUrl"), "~/Login.aspx")
                context.Response.Redirect(signIn & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>Runs a script when the page (or its partial update) arrives; onReady waits for the document.</summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal onReady As Boolean)
            If onReady Then script = "$(function () { " & script & " });"
            Dim key As String = "RunScript" & Threading.Interlocked.Increment(_scriptCount)
            ScriptManager.RegisterStartupScript(page, GetType(Page), key, script, True)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal moduleName As String, ByVal user As String)
            Dim path As String = HttpContext.Current.Server.MapPath("~/App_Data/error.log")
            SyncLock GetType(GenFunction)
                File.AppendAllText(path, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Date.Now, moduleName, user, message, Environment.NewLine, If(ex Is Nothing, "", ex.ToString())))
            End SyncLock
        End Sub

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Reads text in the given format; leaves the date unchanged and answers False when it doesn't fit.</summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Dim parsed As Date
            If Date.TryParseExact(If(text, "").Trim(), format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                value = parsed
                Return True
            End If
            Return False
        End Function

        Public Function GetClientIPAddress() As String
            Dim request As HttpRequest = HttpContext.Current.Request
            Dim forwarded As String = request.ServerVariables("HTTP_X_FORWARDED_FOR")
            If Not String.IsNullOrEmpty(forwarded) Then Return forwarded.Split(","c)(0).Trim()
            Return request.UserHostAddress
        End Function
    End Class
End Namespace
