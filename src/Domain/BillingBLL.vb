Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Lookups of the bill refund page: serials, working date, insurance basis, totals, saved
    ''' refunds and the day close.
    ''' </summary>
    Public Class OPBillBLL
        Public Function GetBillsl() As DataTable
            Return DataAccess.Query("SELECT bl_code, blc_desc FROM bill_serial ORDER BY bl_code")
        End Function

        Public Function GetDate() As DataTable
            ' Answers one row with the current hospital's working date, or an empty table when no
            ' hospital matches.
            Return DataAccess.Query("SELECT opd_wdate FROM hospital WHERE mh_code = @p0", HoCode())
        End Function

        Public Function GetLabOutlet(ByVal hoCode As String) As DataTable
            Return DataAccess.Query("SELECT opc_sep_cashcollection FROM hospital WHERE mh_code = @p0", hoCode)
        End Function

        ''' <summary>What an insurance's co-payment is reckoned on: N(et), G(ross) or D(iscount after co-pay).</summary>
        Public Function GetRPCoPayDeductPercg(ByVal insSlno As String) As DataTable
            ' An unknown insurance serial gives an empty table.
            Return DataAccess.Query("SELECT op_coperbasedon FROM insurance WHERE ins_slno = @p0", insSlno)
        End Function

        Public Function GetAmountBillRefund(ByVal rpcSlno As String) As Decimal
            ' Sums the gross of live refunds only; with none, coalesce gives 0. With
            ' GetAmountBilled, a bill of 500 refunded by 120 leaves 380.
            Return CDec(DataAccess.Scalar("SELECT coalesce(sum(rfn_groamt), 0) FROM refund_mast WHERE rpc_slno = @p0 AND rfc_cancel <> 'C'", rpcSlno))
        End Function

        Public Function GetAmountBilled(ByVal rpcSlno As String) As Decimal
            ' The billed gross of all the bill's items, 0 when it has none.
            Return CDec(DataAccess.Scalar("SELECT coalesce(sum(rpn_groamt), 0) FROM bill_detl WHERE rpc_slno = @p0", rpcSlno))
        End Function

        ''' <summary>A saved refund with its bill, patient, doctor and totals.</summary>
        Public Function Get_Searchpatref(ByVal rfcSlno As String) As DataTable
            ' A visit without insurance gives '' as the basis. rpn_noninsred sums the net of
            ' refund rows that are not scheme items, and totalbilled sums the whole bill's gross.
            ' The bill, visit and patient are inner joins, so a refund missing any of them returns
            ' no row.
            Return DataAccess.Query("SELECT coalesce(i.op_coperbasedon, '') AS rpc_coperbasedon, r.rpc_slno, b.rpd_date, r.rfd_date, r.pt_no, b.rpc_cacr, r.rfc_cacr, s.blc_desc AS bildesc, r.bl_code, b.rp_no, r.us_code, r.rf_no, r.rfc_remarks, sa.sac_alias, p.ptc_name, dr.doc_name AS doname, " &
                "coalesce(r.rpn_rtptpayable, 0) AS rpn_rtptpayable, coalesce(r.rfn_netamt, 0) AS rfn_netamt, coalesce(r.rpn_rtcredit, 0) AS rpn_rtcredit, coalesce(r.rfn_groamt, 0) AS rfn_groamt, coalesce(r.rfn_disamt, 0) AS rfn_disamt, " &
                "(SELECT coalesce(sum(d.rpn_netamt), 0) FROM refund_detl d WHERE d.rfc_slno = r.rfc_slno AND d.rpc_scheme <> 'Y') AS rpn_noninsred, coalesce(r.rpn_rttotdeduct, 0) AS rpn_rttotdeduct, coalesce(r.rpn_rttotcopayment, 0) AS rpn_rttotcopayment, " &
                "coalesce(r.rfn_tottaxch, 0) AS rfn_tottaxch, r.rfc_cancel, r.rfc_retcncode, r.rfc_retuscode, coalesce(r.rfn_tottax, 0) AS rfn_tottax, coalesce(r.rfn_tottaxcr, 0) AS rfn_tottaxcr, r.rfc_taxonnet, (SELECT coalesce(sum(rpn_groamt), 0) FROM bill_detl WHERE rpc_slno = b.rpc_slno) AS totalbilled " &
                "FROM refund_mast r JOIN bill_mast b ON b.rpc_slno = r.rpc_slno JOIN op_visit v ON v.opc_slno = b.opc_slno JOIN patient p ON p.pt_no = v.pt_no LEFT JOIN salutation sa ON sa.sa_code = p.sa_code " &
                "LEFT JOIN doctor dr ON dr.do_code = v.do_code LEFT JOIN insurance i ON i.ins_slno = v.ins_slno LEFT JOIN bill_serial s ON s.bl_code = r.bl_code WHERE r.rfc_slno = @p0", rfcSlno)
        End Function

        ''' <summary>The rows of a saved refund.</summary>
        Public Function Get_Searchdetails(ByVal rfcSlno As String) As DataTable
            ' The bill item is found by serial and item number; when it is missing, the
            ' percentages and tax description fall back to 0 and ''.
            Return DataAccess.Query("SELECT d.rpc_cnt, d.rpc_code, p.pdc_desc, dr.doc_name, d.rpn_groamt, d.pd_code, d.do_code, d.rpn_disper, d.rpn_disamt, d.rpn_netamt, coalesce(b.opn_deductper, 0) AS rpn_dedper, d.rpn_rtdeduct, " &
                "coalesce(b.rpn_copaymentper, 0) AS rpn_copaymentper, d.rpn_rtcopayment, coalesce(b.taxdesc, '') AS taxdesc, coalesce(d.rfn_taxper, 0) AS taxperc, coalesce(d.rfn_tottax, 0) AS refundtaxamt " &
                "FROM refund_detl d LEFT JOIN bill_detl b ON b.rpc_slno = d.rpc_slno AND b.rpc_cnt = d.rpc_cnt LEFT JOIN procedure_item p ON p.pd_code = d.pd_code LEFT JOIN doctor dr ON dr.do_code = d.do_code " &
                "WHERE d.rfc_slno = @p0 ORDER BY d.rpc_cnt", rfcSlno)
        End Function

        ''' <summary>Whether the counter's day is closed for the user on that date (1) or not (0).</summary>
        Public Function GetOPDayClose(ByVal rfcSlno As String, ByVal counter As String, ByVal userCode As String, ByVal day As Date) As Integer
            ' Counts the day_close rows for that counter, user and calendar day.
            Return CInt(DataAccess.Scalar("SELECT count(*) FROM day_close WHERE cn_code = @p0 AND us_code = @p1 AND dcd_date = @p2", counter, userCode, day.Date))
        End Function
    End Class

    ''' <summary>
    ''' Refund requests and the cash shift check used when refunding.
    ''' </summary>
    Public Class BillingBLL
        ''' <summary>The amount requested for refund of one bill item, pending; no row when nothing is requested.</summary>
        Public Function GetTotalQuantityRequested(ByVal rpcSlno As String, ByVal pdCode As String, ByVal rpcCnt As String, ByVal hoCode As String, ByVal requestType As String) As DataTable
            ' The single serial in the filter makes the GROUP BY give one row when a pending
            ' request exists, and none otherwise. CInt throws when rpcCnt is not a number.
            Return DataAccess.Query("SELECT sum(rfn_rate) AS rfn_rate FROM refund_request WHERE rpc_slno = @p0 AND pd_code = @p1 AND rpc_cnt = @p2 AND mh_code = @p3 AND rrc_type = @p4 AND rrc_status = 'P' GROUP BY rpc_slno",
                                    rpcSlno, pdCode, CInt(rpcCnt), hoCode, requestType)
        End Function

        Public Function GetRequestSlnos(ByVal rpcSlno As String, ByVal hoCode As String) As DataTable
            ' Only pending ('P') requests are listed; the save marks them 'R' when a refund is
            ' based on them.
            Return DataAccess.Query("SELECT rrc_slno FROM refund_request WHERE rpc_slno = @p0 AND mh_code = @p1 AND rrc_status = 'P' ORDER BY rrc_slno", rpcSlno, hoCode)
        End Function

        ''' <summary>"0" when the user has a cash shift open on that day, else the message to show.</summary>
        Public Function CheckUserShift(ByVal day As Date, ByVal userCode As String, ByVal hoCode As String) As String
            ' A shift counts when it was opened on or before that day and has not been closed; one
            ' opened a day later does not.
            Dim open As Long = CLng(DataAccess.Scalar("SELECT count(*) FROM cash_shift WHERE mh_code = @p0 AND us_code = @p1 AND shd_open::date <= @p2 AND shd_close IS NULL", hoCode, userCode, day.Date))
            ' "0" is the signal that the refund may go ahead.
            Return If(open > 0, "0", "No cash shift is open for user " & userCode & ". Open a shift before refunding.")
        End Function
    End Class
End Namespace
