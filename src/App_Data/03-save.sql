-- Schema of the save job: the discharge bill master takes a column for each field of its DTO
-- (DMC_ text flags and codes, DMN_ amounts, DMD_ timestamps), and its lines go into the tables below.
ALTER TABLE dischargebill
    ADD COLUMN cn_code varchar(20), ADD COLUMN cu_code varchar(10), ADD COLUMN dmc_address varchar(20),
    ADD COLUMN dmc_admittypcode varchar(20), ADD COLUMN dmc_admittype varchar(20), ADD COLUMN dmc_copayded_cucode varchar(10),
    ADD COLUMN dmc_copayded_insslno varchar(20), ADD COLUMN dmc_copayded_split varchar(5), ADD COLUMN dmc_crcode varchar(20),
    ADD COLUMN dmc_dacode varchar(20), ADD COLUMN dmc_desc varchar(500), ADD COLUMN dmc_disdetls varchar(500), ADD COLUMN dmc_empcode varchar(20),
    ADD COLUMN dmc_finyear varchar(10), ADD COLUMN dmc_inhouse varchar(5), ADD COLUMN dmc_insclaim varchar(30),
    ADD COLUMN dmc_multicreditdisbill varchar(5), ADD COLUMN dmc_name varchar(100), ADD COLUMN dmc_patient varchar(5),
    ADD COLUMN dmc_print varchar(5), ADD COLUMN dmc_printcopy varchar(5), ADD COLUMN dmc_ref varchar(20),
    ADD COLUMN dmc_sendforapproval varchar(5), ADD COLUMN dmc_staffcredit varchar(5), ADD COLUMN dmc_type varchar(5),
    ADD COLUMN dmc_westbill varchar(5), ADD COLUMN dmd_from timestamp, ADD COLUMN dmd_upto timestamp,
    ADD COLUMN dmn_advance numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_advancech numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_advancecr numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_cessch numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_cesscr numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_copayded_credit numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_credit numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_discount numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_edcesstax numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_edcesstaxper numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_exrate numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_finalcesscr numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_finalsalestaxcr numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_gross numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_nursing numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_other numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_packageadjamt numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_packageamt numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_part numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_ptpayable numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_recvd numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_room numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_salestaxch numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_salestaxcr numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_service numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_serviceappamt numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_servicetax numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_servicetaxper numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_shedcesstax numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_shedcesstaxper numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_surgery numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_taxsplit1 numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_taxsplit1ch numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_taxsplit1cr numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_taxsplit2 numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_taxsplit2ch numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_taxsplit2cr numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN dmn_tmpadv numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN dmn_visit numeric(12,2) NOT NULL DEFAULT 0, ADD COLUMN do_code varchar(10), ADD COLUMN ec_code varchar(10),
    ADD COLUMN ipc_inspprovalcode varchar(30), ADD COLUMN pk_code varchar(10), ADD COLUMN rpn_totcopayment numeric(12,2) NOT NULL DEFAULT 0,
    ADD COLUMN rs_code varchar(10), ADD COLUMN sc_code varchar(10), ADD COLUMN us_code varchar(20),
    ADD COLUMN dmc_claimsubmit char(1) NOT NULL DEFAULT 'N',   -- N: the insurance claim of the bill is not yet submitted
    ADD COLUMN dmc_editreason varchar(500), ADD COLUMN dmc_editdacode varchar(20), ADD COLUMN dmc_editus varchar(20), ADD COLUMN dmd_editdate timestamp;

-- The last printable bill number given per hospital (GET_DMNO). The save job rounds the patient's final payable by ipc_round
-- (GetRound); the seed left it NULL, on which GetRound gives Nothing and the bill was saved with 0. 0 is the default unit and,
-- with no rounding type, amounts stay as they are.
ALTER TABLE ipparam ADD COLUMN ipn_lastdmno integer NOT NULL DEFAULT 0;
UPDATE ipparam SET ipc_round = 0 WHERE mh_code = 'MH01';

-- Lines of a discharge bill: one per charge category, with its patient, credit and tax shares.
CREATE TABLE dischargebilldetl (
    ds_slno serial PRIMARY KEY,
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    dm_no varchar(20), dmc_cacr varchar(5), dmd_date timestamp, dsc_cancel varchar(5), dsc_desc varchar(500), dsc_mhcode varchar(10),
    dsc_patient varchar(5), pc_code varchar(10), pk_code varchar(10), pk_remarks varchar(500), pk_status varchar(5),
    dsn_copaytaxch numeric(12,2) NOT NULL DEFAULT 0, dsn_discount numeric(12,2) NOT NULL DEFAULT 0, dsn_dsper numeric(12,2) NOT NULL DEFAULT 0,
    dsn_inscess numeric(12,2) NOT NULL DEFAULT 0, dsn_inssaletax numeric(12,2) NOT NULL DEFAULT 0, dsn_noninscess numeric(12,2) NOT NULL DEFAULT 0,
    dsn_noninssaletax numeric(12,2) NOT NULL DEFAULT 0, dsn_notinsured numeric(12,2) NOT NULL DEFAULT 0, dsn_nursing numeric(12,2) NOT NULL DEFAULT 0,
    dsn_other numeric(12,2) NOT NULL DEFAULT 0, dsn_packageadjamt numeric(12,2) NOT NULL DEFAULT 0, dsn_packageamt numeric(12,2) NOT NULL DEFAULT 0,
    dsn_ptpayable numeric(12,2) NOT NULL DEFAULT 0, dsn_retdis numeric(12,2) NOT NULL DEFAULT 0, dsn_retgross numeric(12,2) NOT NULL DEFAULT 0,
    dsn_room numeric(12,2) NOT NULL DEFAULT 0, dsn_service numeric(12,2) NOT NULL DEFAULT 0, dsn_serviceappamt numeric(12,2) NOT NULL DEFAULT 0,
    dsn_surgery numeric(12,2) NOT NULL DEFAULT 0, dsn_taxsplit1ch numeric(12,2) NOT NULL DEFAULT 0, dsn_taxsplit1cr numeric(12,2) NOT NULL DEFAULT 0,
    dsn_taxsplit2ch numeric(12,2) NOT NULL DEFAULT 0, dsn_taxsplit2cr numeric(12,2) NOT NULL DEFAULT 0, dsn_tottax numeric(12,2) NOT NULL DEFAULT 0,
    dsn_visit numeric(12,2) NOT NULL DEFAULT 0, rpn_copayment numeric(12,2) NOT NULL DEFAULT 0
);

-- Room-rent lines of a discharge bill: one per stay and rent category, as billed (days, daily rate, discount, co-payment, tax).
CREATE TABLE dischargeroomdetl (
    drd_slno serial PRIMARY KEY,
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    rm_slno integer NOT NULL REFERENCES roommove,
    pc_code varchar(10) NOT NULL REFERENCES proccategory,
    rdn_order integer NOT NULL DEFAULT 1,
    rdn_days numeric(8,2) NOT NULL DEFAULT 0,
    rdn_amount numeric(12,2) NOT NULL DEFAULT 0,
    rdn_discountper numeric(6,2) NOT NULL DEFAULT 0,
    rdn_disamt numeric(12,2) NOT NULL DEFAULT 0,
    rdn_copayper numeric(6,2) NOT NULL DEFAULT 0,
    rdn_copayamt numeric(12,2) NOT NULL DEFAULT 0,
    rdn_netamt numeric(12,2) NOT NULL DEFAULT 0,
    rdc_scheme char(1),
    rdn_tottax numeric(12,2) NOT NULL DEFAULT 0,
    rdn_tottaxch numeric(12,2) NOT NULL DEFAULT 0,
    rdn_tottaxcr numeric(12,2) NOT NULL DEFAULT 0
);

-- Receipts against a discharge bill (kept by the receipt screens): P from the patient, C from the credit customer.
CREATE TABLE ipreceipt (
    rc_slno serial PRIMARY KEY,
    rc_no varchar(20) NOT NULL,
    rcd_date timestamp NOT NULL DEFAULT now(),
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    mh_code varchar(10) NOT NULL,
    rcc_type char(1) NOT NULL,
    rcn_amount numeric(12,2) NOT NULL DEFAULT 0,
    rcc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- Credit notes given on a discharge bill.
CREATE TABLE ipcreditnote (
    icn_slno serial PRIMARY KEY,
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    icd_date timestamp NOT NULL DEFAULT now(),
    icn_amount numeric(12,2) NOT NULL DEFAULT 0,
    icc_cancel char(1) NOT NULL DEFAULT 'N'
);

-- The bill's credit allocated in a customer's payment (DP).
CREATE TABLE billallocation (
    dp_no varchar(20) NOT NULL,
    dpd_date timestamp NOT NULL,
    dmc_slno varchar(20) NOT NULL REFERENCES dischargebill,
    cu_code varchar(10) REFERENCES customer,
    dpn_allocamt numeric(12,2) NOT NULL DEFAULT 0,
    dpn_discount numeric(12,2) NOT NULL DEFAULT 0,
    dpc_cancel char(1) NOT NULL DEFAULT 'N'
);
