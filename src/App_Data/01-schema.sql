-- Schema of the discharge-billing page's database (PostgreSQL stands in for the hospital system's SQL Server).
-- Column prefixes follow the names the page reads: a column's prefix is its table's short name.

-- The Oracle-style NVL that the page's own search conditions use.
CREATE OR REPLACE FUNCTION nvl(anyelement, anyelement) RETURNS anyelement AS 'SELECT COALESCE($1, $2)' LANGUAGE sql IMMUTABLE;

CREATE TABLE hospital (
    mh_code varchar(10) PRIMARY KEY,
    mhc_name varchar(100) NOT NULL,
    mhn_decimal numeric(4,2) NOT NULL DEFAULT 2,
    mhc_gst char(1),
    mhc_taxonnet char(1),
    mhc_digitalbill char(1)
);

CREATE TABLE hospitalsettings (
    hs_webimagepath varchar(200),
    hs_currency varchar(10)
);

CREATE TABLE usermaster (
    us_code varchar(20) PRIMARY KEY,
    usc_name varchar(100) NOT NULL,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    ou_code varchar(10)
);

-- Menu items a user holds on a module (CMENU_UNIQUEID names a right such as ALLOW_DISCHARGEBILL_EDIT).
CREATE TABLE usermenu (
    us_code varchar(20) NOT NULL REFERENCES usermaster,
    mh_code varchar(10) NOT NULL,
    cmenu_module varchar(10) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL
);

-- Add, edit and delete rights of a user on a screen.
CREATE TABLE userrights (
    us_code varchar(20) NOT NULL REFERENCES usermaster,
    mh_code varchar(10) NOT NULL,
    urc_module varchar(10) NOT NULL,
    urc_screen varchar(50) NOT NULL,
    urc_add char(1) NOT NULL DEFAULT 'N',
    urc_edit char(1) NOT NULL DEFAULT 'N',
    urc_delete char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE outlet (
    ou_code varchar(10) PRIMARY KEY,
    mh_code varchar(10) NOT NULL,
    ouc_desc varchar(100) NOT NULL,
    ouc_ipdefault char(1) NOT NULL DEFAULT 'N'
);

-- Charge categories (procedure categories): room rent, nursing, visits, pharmacy, laboratory, surgery parts, ...
CREATE TABLE proccategory (
    pc_code varchar(10) PRIMARY KEY,
    pcc_desc varchar(100) NOT NULL
);

-- In-patient parameters of a hospital.
CREATE TABLE ipparam (
    mh_code varchar(10) PRIMARY KEY,
    ipc_multicreditdisbill char(1),
    ipc_billsep char(1),
    ipc_alladvance char(1),
    ipc_taxwithslab char(1),
    ipc_splitdisbill char(1),
    ipc_cashtype char(1),
    ipc_credittype char(1),
    ipc_complitype char(1),
    ipc_pastry char(1),                  -- canteen charges go on the bill
    ipc_bill char(1),                    -- procedure (lab) bills go on the bill
    ipc_pharmacy char(1),                -- pharmacy bills go on the bill
    ipc_vscode varchar(10) REFERENCES proccategory,       -- category of doctor visits
    ipc_canteencode varchar(10) REFERENCES proccategory,  -- category of canteen charges
    ipc_phcode varchar(10) REFERENCES proccategory,       -- category of pharmacy bills
    ipc_oper varchar(10) REFERENCES proccategory,         -- category of operation charges
    ipc_ther varchar(10) REFERENCES proccategory,         -- category of theatre charges
    ipc_anest varchar(10) REFERENCES proccategory,
    ipc_anest2 varchar(10) REFERENCES proccategory,
    ipc_1stasst varchar(10) REFERENCES proccategory,
    ipn_crdecround integer NOT NULL DEFAULT 2,
    ipn_netdecround integer NOT NULL DEFAULT 2,
    ipc_rndtype char(1),
    ipc_round numeric(12,2),
    ipc_nextdayrent_inapprox char(1),
    ipc_halfdayroomrent char(1),
    ipn_minhrforhalfdayrent numeric(6,2) NOT NULL DEFAULT 0,
    ipn_minhrforfulldayrent numeric(6,2) NOT NULL DEFAULT 2,
    ipn_gracehour numeric(6,2) NOT NULL DEFAULT 2,
    ipn_roomrentbasehr numeric(6,2) NOT NULL DEFAULT 0,   -- 0: room rent by days
    ipc_creditpost char(1)                                -- daily posting of IP credit bills
);

CREATE TABLE customer (
    cu_code varchar(10) PRIMARY KEY,
    cuc_name varchar(100) NOT NULL,
    mh_code varchar(10)
);

-- Out-patient parameters: the staff-credit (payroll) customer.
CREATE TABLE opparam (
    mh_code varchar(10) PRIMARY KEY,
    opc_payroll char(1),
    opc_staffcrcocode varchar(10) REFERENCES customer
);

CREATE TABLE discountauthority (
    da_code varchar(10) PRIMARY KEY,
    dac_desc varchar(100) NOT NULL
);

-- Which discount authorities a user may pick.
CREATE TABLE userauthority (
    us_code varchar(20) NOT NULL REFERENCES usermaster,
    da_code varchar(10) NOT NULL REFERENCES discountauthority
);

CREATE TABLE insurance (
    in_code varchar(10) PRIMARY KEY,
    inc_desc varchar(100) NOT NULL
);

CREATE TABLE scheme (
    sc_code varchar(10) PRIMARY KEY,
    scc_name varchar(100) NOT NULL,
    scc_covercanteen char(1) NOT NULL DEFAULT 'N'
);

-- Masters of the admission.
CREATE TABLE salutation (sa_code varchar(10) PRIMARY KEY, sac_desc varchar(20) NOT NULL);
CREATE TABLE patienttype (pt_code varchar(10) PRIMARY KEY, ptc_desc varchar(50) NOT NULL);
CREATE TABLE doctor (do_code varchar(10) PRIMARY KEY, doc_name varchar(100) NOT NULL);
CREATE TABLE admittype (at_code varchar(10) PRIMARY KEY, atc_desc varchar(50) NOT NULL, atc_type varchar(10) NOT NULL);
CREATE TABLE roomcategory (rc_code varchar(10) PRIMARY KEY, rcc_desc varchar(50) NOT NULL);
-- rtc_calc 'Y': the room type may bill half a day.
CREATE TABLE roomtype (rt_code varchar(10) PRIMARY KEY, rtc_desc varchar(50) NOT NULL, rtc_calc char(1) NOT NULL DEFAULT 'N');
-- bdc_halfday 'Y': a half-day bed.
CREATE TABLE bed (
    bd_code varchar(10) PRIMARY KEY,
    bdc_no varchar(20) NOT NULL,
    rt_code varchar(10) NOT NULL REFERENCES roomtype,
    rc_code varchar(10) NOT NULL REFERENCES roomcategory,
    bdc_halfday char(1) NOT NULL DEFAULT 'N'
);
CREATE TABLE inspolicy (po_code varchar(10) PRIMARY KEY, poc_name varchar(100) NOT NULL);
-- The IP credit limit of an insurer's policy.
CREATE TABLE insurancedetl (in_code varchar(10) REFERENCES insurance, po_code varchar(10) REFERENCES inspolicy, ind_ipmaxlimit numeric(12,2) NOT NULL DEFAULT 0);
-- Categories whose credit an insurer does not count against the credit limit.
CREATE TABLE insexclude (in_code varchar(10) REFERENCES insurance, pc_code varchar(10) REFERENCES proccategory);

-- Staff of the hospital (a staff patient carries ptc_empid).
CREATE TABLE employee (
    em_code varchar(20) PRIMARY KEY,
    emc_name varchar(100) NOT NULL,
    emc_alias varchar(50) NOT NULL DEFAULT '',
    emn_ageyrs integer NOT NULL DEFAULT 0,
    emd_doj date NOT NULL,
    coc_name varchar(100) NOT NULL DEFAULT '',
    dpc_desc varchar(100) NOT NULL DEFAULT '',
    dsc_desc varchar(100) NOT NULL DEFAULT ''
);

CREATE TABLE patient (
    pt_no varchar(20) PRIMARY KEY,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    sa_code varchar(10) REFERENCES salutation,
    ptc_ptname varchar(100) NOT NULL,
    ptd_dob date,
    ptc_loadd1 varchar(100), ptc_loadd2 varchar(100), ptc_loadd3 varchar(100), ptc_loadd4 varchar(100),
    ptc_mobile varchar(20),
    ptc_type char(1) NOT NULL DEFAULT 'C',     -- default bill type: C cash, R credit, M complimentary
    ptc_patient char(1),
    ptc_pttype varchar(2) NOT NULL DEFAULT '', -- VI: VIP, VV: VVIP
    ptc_mlc char(1) NOT NULL DEFAULT 'N',      -- medico-legal case
    ptc_photo varchar(100) NOT NULL DEFAULT '',
    ptc_empid varchar(20) REFERENCES employee,
    ptc_deppenduniq varchar(20),              -- set for an employee's dependant
    ptc_rec_desc varchar(50),                 -- the dependant's relation
    ptc_iprecalcrequired char(1) NOT NULL DEFAULT 'N',
    ptc_copayded_insslno integer              -- top-up insurance that takes the co-payment
);

CREATE TABLE patientinsurance (
    ins_slno integer PRIMARY KEY,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    in_code varchar(10) NOT NULL REFERENCES insurance,
    po_code varchar(10) REFERENCES inspolicy,
    ins_policyno varchar(50),
    cu_code varchar(10) REFERENCES customer,
    sc_code varchar(10) REFERENCES scheme
);

CREATE TABLE ipadmission (
    ip_no varchar(20) PRIMARY KEY,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    ipd_date timestamp NOT NULL,
    ipd_disc timestamp,                        -- discharge; NULL while admitted
    do_code varchar(10) REFERENCES doctor,
    bd_code varchar(10) REFERENCES bed,
    rc_code varchar(10) REFERENCES roomcategory,
    pt_code varchar(10) REFERENCES patienttype,
    rs_code varchar(10),
    cu_code varchar(10) REFERENCES customer,
    ins_slno integer REFERENCES patientinsurance,
    sc_code varchar(10) REFERENCES scheme,
    pk_code varchar(10),
    at_code varchar(10) REFERENCES admittype,
    ip_cardno varchar(30),
    ip_refdate date,
    ipc_inhouse char(1),
    ipc_insclaim varchar(30),
    ipc_inspprovalcode varchar(30),
    ipc_empcode varchar(20),
    ipc_disbillprocess_uscode varchar(20),
    ipc_taxreq char(1) NOT NULL DEFAULT 'N',
    ipc_copayded_split char(1) NOT NULL DEFAULT 'N',
    ip_coperbasedon char(1) NOT NULL DEFAULT 'N',  -- co-payment on G gross, N net, D gross before discount
    ip_copaymentoer numeric(6,2) NOT NULL DEFAULT 0, -- co-payment percent
    ipc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Packages an admission is billed under.
CREATE TABLE ippackage (
    ip_no varchar(20) NOT NULL REFERENCES ipadmission,
    pk_code varchar(10) NOT NULL,
    pkc_desc varchar(100) NOT NULL,
    pc_code varchar(10) REFERENCES proccategory,
    ipk_amount numeric(12,2) NOT NULL DEFAULT 0,
    ipk_appamount numeric(12,2) NOT NULL DEFAULT 0,
    pkc_status char(1) NOT NULL DEFAULT 'N'
);

-- Room stays: one row per occupancy of a bed by the patient (P) or a bystander (B).
CREATE TABLE roommove (
    rm_slno serial PRIMARY KEY,
    ip_no varchar(20) NOT NULL REFERENCES ipadmission,
    rmc_mhcode varchar(10) NOT NULL,
    bd_code varchar(10) NOT NULL REFERENCES bed,
    rmc_occupby char(1) NOT NULL DEFAULT 'P',
    rmd_occupdate timestamp NOT NULL,
    rmd_relesedate timestamp,
    rmc_relesetype char(1),                   -- D discharge, T transfer
    rm_pkcode varchar(10),
    rmc_rentsharetype char(1),
    rmc_minhourtaken char(1) NOT NULL DEFAULT 'N',
    rmc_insinfo varchar(50),
    rmc_taxcode varchar(10),
    rmn_taxper numeric(6,2) NOT NULL DEFAULT 0,
    rmn_taxsplitper numeric(6,2) NOT NULL DEFAULT 0,
    rmc_taxonnet char(1) NOT NULL DEFAULT 'Y',
    rmc_taxneeded char(1) NOT NULL DEFAULT 'N'
);

-- The rent of a stay per category (room rent, nursing, ...) and day, with its stored tax shares.
CREATE TABLE roomrentdetl (
    rm_slno integer NOT NULL REFERENCES roommove,
    pc_code varchar(10) NOT NULL REFERENCES proccategory,
    rdn_order integer NOT NULL DEFAULT 1,
    rdn_amount numeric(12,2) NOT NULL DEFAULT 0,
    rdn_hosamount numeric(12,2) NOT NULL DEFAULT 0,
    rdn_hourrate numeric(12,2) NOT NULL DEFAULT 0,
    rdn_discountper numeric(6,2) NOT NULL DEFAULT 0,
    rdc_scheme char(1) NOT NULL DEFAULT 'N',  -- Y: covered by the insurance or scheme
    dc_code varchar(10),
    rdc_taxcode varchar(10),
    rdn_taxper numeric(6,2) NOT NULL DEFAULT 0,
    rdn_taxsplitper numeric(6,2) NOT NULL DEFAULT 0,
    rdn_tottax numeric(12,2) NOT NULL DEFAULT 0,
    rdn_tottaxch numeric(12,2) NOT NULL DEFAULT 0,
    rdn_tottaxcr numeric(12,2) NOT NULL DEFAULT 0,
    rdn_taxsplit1 numeric(12,2) NOT NULL DEFAULT 0,
    rdn_taxsplit2 numeric(12,2) NOT NULL DEFAULT 0,
    rdn_taxsplit1ch numeric(12,2) NOT NULL DEFAULT 0,
    rdn_taxsplit2ch numeric(12,2) NOT NULL DEFAULT 0,
    rdn_taxsplit1cr numeric(12,2) NOT NULL DEFAULT 0,
    rdn_taxsplit2cr numeric(12,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (rm_slno, pc_code)
);

-- Tax by slab of the daily room rent.
CREATE TABLE taxmaster (tx_code varchar(10) PRIMARY KEY, txn_salper numeric(6,2) NOT NULL);
CREATE TABLE roomslab (rsn_from numeric(12,2) NOT NULL, rsn_to numeric(12,2) NOT NULL, rsc_txcode varchar(10) NOT NULL REFERENCES taxmaster, rsn_taxsplitper numeric(6,2) NOT NULL DEFAULT 0);

-- The discharge bill (the save job writes it).
CREATE TABLE dischargebill (
    dmc_slno varchar(20) PRIMARY KEY,
    dm_no varchar(20) NOT NULL,
    ip_no varchar(20) NOT NULL REFERENCES ipadmission,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    mh_code varchar(10) NOT NULL,
    dmd_date timestamp NOT NULL DEFAULT now(),
    dmc_cacr char(1) NOT NULL,
    dmc_cancel char(1) NOT NULL DEFAULT 'N',
    dmn_netamt numeric(12,2) NOT NULL DEFAULT 0,
    dmn_finalptpayable numeric(12,2) NOT NULL DEFAULT 0,
    dmn_finalcredit numeric(12,2) NOT NULL DEFAULT 0
);

-- Charges entered on the ward: services (SVR), doctor visits (IPV) and canteen (PAS).
CREATE TABLE ipcharge (
    ch_slno serial PRIMARY KEY,
    ip_no varchar(20) NOT NULL REFERENCES ipadmission,
    chc_type varchar(3) NOT NULL,
    chd_date timestamp NOT NULL,
    pc_code varchar(10) REFERENCES proccategory,
    do_code varchar(10) REFERENCES doctor,
    chc_desc varchar(100) NOT NULL,
    chn_qty numeric(8,2) NOT NULL DEFAULT 1,
    chn_rate numeric(12,2) NOT NULL DEFAULT 0,
    chn_gross numeric(12,2) NOT NULL DEFAULT 0,
    chn_discount numeric(12,2) NOT NULL DEFAULT 0,
    chn_copay numeric(12,2) NOT NULL DEFAULT 0,
    chn_ptpay numeric(12,2) NOT NULL DEFAULT 0,       -- patient share without tax: non-insured + co-payment
    chn_noninsured numeric(12,2) NOT NULL DEFAULT 0,
    chc_scheme char(1) NOT NULL DEFAULT 'N',
    chn_taxch numeric(12,2) NOT NULL DEFAULT 0,
    chn_taxcr numeric(12,2) NOT NULL DEFAULT 0,
    chn_taxsplitper numeric(6,2) NOT NULL DEFAULT 0,      -- percent of the tax in its first split part
    pk_code varchar(10),
    dmc_slno varchar(20),                             -- the discharge bill that holds it
    chc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Procedure (lab) bills (LAB) and pharmacy bills (PHY) of the admission.
CREATE TABLE billmaster (
    bmc_slno serial PRIMARY KEY,
    bm_no varchar(20) NOT NULL,
    bmc_type varchar(3) NOT NULL,
    ip_no varchar(20) NOT NULL REFERENCES ipadmission,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    mh_code varchar(10) NOT NULL,
    ou_code varchar(10) REFERENCES outlet,
    cn_code varchar(10),
    bmd_date timestamp NOT NULL,
    do_code varchar(10) REFERENCES doctor,
    us_code varchar(20) REFERENCES usermaster,
    bmn_groamt numeric(12,2) NOT NULL DEFAULT 0,
    bmn_disamt numeric(12,2) NOT NULL DEFAULT 0,
    bmn_netamt numeric(12,2) NOT NULL DEFAULT 0,
    rpn_totcopayment numeric(12,2) NOT NULL DEFAULT 0,
    rpn_ptpayable numeric(12,2) NOT NULL DEFAULT 0,
    bmn_credit numeric(12,2) NOT NULL DEFAULT 0,
    bmn_noninsured numeric(12,2) NOT NULL DEFAULT 0,
    bmn_taxch numeric(12,2) NOT NULL DEFAULT 0,
    bmn_taxcr numeric(12,2) NOT NULL DEFAULT 0,
    bmn_cessch numeric(12,2) NOT NULL DEFAULT 0,
    bmn_cesscr numeric(12,2) NOT NULL DEFAULT 0,
    bmn_taxsplitper numeric(6,2) NOT NULL DEFAULT 0,      -- percent of the tax in its first split part
    bmc_recedited char(1) NOT NULL DEFAULT 'N',
    pk_code varchar(10),
    dmc_slno varchar(20),
    bmc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Items of a procedure bill.
CREATE TABLE billdetl (
    pd_slno serial PRIMARY KEY,
    bmc_slno integer NOT NULL REFERENCES billmaster,
    pc_code varchar(10) NOT NULL REFERENCES proccategory,
    pdc_desc varchar(100) NOT NULL,
    pdn_qty numeric(8,2) NOT NULL DEFAULT 1,
    pdn_rate numeric(12,2) NOT NULL DEFAULT 0,
    pdn_disper numeric(6,2) NOT NULL DEFAULT 0,
    pdn_disamt numeric(12,2) NOT NULL DEFAULT 0,
    pdn_netamt numeric(12,2) NOT NULL DEFAULT 0,
    pdn_copayper numeric(6,2) NOT NULL DEFAULT 0,
    pdn_copayment numeric(12,2) NOT NULL DEFAULT 0,
    pdc_scheme char(1) NOT NULL DEFAULT 'N'
);

-- Refunds of procedure bills and returns of pharmacy bills.
CREATE TABLE billreturn (
    rf_slno serial PRIMARY KEY,
    rf_no varchar(20) NOT NULL,
    bmc_slno integer NOT NULL REFERENCES billmaster,
    rfd_date timestamp NOT NULL,
    rfn_groamt numeric(12,2) NOT NULL DEFAULT 0,
    rfn_disamt numeric(12,2) NOT NULL DEFAULT 0,
    rfn_netamt numeric(12,2) NOT NULL DEFAULT 0,
    rfn_copay numeric(12,2) NOT NULL DEFAULT 0,
    rfn_ptpay numeric(12,2) NOT NULL DEFAULT 0,
    rfn_credit numeric(12,2) NOT NULL DEFAULT 0,
    rfn_noninsured numeric(12,2) NOT NULL DEFAULT 0,
    rfn_taxch numeric(12,2) NOT NULL DEFAULT 0,
    rfn_taxcr numeric(12,2) NOT NULL DEFAULT 0,
    rfn_cessch numeric(12,2) NOT NULL DEFAULT 0,
    rfn_cesscr numeric(12,2) NOT NULL DEFAULT 0,
    rfc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Surgeries: operation and theatre charges, each with its discount, co-payment and scheme flag.
CREATE TABLE surgery (
    sr_slno serial PRIMARY KEY,
    ip_no varchar(20) NOT NULL REFERENCES ipadmission,
    mh_code varchar(10) NOT NULL,
    src_desc varchar(100) NOT NULL,
    srd_date timestamp NOT NULL,
    srn_operation numeric(12,2) NOT NULL DEFAULT 0,
    srn_operdisper numeric(6,2) NOT NULL DEFAULT 0,
    srn_operdis numeric(12,2) NOT NULL DEFAULT 0,
    srn_opercopayamt numeric(12,2) NOT NULL DEFAULT 0,
    srn_operscheme char(1) NOT NULL DEFAULT 'N',
    srn_opertaxch numeric(12,2) NOT NULL DEFAULT 0,
    srn_opertaxcr numeric(12,2) NOT NULL DEFAULT 0,
    srn_theater numeric(12,2) NOT NULL DEFAULT 0,
    srn_theardisper numeric(6,2) NOT NULL DEFAULT 0,
    srn_theardis numeric(12,2) NOT NULL DEFAULT 0,
    srn_thercopayamt numeric(12,2) NOT NULL DEFAULT 0,
    srn_therscheme char(1) NOT NULL DEFAULT 'N',
    srn_theattaxch numeric(12,2) NOT NULL DEFAULT 0,
    srn_theattaxcr numeric(12,2) NOT NULL DEFAULT 0,
    srn_taxsplitper numeric(6,2) NOT NULL DEFAULT 0,      -- percent of the tax in its first split part
    pk_code varchar(10),
    dmc_slno varchar(20),
    src_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Other charges (O: surgeon fees, ...) and procedure items (P: consumables, ...) of a surgery.
CREATE TABLE surgeryitem (
    si_slno serial PRIMARY KEY,
    sr_slno integer NOT NULL REFERENCES surgery,
    sic_type char(1) NOT NULL,
    pc_code varchar(10) NOT NULL REFERENCES proccategory,
    sic_desc varchar(100) NOT NULL,
    sin_qty numeric(8,2) NOT NULL DEFAULT 1,
    sin_rate numeric(12,2) NOT NULL DEFAULT 0,
    sin_amount numeric(12,2) NOT NULL DEFAULT 0,      -- gross
    sin_discount numeric(12,2) NOT NULL DEFAULT 0,
    sin_copayment numeric(12,2) NOT NULL DEFAULT 0,
    sic_scheme char(1) NOT NULL DEFAULT 'N',
    sin_taxch numeric(12,2) NOT NULL DEFAULT 0,
    sin_taxcr numeric(12,2) NOT NULL DEFAULT 0,
    sin_taxsplitper numeric(6,2) NOT NULL DEFAULT 0,      -- percent of the tax in its first split part
    pk_code varchar(10)
);

-- Advances received from a patient.
CREATE TABLE advance (
    ar_slno serial PRIMARY KEY,
    ar_no varchar(20) NOT NULL,
    ard_date timestamp NOT NULL,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    ip_no varchar(20) REFERENCES ipadmission,
    mh_code varchar(10) NOT NULL,
    arc_module varchar(5) NOT NULL DEFAULT 'IP',
    arn_amount numeric(12,2) NOT NULL,
    arc_description varchar(100),
    arc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Advances settled against a discharge bill.
CREATE TABLE disbilladvance (
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    ar_slno integer NOT NULL REFERENCES advance,
    oac_amount numeric(12,2) NOT NULL,
    oac_cancel char(1),
    oac_mhcode varchar(10) NOT NULL
);

-- Room lines of a saved discharge bill.
CREATE TABLE dischargeroom (
    drn_slno serial PRIMARY KEY,
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    rm_slno integer NOT NULL REFERENCES roommove,
    drn_days numeric(8,2) NOT NULL DEFAULT 0,
    drn_rent numeric(12,2) NOT NULL DEFAULT 0,
    drn_totalnet numeric(12,2) NOT NULL DEFAULT 0,
    drn_discount numeric(12,2) NOT NULL DEFAULT 0,
    drn_totaltax numeric(12,2) NOT NULL DEFAULT 0
);

-- Bills held open by a user (the edit lock of a screen).
CREATE TABLE tracelock (
    trc_slno serial PRIMARY KEY,
    trc_module varchar(10),
    trc_screen varchar(10) NOT NULL,
    trc_pkslno varchar(20),
    trc_ipno varchar(20),
    trc_machine varchar(50),
    trc_websessionid varchar(100),
    trc_eduscode varchar(20),
    trc_osuser varchar(50),
    trn_orasid varchar(20),
    trc_oraserial varchar(20),
    trd_date timestamp NOT NULL DEFAULT now()
);

-- Postings to financial accounts: the last posted date per kind (LBP lab, PBP pharmacy, IPP IP).
CREATE TABLE accountpost (mh_code varchar(10) NOT NULL, apc_flag varchar(3) NOT NULL, apd_date date NOT NULL);

-- Endorsement types of an admission.
CREATE TABLE endorsement (ec_code varchar(10) PRIMARY KEY, ecc_desc varchar(100) NOT NULL);
ALTER TABLE ipadmission ADD COLUMN ec_code varchar(10) REFERENCES endorsement;
