Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Finding a bill, loading its refundable items, and opening the screen from the receipt refund screen.</summary>
Public Class BillTests
    ''' <summary>
    ''' Builds the arguments the page's GetPatient takes. The serial is always TS and the bill date
    ''' 09/02/2026, and "from" is empty, as when the screen was opened on its own.
    ''' </summary>
    Private Shared Function Bill(ByVal rpno As String, Optional ByVal billType As String = "C", Optional ByVal refundType As String = "C") As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"rpno", rpno}, {"blcode", "TS"}, {"billtype", billType}, {"rpddate", "09/02/2026"}, {"reftype", refundType}, {"from", ""}}
    End Function

    <Fact>
    Public Sub GetPatientAnswersTheBillsPatientOrWhyNot()
        ' The arguments are user, hospital and counter.
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCB")
        Dim d = s.Method("GetPatient", Bill("9001"))
        Assert.Equal("TP1", d("ptno"))
        Assert.Equal("Mr Test Patient", d("name"))
        Assert.Equal("Dr. Susan Thomas", d("docname"))
        Assert.Equal("T9001", d("rpcslno"))
        Assert.Equal("TV1", d("opcslno"))
        ' The expected number is read as last_no + 1 at the time of the check, so it holds however
        ' many refunds SaveTests has already numbered for T1/TS/C.
        Assert.Equal(Site.Exec("SELECT (last_no + 1)::text FROM refund_no WHERE mh_code = 'T1' AND bl_code = 'TS' AND rfc_cacr = 'C'"), d("refundno"))
        ' The expected refund date is one day after the bills' date of 09/02/2026.
        Assert.Equal("10/02/2026", d("refunddate"))
        Assert.Equal("0", d("Refcount"))
        Assert.Equal("1", s.Method("GetPatient", Bill("9005"))("Refcount"))

        ' An unknown bill and a cash bill asked for as bill type R both give "Invalid bill".
        Assert.Equal("Invalid bill", s.Method("GetPatient", Bill("9999"))("message"))
        Assert.Equal("Invalid bill", s.Method("GetPatient", Bill("9001", "R", "R"))("message"))
        ' A bill whose collection is pending still answers with its status in rfccancel ("P") next
        ' to the message.
        Dim pending = s.Method("GetPatient", Bill("9004"))
        Assert.Equal("Collection not done.", pending("message"))
        Assert.Equal("P", pending("rfccancel"))
        Assert.Equal("Bill is cancelled.", s.Method("GetPatient", Bill("9003"))("message"))
        ' Bill 9001 with refund type O is refused. Bill 9002 with bill type R and refund type C
        ' has no "message" key at all.
        Assert.Equal("This bill can not be refunded as the refund type chosen.", s.Method("GetPatient", Bill("9001", "C", "O"))("message"))
        Assert.False(s.Method("GetPatient", Bill("9002", "R", "C")).ContainsKey("message"))
    End Sub

    <Fact>
    Public Sub SearchLoadsWhatIsLeftToRefund()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCB")
        ' Sets the hidden serials the page's script fills after GetPatient, then posts as a click
        ' on btSearch.
        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"hdnrpcslno", "T9001"}, {"hdnopcslno", "TV1"}, {"txtBill", "9001"}})
        Dim rows = s.GridRows("gvBillRefund")
        Assert.Equal(2, rows.Count)
        Assert.Equal({"1", "Consultation", "Dr. Susan Thomas", "500.00"}, rows(0).Take(4))
        ' Skip(1).Take(7) keeps cells 1 to 7, and Where drops the second of those, leaving six
        ' values. They agree in that 1000.00 less 100.00 leaves 900.00.
        Assert.Equal({"Complete Blood Count", "1000.00", "", "10.00", "100.00", "900.00"}, rows(1).Skip(1).Take(7).Where(Function(c, i) i <> 1))

        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"hdnrpcslno", "T9005"}, {"hdnopcslno", "TV1"}, {"txtBill", "9005"}})
        ' A bill with nothing left to refund gives an empty grid and a warning raised from script.
        Assert.Empty(s.GridRows("gvBillRefund"))
        Assert.Contains("ShowError('Warning', 'Bill already refunded')", s.Html)

        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"hdnrpcslno", "T9003"}, {"hdnopcslno", "TV1"}, {"txtBill", "9003"}})
        Assert.Contains("ShowError('Info', 'Cancelled/Invalid bill #')", s.Html)
    End Sub

    <Fact>
    Public Sub PatientPayOnlyLoadsThePatientsPartOfInsuredItems()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCB")
        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"hdnrpcslno", "T9002"}, {"hdnopcslno", "TV2"}, {"txtBill", "9002"}, {"ddlBill", "R"}, {"ddlRefundType", "R"}})
        ' Replace makes "0.00" and "" both count as no patient amount before the patient-pay box
        ' is ticked.
        Assert.Equal("", s.Value("gvBillRefund_ctl02_txtGrossamount_0").Replace("0.00", ""))
        Assert.Contains("$('#DivCopayNet').show()", s.Html)

        ' This posts the previous answer's fields again, with only the patient-pay checkbox added.
        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"cbRefundPatientPay", "on"}})
        Assert.Equal("300.00", s.Value("gvBillRefund_ctl02_txtGrossamount_0"))
        Assert.Equal("600.00", s.Value("gvBillRefund_ctl03_txtGrossamount_1"))
        Assert.Contains("CalculatePatientPayable();", s.Html)
    End Sub

    <Fact>
    Public Sub RefundRequestsSetTheAmountsOfTheirBillOnly()
        Dim s As Site = Site.SignedIn("TADM", "T2", "TCA")
        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"hdnrpcslno", "T9008"}, {"hdnopcslno", "TV1"}, {"txtBill", "9008"}})
        ' With a pending refund request, the amount comes from the request (250.00) and the input
        ' is disabled.
        Assert.Equal("250.00", s.Value("gvBillRefund_ctl03_txtGrossamount_1"))
        Assert.Contains("disabled", Regex.Match(s.Html, "<input[^>]*id=""gvBillRefund_ctl03_txtGrossamount_1""[^>]*>").Value)
        ' The request serial is kept quoted, in the same form SaveTests sends as requestslno
        ' ("'TRR1'").
        Assert.Equal("'TRR2'", s.Value("hdnReqSlno"))

        s.PostBack("btSearch", New Dictionary(Of String, String) From {{"hdnrpcslno", "T9009"}, {"hdnopcslno", "TV1"}, {"txtBill", "9009"}})
        ' A bill without a request leaves hdnReqSlno empty.
        Assert.Equal("", s.Value("hdnReqSlno"))
    End Sub

    <Fact>
    Public Sub OpenedFromReceiptRefundLoadsTheBill()
        ' This query is what the receipt refund screen passes. rpdate carries a time, but
        ' txtBillDate is expected to hold only the date.
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA", "?from=opref&opno=TV1&opddate=09/02/2026&rpno=9001&billtype=C&rpdate=09/02/2026%2010:00:00%20AM&reftype=C&opbilltype=C&oucode=TS&rpcsl=T9001&opcslno=TV1")
        Assert.Equal("9001", s.Value("txtBill"))
        Assert.Equal("09/02/2026", s.Value("txtBillDate"))
        Assert.Equal("T9001", s.Value("hdnrpcslno"))
        Assert.Equal("opref", s.Value("hdnfrom"))
        ' The "*" that Options adds marks C as the selected refund type.
        Assert.Contains("*C=Cash", s.Options("ddlRefundType"))
        Assert.Equal(2, s.GridRows("gvBillRefund").Count)
        Assert.Contains("PatientInfo();disablecontrols();", s.Html)
        ' When the screen is opened this way, no search button is rendered.
        Assert.DoesNotContain("id=""SearchBtn""", s.Html)
    End Sub
End Class
