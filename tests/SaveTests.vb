Imports Xunit

''' <summary>Saving a refund: SaveRecieptRefund with the master (fields 0-49) and rows (fields 0-23) in the order the page's script sends them.</summary>
Public Class SaveTests
    ''' <summary>
    ''' Builds the 50 comma-separated master fields, and every index not set stays "". The
    ''' assertions below show index 0 stored as bl_code, 3 as cn_code, 10 as us_code and 32 as the
    ''' remarks, with the gross amount at 4, 6, 16 and 18.
    ''' </summary>
    Private Shared Function Master(ByVal ho As String, ByVal rpcSlno As String, ByVal gross As String, ByVal user As String, ByVal shiftNeeded As String) As String
        Dim f() As String = Enumerable.Repeat("", 50).ToArray()
        f(0) = "TS" : f(1) = "C" : f(2) = rpcSlno : f(3) = "TCA" : f(4) = gross : f(5) = "0.00" : f(6) = gross : f(7) = "2526" : f(8) = "TP1" : f(9) = "N" : f(10) = user
        f(11) = "0" : f(12) = "10/02/2026" : f(13) = "N" : f(14) = "0.00" : f(15) = "0.00" : f(16) = gross : f(17) = "0.00" : f(18) = gross : f(19) = "0.00" : f(24) = "0.00"
        ' Fields are split on commas, so a comma in the remarks is sent as "$*$". The saved row
        ' reads "returned, unused".
        f(28) = "CU1" : f(29) = "N" : f(30) = "N" : f(31) = ho : f(32) = "returned$*$ unused" : f(33) = "10/02/2026" : f(34) = user : f(35) = "TCA"
        f(36) = "0.00" : f(37) = "0.00" : f(38) = "0.00" : f(39) = "0.00" : f(40) = "N" : f(41) = "N" : f(42) = "2" : f(43) = "TP1" : f(46) = shiftNeeded : f(47) = "N"
        Return String.Join(",", f)
    End Function

    ''' <summary>
    ''' Builds one row of 24 fields. Save calls join rows with ":".
    ''' </summary>
    Private Shared Function Row(ByVal ho As String, ByVal rpcSlno As String, ByVal cnt As Integer, ByVal pdCode As String, ByVal amount As String, ByVal user As String) As String
        Return String.Join(",", {amount, amount, cnt.ToString(), rpcSlno, "TP1", "OP", "D01", pdCode, "TP1", "0.00", "0.00", amount, "N", user, "N", "0.00", "0.00", ho, "", "0.00", "0.00", "0.00", "0.00", "0.00"})
    End Function

    ''' <summary>
    ''' basedonrequest is "Y" only when request serials are given, and insslno is always empty.
    ''' </summary>
    Private Shared Function Save(ByVal s As Site, ByVal master As String, ByVal rows As String, Optional ByVal requestSlnos As String = "") As Dictionary(Of String, Object)
        Return s.Method("SaveRecieptRefund", New Dictionary(Of String, String) From {{"refrecieptmast", master}, {"refreceiptdetl", rows}, {"insslno", ""},
                        {"basedonrequest", If(requestSlnos = "", "N", "Y")}, {"requestslno", requestSlnos}})
    End Function

    <Fact>
    Public Sub SavesPartOfABillThenTheRest()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA")
        Dim numberBefore = CInt(Site.Exec("SELECT coalesce(max(last_no), 0) FROM refund_no WHERE mh_code = 'T1' AND bl_code = 'TS' AND rfc_cacr = 'C'"))
        ' First save: 100.00 of CONS and 0.00 of ECG from bill T9006.
        Dim first = Save(s, Master("T1", "T9006", "100.00", "TADM", "Y"), Row("T1", "T9006", 1, "CONS", "100.00", "TADM") & ":" & Row("T1", "T9006", 2, "ECG", "0.00", "TADM"))
        Assert.Equal("True", first("success"))
        ' "Y" means the bill still has an amount left to refund.
        Assert.Equal("Y", first("BalanceAvailable"))
        Dim rfcSlno As String = first("rfcslno")
        ' The serial starts with the hospital and the year of the day the test runs, not the
        ' bill's year. That gives the same shape as "T12026900001" in RefundTests.
        Assert.StartsWith("T1" & Date.Now.Year, rfcSlno)
        Assert.Equal("100.00|100.00|TS|TCA|TADM|returned, unused|" & (numberBefore + 1), Site.Exec("SELECT concat_ws('|', rfn_groamt, rfn_cash, bl_code, cn_code, us_code, rfc_remarks, rf_no) FROM refund_mast WHERE rfc_slno = '" & rfcSlno & "'"))
        ' Only the CONS row is stored, so the 0.00 ECG row gives no detail row.
        Assert.Equal("1:CONS:100.00", Site.Exec("SELECT string_agg(concat_ws(':', rpc_cnt, pd_code, rpn_netamt), ';') FROM refund_detl WHERE rfc_slno = '" & rfcSlno & "'"))
        ' Each save moves refund_no.last_no on by one and uses the new value as rf_no.
        Assert.Equal(numberBefore + 1, CInt(Site.Exec("SELECT last_no FROM refund_no WHERE mh_code = 'T1' AND bl_code = 'TS' AND rfc_cacr = 'C'")))

        ' A second save takes 300.00 more of CONS and 600.00 of ECG. After that nothing is left to
        ' refund, so the answer is "N".
        Dim rest = Save(s, Master("T1", "T9006", "900.00", "TADM", "Y"), Row("T1", "T9006", 1, "CONS", "300.00", "TADM") & ":" & Row("T1", "T9006", 2, "ECG", "600.00", "TADM"))
        Assert.Equal("True", rest("success"))
        Assert.Equal("N", rest("BalanceAvailable"))
        Assert.Equal(numberBefore + 2, CInt(Site.Exec("SELECT last_no FROM refund_no WHERE mh_code = 'T1' AND bl_code = 'TS' AND rfc_cacr = 'C'")))
    End Sub

    <Fact>
    Public Sub ClosedUserShiftRefusesTheSave()
        Dim s As Site = Site.SignedIn("TCLK", "T1", "TCA")
        ' shiftNeeded "Y" asks for a cash shift check, and user TCLK has no open shift.
        Dim answer = Save(s, Master("T1", "T9001", "50.00", "TCLK", "Y"), Row("T1", "T9001", 1, "CONS", "50.00", "TCLK"))
        Assert.Contains("No cash shift is open for user TCLK", answer("ShiftMsg"))
        Assert.False(answer.ContainsKey("rfcslno"))
        ' count(*) comes back as a 64-bit integer, hence 0L.
        Assert.Equal(0L, Site.Exec("SELECT count(*) FROM refund_mast WHERE us_code = 'TCLK'"))
    End Sub

    <Fact>
    Public Sub RequestBasedRefundMarksTheRequest()
        Dim s As Site = Site.SignedIn("TADM", "T2", "TCA")
        ' Hospital T2 without the shift check. The request serial is passed quoted as "'TRR1'".
        Dim answer = Save(s, Master("T2", "T9007", "300.00", "TADM", "N"), Row("T2", "T9007", 2, "ECG", "300.00", "TADM"), "'TRR1'")
        Assert.Equal("True", answer("success"))
        ' A refund saved from a request sets the request's status to "R".
        Assert.Equal("R", Site.Exec("SELECT rrc_status FROM refund_request WHERE rrc_slno = 'TRR1'"))
    End Sub
End Class
