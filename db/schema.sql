-- Schema of the casualty re-visit screen (PostgreSQL). Column names are those the screen reads.

CREATE TABLE hospital (
    mh_code varchar(10) PRIMARY KEY,
    mhc_name varchar(100) NOT NULL,
    mhn_decimal integer NOT NULL DEFAULT 2,
    mhc_docwiseregren char(1) NOT NULL DEFAULT 'N',
    mhc_portalreg char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE fee_head (
    pd_code varchar(10) PRIMARY KEY,
    pdc_desc varchar(60) NOT NULL
);

CREATE TABLE patient_type (
    pt_code varchar(10) PRIMARY KEY,
    ptc_desc varchar(60) NOT NULL,
    ptc_feetype char(1) NOT NULL DEFAULT 'N',
    ptc_addregfee char(1) NOT NULL DEFAULT 'N',
    ptn_disper numeric(6,2) NOT NULL DEFAULT 0
);

CREATE TABLE op_settings (
    reg_pd_code varchar(10) REFERENCES fee_head,
    con_pd_code varchar(10) REFERENCES fee_head,
    ren_pd_code varchar(10) REFERENCES fee_head,
    adv_pd_code varchar(10) REFERENCES fee_head,
    mlc_pd_code varchar(10) REFERENCES fee_head,
    spl_pd_code varchar(10) REFERENCES fee_head,
    dob_autocal char(1) NOT NULL DEFAULT 'Y',
    opn_renprd numeric(6,0) NOT NULL DEFAULT 0,
    opc_rentype char(1) NOT NULL DEFAULT 'D',
    opc_nation varchar(50) NOT NULL DEFAULT '',
    opn_backdays integer,
    opc_backdayseditmode char(1),
    opc_tokenortime char(1) NOT NULL DEFAULT 'N',
    opc_regtype varchar(10) NOT NULL DEFAULT 'O',
    pt_code varchar(10) REFERENCES patient_type,
    opn_crsdays integer NOT NULL DEFAULT 30
);

CREATE TABLE op_fee (
    mh_code varchar(10) PRIMARY KEY REFERENCES hospital,
    opn_regfee numeric(12,2),
    opn_renfee numeric(12,2),
    opn_advfee numeric(12,2),
    opn_splfee numeric(12,2)
);

CREATE TABLE opd (
    opd_code varchar(10) PRIMARY KEY,
    opdc_desc varchar(60) NOT NULL,
    pt_code varchar(10) REFERENCES patient_type
);

CREATE TABLE salutation (
    sa_code varchar(10) PRIMARY KEY,
    sac_alias varchar(20) NOT NULL,
    sac_sex char(1) NOT NULL
);

CREATE TABLE visit_type (
    vsc_type varchar(10) PRIMARY KEY,
    vsc_desc varchar(40) NOT NULL
);

CREATE TABLE bank (
    bkc_code varchar(10) PRIMARY KEY,
    bkc_desc varchar(60) NOT NULL
);

CREATE TABLE bank_paytype (
    bp_code varchar(10) PRIMARY KEY,
    bpc_paytypes varchar(40) NOT NULL,
    bpc_type char(1) NOT NULL
);

CREATE TABLE swipe_machine (
    sw_code varchar(10) PRIMARY KEY,
    swc_desc varchar(40) NOT NULL,
    bkc_code varchar(10) NOT NULL REFERENCES bank
);

CREATE TABLE triage (
    triage_default char(1) PRIMARY KEY,
    triage_name varchar(30) NOT NULL,
    color varchar(20) NOT NULL,
    trn_sort integer NOT NULL
);

CREATE TABLE department (
    dp_code varchar(10) PRIMARY KEY,
    dpc_desc varchar(60) NOT NULL
);

CREATE TABLE doctor (
    do_code varchar(10) PRIMARY KEY,
    doc_name varchar(80) NOT NULL,
    dp_code varchar(10) REFERENCES department,
    don_confirst numeric(12,2),
    don_crconsult numeric(12,2),
    don_renfee numeric(12,2),
    don_regrenperiod numeric(6,0),
    doc_regrenprdtype char(1),
    doc_noncon varchar(80) NOT NULL DEFAULT '',
    doc_contype char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE con_session (
    cs_code varchar(10) PRIMARY KEY,
    csc_desc varchar(40) NOT NULL
);

CREATE TABLE doctor_session (
    do_code varchar(10) REFERENCES doctor,
    cs_code varchar(10) REFERENCES con_session,
    mh_code varchar(10) REFERENCES hospital,
    PRIMARY KEY (do_code, cs_code, mh_code)
);

CREATE TABLE consulting_room (
    crc_code varchar(10) PRIMARY KEY,
    crc_desc varchar(40) NOT NULL
);

CREATE TABLE doctor_leave (
    do_code varchar(10) NOT NULL REFERENCES doctor,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    lvd_from date NOT NULL,
    lvd_to date NOT NULL
);

CREATE TABLE token_block (
    do_code varchar(10) NOT NULL REFERENCES doctor,
    cs_code varchar(10) NOT NULL REFERENCES con_session,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    tbn_token integer NOT NULL
);

CREATE TABLE financial_year (
    fy_code varchar(10) PRIMARY KEY,
    fyd_from date NOT NULL,
    fyd_to date NOT NULL
);

CREATE TABLE patient (
    pt_no varchar(10) PRIMARY KEY,
    mh_code varchar(10) REFERENCES hospital,
    sa_code varchar(10) REFERENCES salutation,
    ptc_ptname varchar(80) NOT NULL,
    ptc_middlename varchar(80),
    ptc_sex varchar(12),
    ptd_dob date,
    ptn_yearage integer,
    ptn_monthage integer,
    ptn_dayage integer,
    ptd_date date NOT NULL,
    ptd_renw date,
    pt_code varchar(10) REFERENCES patient_type,
    ptc_type char(1),
    ptc_loadd1 varchar(80),
    ptc_loadd2 varchar(80),
    ptc_loadd3 varchar(80),
    ptc_loadd4 varchar(80),
    ptc_region varchar(60),
    ptc_regioncode varchar(10),
    ptc_nationality varchar(50),
    ptc_nationalcode varchar(10),
    ptc_mobile varchar(20),
    ptc_lophone varchar(20),
    ptc_lopin varchar(10),
    ptc_foreigner char(1) NOT NULL DEFAULT 'N',
    ptc_servno varchar(20),
    ptc_insurance char(1) NOT NULL DEFAULT 'N',
    ptc_insurancecompany varchar(60),
    ptc_mlc char(1) NOT NULL DEFAULT 'N',
    ptc_stop char(1) NOT NULL DEFAULT 'N',
    ptc_stopmsg varchar(200),
    ptn_total numeric(12,2),
    ptn_regfee numeric(12,2)
);

CREATE TABLE death_register (
    pt_no varchar(10) PRIMARY KEY REFERENCES patient,
    drd_date date NOT NULL
);

CREATE TABLE pharmacy_due (
    pt_no varchar(10) NOT NULL REFERENCES patient,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    phn_due numeric(12,2) NOT NULL
);

CREATE TABLE appointment_booking (
    apbk_slno serial PRIMARY KEY,
    apbk_localhospitalcode varchar(10) NOT NULL REFERENCES hospital,
    pt_no varchar(10) NOT NULL REFERENCES patient,
    do_code varchar(10) NOT NULL REFERENCES doctor,
    cs_code varchar(10) REFERENCES con_session,
    apbk_date date NOT NULL,
    apbk_token integer,
    apbk_advpaid char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE visit_master (
    vsc_slno serial PRIMARY KEY,
    vs_no integer NOT NULL,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    pt_no varchar(10) NOT NULL REFERENCES patient,
    vsd_date timestamp NOT NULL,
    vsc_type varchar(10) REFERENCES visit_type,
    vsc_triage char(1),
    vsc_mlc char(1) NOT NULL DEFAULT 'N',
    vsc_whobrought varchar(80),
    vsc_ent char(1) NOT NULL DEFAULT 'N',
    vsc_crrefdocode varchar(10) REFERENCES doctor,
    vsc_crrefvscslno integer REFERENCES visit_master,
    vsc_from char(1) NOT NULL DEFAULT 'V',
    vsc_module varchar(4),
    vsc_inhouse char(1),
    vsc_machine varchar(60),
    vsc_osuser varchar(60),
    cn_code varchar(10),
    us_code varchar(10),
    bk_slno integer REFERENCES appointment_booking,
    vsc_ind char(1) NOT NULL DEFAULT 'N',
    vsc_advbkfee char(1) NOT NULL DEFAULT 'N',
    vsc_entry char(1) NOT NULL DEFAULT 'N',
    vsc_first char(1) NOT NULL DEFAULT 'N',
    vsc_patient char(1) NOT NULL DEFAULT 'V',
    priority varchar(10) NOT NULL DEFAULT '',
    vsc_cancel char(1) NOT NULL DEFAULT 'N',
    UNIQUE (mh_code, vs_no)
);

CREATE TABLE visit_doctor (
    vsc_slno integer NOT NULL REFERENCES visit_master,
    vsn_order integer NOT NULL,
    do_code varchar(10) NOT NULL REFERENCES doctor,
    cs_code varchar(10) NOT NULL REFERENCES con_session,
    vsn_token integer,
    vsc_roomcode varchar(10) REFERENCES consulting_room,
    vsd_apptime timestamp,
    vsc_fees numeric(12,2) NOT NULL DEFAULT 0,
    vsc_confee_renewed integer,
    PRIMARY KEY (vsc_slno, vsn_order)
);

CREATE TABLE receipt_master (
    rpc_slno serial PRIMARY KEY,
    rp_no integer NOT NULL,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    vsc_slno integer REFERENCES visit_master,
    pt_no varchar(10) NOT NULL REFERENCES patient,
    ptc_name varchar(80),
    sa_code varchar(10),
    rpd_date timestamp NOT NULL,
    rpc_cacr char(1) NOT NULL,
    rpc_type char(1),
    rpc_patient char(1),
    rpc_finyear varchar(10),
    rpc_collprint char(1),
    rpc_cashtype char(1),
    rpc_ent char(1),
    cn_code varchar(10),
    us_code varchar(10),
    bl_code varchar(10),
    rpc_opdcode varchar(10),
    rpc_name varchar(60),
    rpc_accno varchar(30),
    rpd_chqdate date,
    rpd_expdate date,
    rpc_cardno varchar(30),
    rpc_cardname varchar(60),
    rpc_cardappcode varchar(30),
    rpc_ccauthcode varchar(30),
    rpc_banktranstype char(1),
    bp_code varchar(10),
    bkc_code varchar(10),
    sw_code varchar(10),
    cu_code varchar(10),
    ins_slno varchar(10),
    rpc_empcode varchar(10),
    cmt_code varchar(10),
    sc_code varchar(10),
    rpn_groamt numeric(12,2) NOT NULL DEFAULT 0,
    rpn_disamt numeric(12,2) NOT NULL DEFAULT 0,
    rpn_netamt numeric(12,2) NOT NULL DEFAULT 0,
    rpn_cash numeric(12,2) NOT NULL DEFAULT 0,
    rpn_cheque numeric(12,2) NOT NULL DEFAULT 0,
    rpn_card numeric(12,2) NOT NULL DEFAULT 0,
    rpn_credit numeric(12,2) NOT NULL DEFAULT 0,
    rpn_colledcash numeric(12,2) NOT NULL DEFAULT 0,
    rpn_balancecashreturn numeric(12,2) NOT NULL DEFAULT 0,
    rpn_collected numeric(12,2) NOT NULL DEFAULT 0,
    rpn_ptpayable numeric(12,2) NOT NULL DEFAULT 0,
    rpd_colldate timestamp,
    rpc_colluscode varchar(10),
    rpc_cancel char(1) NOT NULL DEFAULT 'N',
    rpc_canremarks varchar(200),
    rpc_machine varchar(60),
    rpc_osuser varchar(60),
    rpc_module varchar(4),
    rpc_inhouse char(1),
    UNIQUE (mh_code, rp_no)
);

CREATE TABLE receipt_detail (
    rpc_slno integer NOT NULL REFERENCES receipt_master,
    rpn_slno integer NOT NULL,
    rpc_code varchar(2) NOT NULL,
    do_code varchar(10) REFERENCES doctor,
    cs_code varchar(10) REFERENCES con_session,
    vsn_token integer,
    pd_code varchar(10) REFERENCES fee_head,
    rpn_groamt numeric(12,2) NOT NULL,
    rpn_disper numeric(6,2) NOT NULL DEFAULT 0,
    rpn_disamt numeric(12,2) NOT NULL DEFAULT 0,
    rpn_netamt numeric(12,2) NOT NULL,
    rpn_deduct numeric(12,2) NOT NULL DEFAULT 0,
    rpn_copayment numeric(12,2) NOT NULL DEFAULT 0,
    rpn_copaymentper numeric(6,2) NOT NULL DEFAULT 0,
    da_code varchar(10),
    dc_code varchar(10),
    PRIMARY KEY (rpc_slno, rpn_slno)
);
