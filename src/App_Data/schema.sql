-- Tables of the outpatient bill refund screen (PostgreSQL), named after the columns the code reads.
CREATE TABLE hospital (
    mh_code varchar(4) PRIMARY KEY,
    mhc_name varchar(100) NOT NULL,
    mhn_decimal int NOT NULL DEFAULT 2,
    mhc_gst char(1) DEFAULT 'N',
    mhc_usercashshift char(1) DEFAULT 'N',
    hon_fmonth int NOT NULL DEFAULT 4,
    mhc_refundrequest char(1) DEFAULT 'N',
    opc_sep_cashcollection char(1) DEFAULT 'N',
    opd_wdate date NOT NULL DEFAULT current_date
);
CREATE TABLE counter_param (
    mh_code varchar(4) REFERENCES hospital,
    cn_code varchar(10),
    cnc_cashtype char(1) DEFAULT 'N',
    cnc_credittype char(1) DEFAULT 'N',
    cnc_complitype char(1) DEFAULT 'N',
    cnc_opcredittype char(1) DEFAULT 'N',
    PRIMARY KEY (mh_code, cn_code)
);
CREATE TABLE bill_serial (bl_code varchar(10) PRIMARY KEY, blc_desc varchar(50) NOT NULL);
CREATE TABLE bank_paymode (bp_code varchar(10) PRIMARY KEY, bpc_paytypes varchar(50) NOT NULL);
CREATE TABLE bank (bkc_code varchar(10) PRIMARY KEY, bkc_desc varchar(50) NOT NULL);
CREATE TABLE swipe_machine (sw_code varchar(10) PRIMARY KEY, swc_desc varchar(50) NOT NULL, bkc_code varchar(10) REFERENCES bank);
CREATE TABLE app_user (us_code varchar(10) PRIMARY KEY, usc_name varchar(50) NOT NULL);
CREATE TABLE discount_authority (da_code varchar(10) PRIMARY KEY, dac_desc varchar(50) NOT NULL);
CREATE TABLE user_authority (us_code varchar(10) REFERENCES app_user, da_code varchar(10) REFERENCES discount_authority, PRIMARY KEY (us_code, da_code));
CREATE TABLE user_menu (mh_code varchar(4), us_code varchar(10), cmenu_module varchar(10), cmenu_uniqueid varchar(50));
CREATE TABLE user_rights (
    mh_code varchar(4), us_code varchar(10), module varchar(10), uniqueid varchar(50),
    can_edit char(1) DEFAULT 'N', can_delete char(1) DEFAULT 'N', can_print char(1) DEFAULT 'N'
);
CREATE TABLE cash_shift (mh_code varchar(4), us_code varchar(10), shd_open timestamp NOT NULL, shd_close timestamp);
CREATE TABLE day_close (mh_code varchar(4), cn_code varchar(10), us_code varchar(10), dcd_date date);
CREATE TABLE salutation (sa_code varchar(10) PRIMARY KEY, sac_alias varchar(10) NOT NULL);
CREATE TABLE patient (pt_no varchar(20) PRIMARY KEY, sa_code varchar(10) REFERENCES salutation, ptc_name varchar(100) NOT NULL);
CREATE TABLE doctor (do_code varchar(10) PRIMARY KEY, doc_name varchar(100) NOT NULL);
CREATE TABLE procedure_item (pd_code varchar(10) PRIMARY KEY, pdc_desc varchar(100) NOT NULL);
CREATE TABLE insurance (ins_slno varchar(20) PRIMARY KEY, op_coperbasedon char(1) NOT NULL);
CREATE TABLE op_visit (
    opc_slno varchar(20) PRIMARY KEY, vsc_slno varchar(20), pt_no varchar(20) REFERENCES patient,
    do_code varchar(10) REFERENCES doctor, opc_cacr char(1) NOT NULL, cu_code varchar(10), ins_slno varchar(20) REFERENCES insurance
);
-- A bill: rpc_cancel N (valid), C (cancelled) or P (collection pending).
CREATE TABLE bill_mast (
    rpc_slno varchar(20) PRIMARY KEY, mh_code varchar(4) REFERENCES hospital, bl_code varchar(10) REFERENCES bill_serial,
    rp_no varchar(20) NOT NULL, rpc_cacr char(1) NOT NULL, rpd_date timestamp NOT NULL,
    opc_slno varchar(20) REFERENCES op_visit, rpc_cancel char(1) NOT NULL DEFAULT 'N', rpc_taxonnet char(1) DEFAULT 'N',
    rpn_ptpayable numeric(14,2) NOT NULL DEFAULT 0, rpn_pending numeric(14,2) NOT NULL DEFAULT 0
);
CREATE TABLE bill_detl (
    rpc_slno varchar(20) REFERENCES bill_mast, rpc_cnt int, rpc_code varchar(10), pd_code varchar(10) REFERENCES procedure_item,
    do_code varchar(10) REFERENCES doctor, rpn_groamt numeric(14,2) NOT NULL, rpn_disper numeric(6,2) NOT NULL DEFAULT 0,
    rpn_disamt numeric(14,2) NOT NULL DEFAULT 0, rpn_netamt numeric(14,2) NOT NULL,
    opn_deductper numeric(6,2) NOT NULL DEFAULT 0, rpn_deduct numeric(14,2) NOT NULL DEFAULT 0,
    rpn_copaymentper numeric(6,2) NOT NULL DEFAULT 0, rpn_copayment numeric(14,2) NOT NULL DEFAULT 0,
    rpc_scheme char(1) NOT NULL DEFAULT 'N', sc_code varchar(10) DEFAULT '', basedon char(1) DEFAULT '', excludelimit char(1) DEFAULT 'N',
    taxcode varchar(10) DEFAULT '', taxdesc varchar(30) DEFAULT '', taxperc numeric(6,2) NOT NULL DEFAULT 0, taxsplitperc numeric(6,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (rpc_slno, rpc_cnt)
);
-- Refund requests: rrc_status P (pending) or R (refunded).
CREATE TABLE refund_request (
    rrc_slno varchar(20) PRIMARY KEY, mh_code varchar(4), rpc_slno varchar(20) REFERENCES bill_mast, pd_code varchar(10),
    rpc_cnt int, rfn_rate numeric(14,2) NOT NULL, rrc_type varchar(5) DEFAULT 'OPR', rrc_status char(1) NOT NULL DEFAULT 'P'
);
CREATE TABLE refund_no (mh_code varchar(4), bl_code varchar(10), rfc_cacr char(1), last_no int NOT NULL, PRIMARY KEY (mh_code, bl_code, rfc_cacr));
CREATE SEQUENCE refund_slno_seq;
CREATE TABLE refund_mast (
    rfc_slno varchar(30) PRIMARY KEY, mh_code varchar(4), bl_code varchar(10), rfc_cacr char(1), rpc_slno varchar(20) REFERENCES bill_mast,
    cn_code varchar(10), rf_no varchar(20), rfd_date timestamp, rfn_groamt numeric(14,2), rfn_disamt numeric(14,2), rfn_netamt numeric(14,2),
    rfc_finyear varchar(10), rfc_patient varchar(20), rfc_cancel char(1) DEFAULT 'N', us_code varchar(10), rfc_collprint varchar(5),
    rpn_rttotdeduct numeric(14,2), rpn_rttotcopayment numeric(14,2), rpn_rtptpayable numeric(14,2), rpn_rtcredit numeric(14,2), rpn_rtactcredit numeric(14,2),
    rfn_cash numeric(14,2), rfn_cheque numeric(14,2), rfc_chqno varchar(30), rfd_chqdate date, rfc_accno varchar(30), rfc_bankname varchar(50),
    rfn_card numeric(14,2), rfc_cardno varchar(30), rfc_cardname varchar(50), rfd_expdate date, rfc_cu_code varchar(10), rfc_patpayonly char(1),
    rpc_consolidate varchar(5), rfc_machine varchar(50), rfc_osuser varchar(50), rfc_module varchar(20), rfc_remarks varchar(500),
    rfd_retdate timestamp, rfc_retuscode varchar(10), rfc_retcncode varchar(10), rfn_tottax numeric(14,2), rfn_tottaxch numeric(14,2), rfn_tottaxcr numeric(14,2),
    rfc_taxonnet char(1), pt_no varchar(20), rfc_banktranstype varchar(10), bp_code varchar(10), bkc_code varchar(10), sw_code varchar(10),
    rfn_taxsplit1 numeric(14,2), rfn_taxsplit2 numeric(14,2), rfn_taxsplit1ch numeric(14,2), rfn_taxsplit2ch numeric(14,2),
    rfn_taxsplit1cr numeric(14,2), rfn_taxsplit2cr numeric(14,2), rfc_canremarks varchar(500), bmc_canuscode varchar(10), rfd_candate timestamp
);
CREATE TABLE refund_detl (
    rfc_slno varchar(30) REFERENCES refund_mast, rpc_slno varchar(20), rpc_cnt int, rpc_code varchar(10), pt_no varchar(20), do_code varchar(10),
    pd_code varchar(10), rfc_patient varchar(20), rpn_groamt numeric(14,2), rpn_disper numeric(6,2), rpn_disamt numeric(14,2), rpn_netamt numeric(14,2),
    rfc_cancel char(1) DEFAULT 'N', us_code varchar(10), rpc_scheme char(1), rpn_rtdeduct numeric(14,2), rpn_rtcopayment numeric(14,2), mh_code varchar(4),
    rfd_date timestamp, rfc_taxcode varchar(10), rfn_taxper numeric(6,2), rfn_tottax numeric(14,2), rfn_tottaxch numeric(14,2), rfn_tottaxcr numeric(14,2),
    rfn_taxsplitper numeric(6,2), rfn_taxsplit1 numeric(14,2), rfn_taxsplit2 numeric(14,2), rfn_taxsplit1ch numeric(14,2), rfn_taxsplit2ch numeric(14,2),
    rfn_taxsplit1cr numeric(14,2), rfn_taxsplit2cr numeric(14,2)
);
CREATE TABLE app_log (
    apc_module varchar(20), apc_docno varchar(30), apc_type varchar(10), apc_before varchar(50), apc_after varchar(50), apc_action varchar(10),
    pt_no varchar(20), us_code varchar(10), apc_reason varchar(500), created_us_code varchar(10), apc_mhcode varchar(4), apc_machine varchar(50),
    apc_osuser varchar(50), apc_modulefrom varchar(20), apd_date timestamp DEFAULT now()
);
