Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Reads bills, items and refund numbers for the bill refund page, and saves or cancels a
    ''' refund with its rows in one transaction.
    ''' </summary>
    Public Class BillRefundBLL
        ''' <summary>"Y" when the hospital refunds only what a refund request asked for.</summary>
        Public Function OPRefundRequestReq(ByVal hoCode As String) As String
            ' When no hospital row matches, Scalar gives Nothing and the If falls back to "N", so
            ' the refund is not limited to requests.
            Return If(DataAccess.Scalar("SELECT mhc_refundrequest FROM hospital WHERE mh_code = @p0", hoCode), "N").ToString()
        End Function

        ''' <summary>The bill of that number, serial, type and date with its patient, doctor and visit.</summary>
        Public Function GetPatientDetails(ByVal rpNo As String, ByVal blCode As String, ByVal billType As String, ByVal billDate As Date, ByVal refundType As String) As DataTable
            ' The bill date is compared as a calendar day on both sides, so a bill stamped in the
            ' afternoon still matches. Visit and patient are inner joins, so a bill without them
            ' returns no row; a missing salutation or doctor only leaves those columns null.
            Return DataAccess.Query("SELECT v.pt_no, sa.sac_alias, p.ptc_name, dr.doc_name, v.do_code, v.cu_code, v.vsc_slno, v.opc_slno, b.rpc_slno, v.ins_slno, v.opc_cacr, b.rpc_cancel " &
                "FROM bill_mast b JOIN op_visit v ON v.opc_slno = b.opc_slno JOIN patient p ON p.pt_no = v.pt_no LEFT JOIN salutation sa ON sa.sa_code = p.sa_code LEFT JOIN doctor dr ON dr.do_code = v.do_code " &
                "WHERE b.mh_code = @p0 AND b.rp_no = @p1 AND b.bl_code = @p2 AND b.rpc_cacr = @p3 AND b.rpd_date::date = @p4", HoCode(), rpNo, blCode, billType, billDate.Date)
        End Function

        ''' <summary>"success" when the bill may be refunded in that refund type, else the message to show.</summary>
        Public Function CheckBilling(ByVal rpNo As String, ByVal blCode As String, ByVal billType As String, ByVal billDate As Date, ByVal from As String, ByVal refundType As String, ByVal ipAddress As String) As String
            ' The same key as GetPatientDetails, so a bill found there is found here; Nothing
            ' means no bill matched.
            Dim status As Object = DataAccess.Scalar("SELECT rpc_cancel FROM bill_mast WHERE mh_code = @p0 AND rp_no = @p1 AND bl_code = @p2 AND rpc_cacr = @p3 AND rpd_date::date = @p4", HoCode(), rpNo, blCode, billType, billDate.Date)
            If status Is Nothing Then Return "Invalid bill"
            If status.ToString() = "C" Then Return "Bill is cancelled."
            ' A credit bill may be refunded as credit or as cash (the patient's part); any other bill only in its own type.
            If refundType <> billType AndAlso Not (billType = "R" AndAlso refundType = "C") Then Return "This bill can not be refunded as the refund type chosen."
            ' Example: a bill of type "R" refunded as "C" passes, and "R" as "R" passes; a bill of
            ' type "C" refunded as "R" fails, since the types differ and it is not the
            ' credit-to-cash pair.
            Return "success"
        End Function

        ''' <summary>The next refund number of the serial and refund type.</summary>
        Public Function GetReceiptRefundNo(ByVal blCode As String, ByVal cacr As String, ByVal hoCode As String) As String
            ' With no refund_no row, coalesce gives 0 and the answer is "1"; with last_no 41 it is
            ' "42". The number is only read here; the upsert in SaveRecieptBillRefund records it.
            Return CInt(DataAccess.Scalar("SELECT coalesce(max(last_no), 0) + 1 FROM refund_no WHERE mh_code = @p0 AND bl_code = @p1 AND rfc_cacr = @p2", hoCode, blCode, cacr)).ToString()
        End Function

        ''' <summary>The refund date (the OP working date) as dd/MM/yyyy.</summary>
        Public Function GetDate() As String
            ' The invariant culture keeps the slashes whatever the server's culture, so the 5th of
            ' March comes out as "05/03/" followed by the four-digit year.
            Return New OPRefundBLL().GetRefDate().ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Counts the bill's refunds that are not cancelled, as text; "0" means the bill has no
        ''' live refund.
        ''' </summary>
        Public Function CheckRefund(ByVal rpcSlno As String, ByVal hoCode As String) As String
            Return DataAccess.Scalar("SELECT count(*) FROM refund_mast WHERE rpc_slno = @p0 AND mh_code = @p1 AND rfc_cancel <> 'C'", rpcSlno, hoCode).ToString()
        End Function

        ''' <summary>
        ''' The same count limited to patient-pay-only refunds, so when it equals CheckRefund's
        ''' count, every live refund of the bill was patient-pay-only.
        ''' </summary>
        Public Function CheckRefundPtpayonly(ByVal rpcSlno As String, ByVal hoCode As String) As String
            Return DataAccess.Scalar("SELECT count(*) FROM refund_mast WHERE rpc_slno = @p0 AND mh_code = @p1 AND rfc_cancel <> 'C' AND rfc_patpayonly = 'Y'", rpcSlno, hoCode).ToString()
        End Function

        ''' <summary>The bill's items with what is still refundable; with ptPayOnly "Y" only those the patient paid part of.</summary>
        Public Function GetItemDetails(ByVal rpcSlno As String, ByVal opcSlno As String, ByVal rpNo As String, ByVal ptPayOnly As String) As DataTable
            ' done sums what live refunds already returned per item; f is the share still left
            ' (nullif makes it null for a zero-gross item); discount, deduction and co-pay are
            ' scaled by f. Example: gross 200, refunded 50: left 150, f 0.75, discount 20 → 15,
            ' net 135, deduction 40 → 30, co-pay 10 → 7.50. For a scheme item the patient part is
            ' 37.50; at 5% tax the total is 6.75, the patient's 1.88 and the credit 4.87. The
            ' rpn_groamt column returns the amount left, and items with nothing left are dropped.
            Return DataAccess.Query("WITH done AS (SELECT d.rpc_cnt, sum(d.rpn_groamt) AS groamt, sum(d.rpn_rtdeduct) AS deduct, sum(d.rpn_rtcopayment) AS copay FROM refund_detl d JOIN refund_mast m ON m.rfc_slno = d.rfc_slno " &
                "WHERE d.rpc_slno = @p0 AND m.rfc_cancel <> 'C' AND d.rfc_cancel <> 'C' GROUP BY d.rpc_cnt), " &
                "i AS (SELECT t.*, t.rpn_groamt - coalesce(x.groamt, 0) AS left_amt, (t.rpn_groamt - coalesce(x.groamt, 0)) / nullif(t.rpn_groamt, 0) AS f, coalesce(x.deduct, 0) AS refunddeduct, coalesce(x.copay, 0) AS refundcopay " &
                "FROM bill_detl t LEFT JOIN done x ON x.rpc_cnt = t.rpc_cnt WHERE t.rpc_slno = @p0), " &
                "r AS (SELECT i.*, round(i.rpn_disamt * i.f, 2) AS disamt, round(i.rpn_deduct * i.f, 2) AS deduct_left, round(i.rpn_copayment * i.f, 2) AS copay_left FROM i), " &
                "n AS (SELECT r.*, r.left_amt - r.disamt AS net_left, CASE WHEN r.rpc_scheme = 'Y' THEN r.deduct_left + r.copay_left ELSE r.left_amt - r.disamt END AS patient_part FROM r), " &
                "a AS (SELECT n.*, round(n.net_left * n.taxperc / 100, 2) AS tax_left, round(n.patient_part * n.taxperc / 100, 2) AS tax_patient FROM n) " &
                "SELECT r.rpc_cnt, r.rpc_code, p.pdc_desc, dr.doc_name, r.pd_code, r.do_code, r.left_amt AS rpn_groamt, r.rpn_disper, r.disamt, r.net_left AS net, r.rpn_netamt, " &
                "r.opn_deductper, r.deduct_left AS rpn_deduct, r.rpn_copaymentper, r.copay_left AS rpn_copayment, r.refunddeduct, r.refundcopay, r.rpc_scheme, r.sc_code, r.basedon, r.excludelimit, " &
                "CASE WHEN r.rpc_scheme = 'Y' THEN 'data:image/svg+xml,%3Csvg xmlns=%22http://www.w3.org/2000/svg%22 width=%2212%22 height=%2212%22%3E%3Ccircle cx=%226%22 cy=%226%22 r=%225%22 fill=%22green%22/%3E%3C/svg%3E' ELSE '' END AS img, " &
                "r.taxdesc, r.taxcode, r.taxperc, r.tax_left AS tottaxamount, r.tax_patient AS tottaxamountcash, r.tax_left - r.tax_patient AS tottaxamountcredit, " &
                "0.00 AS refundtaxamt, 0.00 AS refundtaxamtch, 0.00 AS refundtaxamtcr, r.taxsplitperc, b.rpc_cancel AS cancel, v.ins_slno, b.rpc_taxonnet, b.rpn_ptpayable, b.rpn_pending AS pendingamount " &
                "FROM a r JOIN bill_mast b ON b.rpc_slno = r.rpc_slno JOIN op_visit v ON v.opc_slno = b.opc_slno LEFT JOIN procedure_item p ON p.pd_code = r.pd_code LEFT JOIN doctor dr ON dr.do_code = r.do_code " &
                "WHERE r.left_amt > 0 AND (@p1 <> 'Y' OR r.rpc_scheme <> 'Y' OR r.deduct_left + r.copay_left > 0) ORDER BY r.rpc_cnt", rpcSlno, ptPayOnly)
        End Function

        ''' <summary>A new refund serial: the hospital code, the year and a running number.</summary>
        Public Function GetReceiptRefundslNo(ByVal year As Integer, ByVal hoCode As String) As String
            ' Example: hoCode "AB", year y and sequence value 42 give "AB", then y, then "000042".
            ' A sequence value above 999999 prints all its digits. A value drawn from a PostgreSQL
            ' sequence stays used even if the save later fails.
            Return hoCode & year.ToString() & CLng(DataAccess.Scalar("SELECT nextval('refund_slno_seq')")).ToString("000000")
        End Function

        ''' <summary>Saves ("S") a refund with its rows, or cancels ("D") one; answers its RFC_SLNO, or "" when nothing was stored.</summary>
        Public Function SaveRecieptBillRefund(ByVal details As List(Of BillRefundDto), ByVal master As BillRefundDto, ByVal insSlno As String, ByVal applog As ApplogDto, ByVal mode As String, ByVal basedOnRequest As Boolean, ByVal requestSlnos As String) As String
            ' Both are disposed when the block ends. Any Return before Commit disposes an
            ' uncommitted transaction, which Npgsql rolls back, so an early "" leaves the database
            ' unchanged.
            Using cn As NpgsqlConnection = DataAccess.Connect(), tx As NpgsqlTransaction = cn.BeginTransaction()
                ' "D" cancels an existing refund; any other mode saves a new one from details.
                If mode = "D" Then
                    ' The rfc_cancel <> 'C' filter makes a second cancel of the same refund update
                    ' 0 rows and return "". Replace turns each doubled single quote back into one
                    ' before storing.
                    If DataAccess.Execute(tx, "UPDATE refund_mast SET rfc_cancel = @p0, rfc_canremarks = @p1, bmc_canuscode = @p2, rfd_candate = now() WHERE rfc_slno = @p3 AND rfc_cancel <> 'C'",
                                          master.RFC_CANCEL, master.RFC_CANREMARKS.Replace("''", "'"), master.BMC_CANUSCODE, master.RFC_SLNO) = 0 Then Return ""
                    ' A row of the page stands for the rows of its refund: the page's grid holds no rpc_cnt.
                    For Each row As BillRefundDto In details
                        ' Each update hits every detail row of that serial, so rows that share a
                        ' serial repeat the same update.
                        DataAccess.Execute(tx, "UPDATE refund_detl SET rfc_cancel = @p0 WHERE rfc_slno = @p1", row.RFC_CANCEL, row.RFC_SLNO)
                    Next
                    ' The log row is inserted in the same transaction, so it is kept only if the
                    ' cancellation commits.
                    DataAccess.Insert(tx, "app_log", "apc_module,apc_docno,apc_type,apc_before,apc_after,apc_action,pt_no,us_code,apc_reason,created_us_code,apc_mhcode,apc_machine,apc_osuser,apc_modulefrom",
                        applog.APC_MODULE, applog.APC_DOCNO, applog.APC_TYPE, applog.APC_BEFORE, applog.APC_AFTER, applog.APC_ACTION, applog.PT_NO, applog.US_CODE, applog.APC_REASON, applog.CREATED_US_CODE, applog.apc_mhcode, applog.APC_MACHINE, applog.APC_OSUSER, applog.APC_MODULEFROM)
                    tx.Commit()
                    Return master.RFC_SLNO
                End If
                ' A save with no item rows stores nothing and answers "".
                If details.Count = 0 Then Return ""
                Dim m As BillRefundDto = master
                ' DayOrNull stores the cheque, expiry and return dates as NULL when they were
                ' never set.
                DataAccess.Insert(tx, "refund_mast", "rfc_slno,mh_code,bl_code,rfc_cacr,rpc_slno,cn_code,rf_no,rfd_date,rfn_groamt,rfn_disamt,rfn_netamt,rfc_finyear,rfc_patient,rfc_cancel,us_code,rfc_collprint," &
                    "rpn_rttotdeduct,rpn_rttotcopayment,rpn_rtptpayable,rpn_rtcredit,rpn_rtactcredit,rfn_cash,rfn_cheque,rfc_chqno,rfd_chqdate,rfc_accno,rfc_bankname,rfn_card,rfc_cardno,rfc_cardname,rfd_expdate," &
                    "rfc_cu_code,rfc_patpayonly,rpc_consolidate,rfc_machine,rfc_osuser,rfc_module,rfc_remarks,rfd_retdate,rfc_retuscode,rfc_retcncode,rfn_tottax,rfn_tottaxch,rfn_tottaxcr,rfc_taxonnet,pt_no," &
                    "rfc_banktranstype,bp_code,bkc_code,sw_code,rfn_taxsplit1,rfn_taxsplit2,rfn_taxsplit1ch,rfn_taxsplit2ch,rfn_taxsplit1cr,rfn_taxsplit2cr",
                    m.RFC_SLNO, m.MH_CODE, m.BL_CODE, m.RFC_CACR, m.RPC_SLNO, m.CN_CODE, m.RF_NO, m.RFD_DATE, m.RFN_GROAMT, m.RFN_DISAMT, m.RFN_NETAMT, m.RFC_FINYEAR, m.RFC_PATIENT, m.RFC_CANCEL, m.US_CODE, m.RFC_COLLPRINT,
                    m.RPN_RTTOTDEDUCT, m.RPN_RTTOTCOPAYMENT, m.RPN_RTPTPAYABLE, m.RPN_RTCREDIT, m.RPN_RTACTCREDIT, m.RFN_CASH, m.RFN_CHEQUE, m.RFC_CHQNO, DayOrNull(m.RFD_CHQDATE), m.RFC_ACCNO, m.RFC_BANKNAME, m.RFN_CARD, m.RFC_CARDNO, m.RFC_CARDNAME, DayOrNull(m.RFD_EXPDATE),
                    m.RFC_CU_CODE, m.RFC_PATPAYONLY, m.RPC_CONSOLIDATE, m.RFC_MACHINE, m.RFC_OSUSER, m.RFC_MODULE, m.RFC_REMARKS.Replace("''", "'"), DayOrNull(m.RFD_RETDATE), m.RFC_RETUSCODE, m.RFC_RETCNCODE, m.RFN_TOTTAXMast, m.RFN_TOTTAXCHMast, m.RFN_TOTTAXCRMast, m.RFC_TAXONNET, m.PT_NO,
                    m.Rfc_Banktranstype, m.Bp_Code, m.Bkc_Code, m.Sw_Code, m.RFN_TAXSPLIT1, m.RFN_TAXSPLIT2, m.RFN_TAXSPLIT1CH, m.RFN_TAXSPLIT2CH, m.RFN_TAXSPLIT1CR, m.RFN_TAXSPLIT2CR)
                ' Each row is stored with its own RFC_SLNO and RPC_CNT as given; nothing here
                ' copies the master's serial onto it.
                For Each d As BillRefundDto In details
                    DataAccess.Insert(tx, "refund_detl", "rfc_slno,rpc_slno,rpc_cnt,rpc_code,pt_no,do_code,pd_code,rfc_patient,rpn_groamt,rpn_disper,rpn_disamt,rpn_netamt,rfc_cancel,us_code,rpc_scheme,rpn_rtdeduct,rpn_rtcopayment,mh_code," &
                        "rfd_date,rfc_taxcode,rfn_taxper,rfn_tottax,rfn_tottaxch,rfn_tottaxcr,rfn_taxsplitper,rfn_taxsplit1,rfn_taxsplit2,rfn_taxsplit1ch,rfn_taxsplit2ch,rfn_taxsplit1cr,rfn_taxsplit2cr",
                        d.RFC_SLNO, d.RPC_SLNO, d.RPC_CNT, d.RPC_CODE, d.PT_NO, d.DO_CODE, d.PD_CODE, d.RFC_PATIENT, d.RPN_GROAMT, d.RPN_DISPER, d.RPN_DISAMT, d.RPN_NETAMT, d.RFC_CANCEL, d.US_CODE, d.RPC_SCHEME, d.RPN_RTDEDUCT, d.RPN_RTCOPAYMENT, d.MH_CODE,
                        d.RFD_DATE, d.RFC_TAXCODE, d.RFN_TAXPER, d.RFN_TOTTAX, d.RFN_TOTTAXCH, d.RFN_TOTTAXCR, d.RFN_TAXSPLITPER, d.RFN_TAXSPLIT1, d.RFN_TAXSPLIT2, d.RFN_TAXSPLIT1CH, d.RFN_TAXSPLIT2CH, d.RFN_TAXSPLIT1CR, d.RFN_TAXSPLIT2CR)
                Next
                ' greatest keeps the larger number, so saving number 40 after 42 leaves last_no at
                ' 42. CInt throws on a non-numeric RF_NO, and the Using then rolls the transaction
                ' back.
                DataAccess.Execute(tx, "INSERT INTO refund_no (mh_code, bl_code, rfc_cacr, last_no) VALUES (@p0, @p1, @p2, @p3) ON CONFLICT (mh_code, bl_code, rfc_cacr) DO UPDATE SET last_no = greatest(refund_no.last_no, excluded.last_no)",
                                   m.MH_CODE, m.BL_CODE, m.RFC_CACR, CInt(m.RF_NO))
                If basedOnRequest Then
                    ' Example: "'R1', 'R2'" becomes {"R1", "R2"}, because spaces and single quotes
                    ' are stripped from each part.
                    Dim slnos() As String = Array.ConvertAll(requestSlnos.Split(","c), Function(s) s.Trim().Trim("'"c))
                    ' The cast to Object passes the whole array as the one value for @p0, which
                    ' ANY then matches against each element.
                    DataAccess.Execute(tx, "UPDATE refund_request SET rrc_status = 'R' WHERE rrc_slno = ANY(@p0)", CType(slnos, Object))
                End If
                ' The master, its rows, the number upsert and the request updates become visible
                ' together or not at all.
                tx.Commit()
                Return m.RFC_SLNO
            End Using
        End Function

        ''' <summary>"True" while a saved refund may still be cancelled, else "False".</summary>
        Public Function CheckRefundBill(ByVal rfcSlno As String) As String
            ' A cancelled refund or an unknown serial both give "False".
            Return If(CLng(DataAccess.Scalar("SELECT count(*) FROM refund_mast WHERE rfc_slno = @p0 AND rfc_cancel <> 'C'", rfcSlno)) > 0, "True", "False")
        End Function

        ''' <summary>
        ''' A Date property that is never set holds Date.MinValue, so an unset DTO date is stored as
        ''' NULL; any other date passes through.
        ''' </summary>
        Private Shared Function DayOrNull(ByVal value As Date) As Object
            Return If(value = Date.MinValue, CObj(DBNull.Value), value)
        End Function
    End Class
End Namespace
