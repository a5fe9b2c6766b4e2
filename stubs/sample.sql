-- STAND-IN for the master data and bills that the larger hospital program's other screens enter.
-- start.sh loads it into an empty database; the tests make their own rows.
INSERT INTO hospital (mh_code, mhc_name, mhn_decimal, mhc_gst, mhc_usercashshift, hon_fmonth, mhc_refundrequest, opc_sep_cashcollection, opd_wdate) VALUES
    ('01', 'City Hospital', 2, 'N', 'Y', 4, 'N', 'N', current_date),
    ('02', 'City Hospital Annexe', 2, 'N', 'N', 1, 'Y', 'N', current_date);
INSERT INTO counter_param VALUES ('01', 'OPC1', 'Y', 'Y', 'N', 'N'), ('01', 'OPC2', 'Y', 'Y', 'Y', 'Y'), ('02', 'OPC1', 'Y', 'Y', 'N', 'N');
INSERT INTO bill_serial VALUES ('OP', 'OP Bills'), ('LB', 'Lab Bills');
INSERT INTO bank_paymode VALUES ('CHQ', 'Cheque'), ('DD', 'Demand Draft'), ('CARD', 'Credit Card');
INSERT INTO bank VALUES ('SBI', 'State Bank'), ('FED', 'Federal Bank'), ('HDF', 'Housing Bank');
INSERT INTO swipe_machine VALUES ('SW1', 'Counter 1 Swiper', 'FED'), ('SW2', 'Counter 2 Swiper', 'HDF');
INSERT INTO app_user VALUES ('ADMIN', 'Administrator'), ('CLERK', 'Billing Clerk');
INSERT INTO discount_authority VALUES ('MD', 'Medical Director'), ('AO', 'Administrative Officer');
INSERT INTO user_authority VALUES ('ADMIN', 'MD'), ('ADMIN', 'AO'), ('CLERK', 'AO');
INSERT INTO user_rights VALUES ('01', 'ADMIN', 'OP', 'OPBILLREFUND', 'Y', 'Y', 'Y'), ('01', 'CLERK', 'OP', 'OPBILLREFUND', 'N', 'N', 'N'),
    ('02', 'ADMIN', 'OP', 'OPBILLREFUND', 'Y', 'Y', 'Y');
INSERT INTO cash_shift VALUES ('01', 'ADMIN', current_date, NULL);
INSERT INTO salutation VALUES ('MR', 'Mr'), ('MRS', 'Mrs');
INSERT INTO patient VALUES ('P0001', 'MR', 'John Mathew'), ('P0002', 'MRS', 'Anna Joseph'), ('P0003', 'MR', 'Ravi Kumar');
INSERT INTO doctor VALUES ('D01', 'Dr. Susan Thomas'), ('D02', 'Dr. Arun Nair');
INSERT INTO procedure_item VALUES ('CONS', 'Consultation'), ('XRAY', 'X-Ray Chest'), ('CBC', 'Complete Blood Count'), ('ECG', 'Electrocardiogram');
INSERT INTO insurance VALUES ('INS1', 'N');
INSERT INTO op_visit VALUES ('OPV1', 'VS1', 'P0001', 'D01', 'C', 'CU1', NULL), ('OPV2', 'VS2', 'P0002', 'D02', 'R', 'CU2', 'INS1'), ('OPV3', 'VS3', 'P0003', 'D01', 'C', 'CU1', NULL);
-- Bills: 1001 cash, 1002 credit with insurance co-pay, 1003 cancelled, 1004 collection pending, 1005 with a refund request (hospital 02).
INSERT INTO bill_mast (rpc_slno, mh_code, bl_code, rp_no, rpc_cacr, rpd_date, opc_slno, rpc_cancel, rpn_ptpayable, rpn_pending) VALUES
    ('RP1', '01', 'OP', '1001', 'C', current_date - 1, 'OPV1', 'N', 1500, 0),
    ('RP2', '01', 'OP', '1002', 'R', current_date - 1, 'OPV2', 'N', 300, 0),
    ('RP3', '01', 'OP', '1003', 'C', current_date - 1, 'OPV3', 'C', 400, 0),
    ('RP4', '01', 'OP', '1004', 'C', current_date - 1, 'OPV3', 'P', 250, 250),
    ('RP5', '02', 'OP', '1005', 'C', current_date - 1, 'OPV1', 'N', 900, 0);
INSERT INTO bill_detl (rpc_slno, rpc_cnt, rpc_code, pd_code, do_code, rpn_groamt, rpn_disper, rpn_disamt, rpn_netamt, opn_deductper, rpn_deduct, rpn_copaymentper, rpn_copayment, rpc_scheme) VALUES
    ('RP1', 1, 'OP', 'CONS', 'D01', 500, 0, 0, 500, 0, 0, 0, 0, 'N'),
    ('RP1', 2, 'LB', 'CBC', 'D01', 1000, 10, 100, 900, 0, 0, 0, 0, 'N'),
    ('RP2', 1, 'OP', 'XRAY', 'D02', 1000, 0, 0, 1000, 10, 100, 20, 200, 'Y'),
    ('RP2', 2, 'OP', 'ECG', 'D02', 600, 0, 0, 600, 0, 0, 0, 0, 'N'),
    ('RP3', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'),
    ('RP4', 1, 'LB', 'CBC', 'D01', 250, 0, 0, 250, 0, 0, 0, 0, 'N'),
    ('RP5', 1, 'OP', 'CONS', 'D01', 400, 0, 0, 400, 0, 0, 0, 0, 'N'),
    ('RP5', 2, 'OP', 'ECG', 'D01', 500, 0, 0, 500, 0, 0, 0, 0, 'N');
INSERT INTO refund_request VALUES ('RR1', '02', 'RP5', 'ECG', 2, 300, 'OPR', 'P');
