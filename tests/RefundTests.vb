Imports System.Web.Script.Serialization
Imports Xunit

''' <summary>Listing saved refunds by date, viewing or printing one, and cancelling one.</summary>
Public Class RefundTests
    ''' <summary>
    ''' Calls the list handler directly for hospital T1 and reduces each refund to
    ''' "serial:number:cancel flag" for easy Contains checks.
    ''' </summary>
    Private Shared Function List(ByVal s As Site, ByVal fromDate As String, ByVal toDate As String) As List(Of String)
        Dim json As String = s.Client.GetStringAsync("/OP/OPAjaxRequest.aspx?ReqType=OP_BillingRefundList&MhCode=T1&FromDate=" & fromDate & "&ToDate=" & toDate).Result
        Return (From r In New JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, String)))(json) Select r("RFC_SLNO") & ":" & r("RF_NO") & ":" & r("RFC_CANCEL")).ToList()
    End Function

    <Fact>
    Public Sub ListsTheHospitalsRefundsBetweenTheDates()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA")
        Dim inRange = List(s, "08/02/2026", "09/02/2026")
        Assert.Contains("T12026900001:7:N", inRange)
        Assert.Contains("T12026900002:6:C", inRange)
        ' The refund dated within 08–09 February is missing from 10–11 February, which checks that
        ' the from date bounds the list.
        Assert.DoesNotContain(List(s, "10/02/2026", "11/02/2026"), Function(r) r.StartsWith("T12026900001"))
    End Sub

    <Fact>
    Public Sub OpensASavedRefundWithTheUsersRights()
        ' type=print with rfcslno opens a saved refund instead of a new one.
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA", "?type=print&rfcslno=T12026900001")
        ' Gross and net are both 200.00, so no deduction was made.
        Assert.Equal("200.00", s.Text("lblGrossAmount"))
        Assert.Equal("200.00", s.Text("lblNetAmnt"))
        Assert.Equal("7", s.Value("txtRefund"))
        Assert.Equal("earlier refund", s.Value("txtRemarks"))
        Assert.Equal("Consultation", s.GridRows("gvBillRefund2").Single()(1))
        Assert.Contains("id=""btndelete""", s.Html)
        Assert.Contains("id=""PrintBtn""", s.Html)
        ' Text gives Nothing when the element is absent, so an uncancelled refund renders no
        ' lblcancel at all.
        Assert.Null(s.Text("lblcancel"))
        Assert.Equal("1", s.Value("hdndayclose"))

        ' User TCLK is expected to lack the delete and print rights, so neither button is
        ' rendered. Refund 00002 is the cancelled one ("C" in the list test).
        Dim clerk As Site = Site.SignedIn("TCLK", "T1", "TCA", "?type=print&rfcslno=T12026900002")
        Assert.Equal("Cancelled", clerk.Text("lblcancel"))
        Assert.DoesNotContain("id=""btndelete""", clerk.Html)
        Assert.DoesNotContain("id=""PrintBtn""", clerk.Html)
    End Sub

    <Fact>
    Public Sub CancelsARefundThatMayBeCancelled()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA")
        ' 00003 may still be cancelled. 00002 is already cancelled and answers False.
        Assert.Equal("True", s.Method("CheckRefundDelete", New Dictionary(Of String, String) From {{"RfcSlno", "T12026900003"}})("success"))
        Assert.Equal("False", s.Method("CheckRefundDelete", New Dictionary(Of String, String) From {{"RfcSlno", "T12026900002"}})("success"))

        ' Cancelled only by a signed-in user with the cancel right, in that user's name whatever user the request names.
        Dim cancel As New Dictionary(Of String, String) From {
            {"refrecieptmast", "C,wrong patient,,T12026900003"}, {"refreceiptdetl", "C,1,T12026900003"},
            {"applog", "OP,T12026900003,BILLREFUND,100.00,0,CANCEL,TP2,,wrong patient,,T1"}}
        ' A Site with no sign-in and a signed-in TCLK are both refused, and the check after that
        ' confirms the row was not changed.
        Assert.Equal("False", New Site().Method("DeleteRecieptRefund", cancel)("success"))
        Assert.Equal("False", Site.SignedIn("TCLK", "T1", "TCA").Method("DeleteRecieptRefund", cancel)("success"))
        Assert.Equal("N", Site.Exec("SELECT rfc_cancel FROM refund_mast WHERE rfc_slno = 'T12026900003'"))
        Dim d = s.Method("DeleteRecieptRefund", cancel)
        Assert.Equal("True", d("success"))
        ' The canceller recorded is TADM from the session.
        Assert.Equal("C|wrong patient|TADM", Site.Exec("SELECT concat_ws('|', rfc_cancel, rfc_canremarks, bmc_canuscode) FROM refund_mast WHERE rfc_slno = 'T12026900003'"))
        Assert.Equal("C", Site.Exec("SELECT rfc_cancel FROM refund_detl WHERE rfc_slno = 'T12026900003'"))
        ' us_code and created_us_code are both TADM, although the applog fields sent for them were
        ' left empty.
        Assert.Equal("CANCEL|TP2|TADM|wrong patient|TADM|T1", Site.Exec("SELECT concat_ws('|', apc_action, pt_no, us_code, apc_reason, created_us_code, apc_mhcode) FROM app_log WHERE apc_docno = 'T12026900003'"))
        ' Once cancelled, the refund can no longer be cancelled.
        Assert.Equal("False", s.Method("CheckRefundDelete", New Dictionary(Of String, String) From {{"RfcSlno", "T12026900003"}})("success"))
    End Sub
End Class
