Imports System.Globalization
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Web.SessionState
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>Answers the screens' list requests in JSON; ReqType=OP_BillingRefundList: the hospital's refunds between FromDate and ToDate (dd/MM/yyyy).</summary>
Public Class OPAjaxRequest
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            ' True lets ASP.NET reuse one instance for many requests. ProcessRequest keeps
            ' everything in locals, so no state carries between requests.
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim genFun As New GenFunction
        genFun.CheckSession()
        ' Any other ReqType, or none, gets an empty 400 answer.
        If context.Request("ReqType") <> "OP_BillingRefundList" Then
            context.Response.StatusCode = 400
            Return
        End If
        Dim fromDate, toDate As Date
        ' Both dates must parse as dd/MM/yyyy or the answer is 400. OrElse stops at the first
        ' failure, so ToDate is not parsed when FromDate fails.
        If Not genFun.ConvertToDate(context.Request("FromDate"), fromDate, "dd/MM/yyyy") OrElse Not genFun.ConvertToDate(context.Request("ToDate"), toDate, "dd/MM/yyyy") Then
            context.Response.StatusCode = 400
            Return
        End If
        Dim list As New List(Of Dictionary(Of String, String))
        ' The hospital comes from the MhCode query value, not from the session. Casting rfd_date
        ' to date makes both ends whole days, so a refund at 09/02/2026 15:00 is listed for
        ' 08/02/2026–09/02/2026. The inner join on bill_mast leaves out refunds without a bill
        ' row. The left join keeps refunds without a patient row, and ptc_name then becomes "".
        For Each row As DataRow In DataAccess.Query("SELECT r.rfc_slno, r.rf_no, r.rfd_date, b.rp_no, p.ptc_name, r.rfn_netamt, r.rfc_cancel FROM refund_mast r JOIN bill_mast b ON b.rpc_slno = r.rpc_slno " &
                "LEFT JOIN patient p ON p.pt_no = r.pt_no WHERE r.mh_code = @p0 AND r.rfd_date::date BETWEEN @p1 AND @p2 ORDER BY r.rfd_date, r.rfc_slno", context.Request("MhCode"), fromDate, toDate).Rows
            list.Add(New Dictionary(Of String, String) From {
                {"RFC_SLNO", row("rfc_slno").ToString()}, {"RF_NO", row("rf_no").ToString()}, {"RFD_DATE", genFun.GetDateString(row("rfd_date"), "dd/MM/yyyy")},
                {"RP_NO", row("rp_no").ToString()}, {"PTC_NAME", row("ptc_name").ToString()}, {"RFN_NETAMT", Convert.ToString(row("rfn_netamt"), CultureInfo.InvariantCulture)}, {"RFC_CANCEL", row("rfc_cancel").ToString()}})
        Next
        context.Response.ContentType = "application/json"
        ' The body is a JSON array of objects, in refund date and then serial order.
        context.Response.Write(New JavaScriptSerializer().Serialize(list))
    End Sub
End Class
