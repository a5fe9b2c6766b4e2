-- The tests' own data: hospitals T1 (refunds freely) and T2 (refunds by request only), their counters, users and bills.
DELETE FROM app_log WHERE apc_mhcode IN ('T1', 'T2');
DELETE FROM refund_detl WHERE mh_code IN ('T1', 'T2');
DELETE FROM refund_mast WHERE mh_code IN ('T1', 'T2');
DELETE FROM refund_no WHERE mh_code IN ('T1', 'T2');
DELETE FROM refund_request WHERE mh_code IN ('T1', 'T2');
DELETE FROM bill_detl WHERE rpc_slno LIKE 'T%';
DELETE FROM bill_mast WHERE mh_code IN ('T1', 'T2');
DELETE FROM op_visit WHERE opc_slno LIKE 'T%';
DELETE FROM insurance WHERE ins_slno LIKE 'T%';
DELETE FROM patient WHERE pt_no LIKE 'T%';
DELETE FROM counter_param WHERE mh_code IN ('T1', 'T2');
DELETE FROM user_rights WHERE mh_code IN ('T1', 'T2');
DELETE FROM user_menu WHERE mh_code IN ('T1', 'T2');
DELETE FROM cash_shift WHERE mh_code IN ('T1', 'T2');
DELETE FROM day_close WHERE mh_code IN ('T1', 'T2');
DELETE FROM user_authority WHERE us_code LIKE 'T%';
DELETE FROM app_user WHERE us_code LIKE 'T%';
DELETE FROM hospital WHERE mh_code IN ('T1', 'T2');
DELETE FROM swipe_machine WHERE sw_code LIKE 'T%';
DELETE FROM bank WHERE bkc_code LIKE 'T%';
DELETE FROM bill_serial WHERE bl_code = 'TS';
INSERT INTO hospital (mh_code, mhc_name, mhn_decimal, mhc_gst, mhc_usercashshift, hon_fmonth, mhc_refundrequest, opc_sep_cashcollection, opd_wdate) VALUES
    ('T1', 'Test Hospital', 2, 'N', 'Y', 4, 'N', 'N', '2026-02-10'), ('T2', 'Test Hospital Two', 2, 'N', 'N', 1, 'Y', 'N', '2026-02-10');
INSERT INTO counter_param VALUES ('T1', 'TCA', 'Y', 'N', 'N', 'Y'), ('T1', 'TCB', 'Y', 'Y', 'Y', 'N'), ('T2', 'TCA', 'Y', 'N', 'N', 'N');
INSERT INTO bill_serial VALUES ('TS', 'Test Serial');
INSERT INTO bank VALUES ('TBK', 'Test Bank');
INSERT INTO swipe_machine VALUES ('TSW', 'Test Swiper', 'TBK');
INSERT INTO app_user VALUES ('TADM', 'Test Admin'), ('TCLK', 'Test Clerk');
INSERT INTO user_authority VALUES ('TADM', 'MD');
INSERT INTO user_rights VALUES ('T1', 'TADM', 'OP', 'OPBILLREFUND', 'Y', 'Y', 'Y'), ('T1', 'TCLK', 'OP', 'OPBILLREFUND', 'N', 'N', 'N');
INSERT INTO cash_shift VALUES ('T1', 'TADM', '2026-01-01', NULL);
INSERT INTO day_close VALUES ('T1', 'TCA', 'TADM', '2026-02-09');
INSERT INTO patient VALUES ('TP1', 'MR', 'Test Patient'), ('TP2', 'MRS', 'Test Insured');
INSERT INTO insurance VALUES ('TINS', 'N');
INSERT INTO op_visit VALUES ('TV1', 'TVS1', 'TP1', 'D01', 'C', 'CU1', NULL), ('TV2', 'TVS2', 'TP2', 'D02', 'R', 'CU2', 'TINS');
-- 9001 cash (two items), 9002 credit with co-pay, 9003 cancelled, 9004 collection pending, 9005 fully refunded, 9006 cash to save,
-- 9007 and 9008 with a refund request, 9009 without, 9010 refunded by a refund to cancel
INSERT INTO bill_mast (rpc_slno, mh_code, bl_code, rp_no, rpc_cacr, rpd_date, opc_slno, rpc_cancel, rpn_ptpayable, rpn_pending) VALUES
    ('T9001', 'T1', 'TS', '9001', 'C', '2026-02-09 10:00', 'TV1', 'N', 1500, 0), ('T9002', 'T1', 'TS', '9002', 'R', '2026-02-09 11:00', 'TV2', 'N', 300, 0),
    ('T9003', 'T1', 'TS', '9003', 'C', '2026-02-09', 'TV1', 'C', 400, 0), ('T9004', 'T1', 'TS', '9004', 'C', '2026-02-09', 'TV1', 'P', 250, 250),
    ('T9005', 'T1', 'TS', '9005', 'C', '2026-02-09', 'TV1', 'N', 200, 0), ('T9006', 'T1', 'TS', '9006', 'C', '2026-02-09', 'TV1', 'N', 1000, 0),
    ('T9007', 'T2', 'TS', '9007', 'C', '2026-02-09', 'TV1', 'N', 900, 0), ('T9008', 'T2', 'TS', '9008', 'C', '2026-02-09', 'TV1', 'N', 900, 0),
    ('T9009', 'T2', 'TS', '9009', 'C', '2026-02-09', 'TV1', 'N', 400, 0), ('T9010', 'T1', 'TS', '9010', 'R', '2026-02-09', 'TV2', 'N', 100, 0);
INSERT INTO bill_detl (rpc_slno, rpc_cnt, rpc_code, pd_code, do_code, rpn_groamt, rpn_disper, rpn_disamt, rpn_netamt, opn_deductper, rpn_deduct, rpn_copaymentper, rpn_copayment, rpc_scheme) VALUES
    ('T9001', 1, 'OP', 'CONS', 'D01', 500, 0, 0, 500, 0, 0, 0, 0, 'N'), ('T9001', 2, 'LB', 'CBC', 'D01', 1000, 10, 100, 900, 0, 0, 0, 0, 'N'),
    ('T9002', 1, 'OP', 'XRAY', 'D02', 1000, 0, 0, 1000, 10, 100, 20, 200, 'Y'), ('T9002', 2, 'OP', 'ECG', 'D02', 600, 0, 0, 600, 0, 0, 0, 0, 'N'),
    ('T9003', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'), ('T9004', 1, 'LB', 'CBC', 'D01', 250, 0, 0, 250, 0, 0, 0, 0, 'N'),
    ('T9005', 1, 'OP', 'CONS', 'D01', 200, 0, 0, 200, 0, 0, 0, 0, 'N'),
    ('T9006', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'), ('T9006', 2, 'OP', 'ECG', 'D01', 600, 0, 0, 600, 0, 0, 0, 0, 'N'),
    ('T9007', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'), ('T9007', 2, 'OP', 'ECG', 'D01', 500, 0, 0, 500, 0, 0, 0, 0, 'N'),
    ('T9008', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'), ('T9008', 2, 'OP', 'ECG', 'D01', 500, 0, 0, 500, 0, 0, 0, 0, 'N'),
    ('T9009', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'), ('T9010', 1, 'OP', 'ECG', 'D02', 100, 0, 0, 100, 0, 0, 0, 0, 'N');
INSERT INTO refund_mast (rfc_slno, mh_code, bl_code, rfc_cacr, rpc_slno, rf_no, rfd_date, rfn_groamt, rfn_netamt, rfc_cancel, us_code, pt_no, rfc_remarks, rfc_patpayonly)
    VALUES ('T12026900001', 'T1', 'TS', 'C', 'T9005', '7', '2026-02-09 12:00', 200, 200, 'N', 'TADM', 'TP1', 'earlier refund', 'N'),
           ('T12026900002', 'T1', 'TS', 'C', 'T9001', '6', '2026-02-09 11:00', 50, 50, 'C', 'TADM', 'TP1', 'cancelled refund', 'N'),
           ('T12026900003', 'T1', 'TS', 'R', 'T9010', '1', '2026-02-09 13:00', 100, 100, 'N', 'TADM', 'TP2', 'to cancel', 'N');
INSERT INTO refund_detl (rfc_slno, rpc_slno, rpc_cnt, pd_code, do_code, rpn_groamt, rpn_netamt, rpn_disamt, rfc_cancel, rpc_scheme, rpn_rtdeduct, rpn_rtcopayment, mh_code)
    VALUES ('T12026900001', 'T9005', 1, 'CONS', 'D01', 200, 200, 0, 'N', 'N', 0, 0, 'T1'), ('T12026900002', 'T9001', 1, 'CONS', 'D01', 50, 50, 0, 'C', 'N', 0, 0, 'T1'),
           ('T12026900003', 'T9010', 1, 'ECG', 'D02', 100, 100, 0, 'N', 'N', 0, 0, 'T1');
INSERT INTO refund_no VALUES ('T1', 'TS', 'C', 7);
INSERT INTO refund_request VALUES ('TRR1', 'T2', 'T9007', 'ECG', 2, 300, 'OPR', 'P'), ('TRR2', 'T2', 'T9008', 'ECG', 2, 250, 'OPR', 'P');
