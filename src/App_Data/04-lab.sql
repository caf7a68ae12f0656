-- Lab bill corrections: who changed a lab bill from the discharge bill, and its net amount before and after.
CREATE TABLE billeditlog (
    apc_slno serial PRIMARY KEY,
    bmc_slno integer NOT NULL REFERENCES billmaster,
    apn_before numeric(12,2) NOT NULL,
    apn_after numeric(12,2) NOT NULL,
    apc_remarks varchar(100) NOT NULL DEFAULT '',
    us_code varchar(20) REFERENCES usermaster,
    mh_code varchar(10) NOT NULL,
    apd_date timestamp NOT NULL DEFAULT now()
);

-- PT0008: an insured patient (co-payment 10 % of the net amount) with two lab bills: LB-0008, two radiology items, one of them
-- refunded (RF-0008); LB-0009, three laboratory items, one not covered.
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_loadd1, ptc_loadd3, ptc_mobile, ptc_type)
VALUES ('PT0008', 'MH01', 'MR', 'SURESH MENON', '1968-09-12', '3 Church Lane', 'Kottayam', '9847000008', 'R');
INSERT INTO patientinsurance VALUES (8, 'PT0008', 'IN01', 'PO01', 'NHA-2024-9901', 'CU04', 'SC02');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code, cu_code, ins_slno, sc_code,
    ip_coperbasedon, ip_copaymentoer)
VALUES ('IP0008', 'PT0008', 'MH01', '2024-03-05 10:00', '2024-03-08 10:00', 'DO01', 'SP-01', 'SEMI', 'INS', 'PLN', 'CU04', 8, 'SC02', 'N', 10);
INSERT INTO roommove (ip_no, rmc_mhcode, bd_code, rmc_occupby, rmd_occupdate, rmd_relesedate, rmc_relesetype)
VALUES ('IP0008', 'MH01', 'SP-01', 'P', '2024-03-05 10:00', '2024-03-08 10:00', 'D');
INSERT INTO roomrentdetl (rm_slno, pc_code, rdn_order, rdn_amount, rdc_scheme)
SELECT rm_slno, 'RENT', 1, 2000, 'Y' FROM roommove WHERE ip_no = 'IP0008';
INSERT INTO billmaster (bm_no, bmc_type, ip_no, pt_no, mh_code, ou_code, cn_code, bmd_date, do_code, us_code, bmn_groamt, bmn_netamt,
    rpn_totcopayment, rpn_ptpayable, bmn_credit, bmn_noninsured)
VALUES ('LB-0008', 'LAB', 'IP0008', 'PT0008', 'MH01', 'OU02', 'CN01', '2024-03-06 10:00', 'DO01', 'ADMIN', 3500, 3500, 350, 350, 3150, 0),
       ('LB-0009', 'LAB', 'IP0008', 'PT0008', 'MH01', 'OU02', 'CN01', '2024-03-07 09:00', 'DO01', 'ADMIN', 3500, 3500, 200, 1700, 1800, 1500);
INSERT INTO billdetl (bmc_slno, pc_code, pdc_desc, pdn_qty, pdn_rate, pdn_netamt, pdn_copayper, pdn_copayment, pdc_scheme)
SELECT b.bmc_slno, v.pc, v.dsc, 1, v.amt, v.amt, v.per, v.copay, v.sch
FROM (VALUES ('LB-0008', 1, 'RADI', 'CT HEAD', 3000, 10, 300, 'Y'), ('LB-0008', 2, 'RADI', 'X-RAY KNEE', 500, 10, 50, 'Y'),
             ('LB-0009', 3, 'LABT', 'LIPID PROFILE', 800, 10, 80, 'Y'), ('LB-0009', 4, 'LABT', 'LIVER FUNCTION TEST', 1200, 10, 120, 'Y'),
             ('LB-0009', 5, 'LABT', 'VITAMIN D', 1500, 0, 0, 'N')) AS v (bm, n, pc, dsc, amt, per, copay, sch)
JOIN billmaster b ON b.bm_no = v.bm ORDER BY v.n;
INSERT INTO billreturn (rf_no, bmc_slno, rfd_date, rfn_groamt, rfn_netamt, rfn_copay, rfn_ptpay, rfn_credit)
SELECT 'RF-0008', bmc_slno, '2024-03-06 15:30', 500, 500, 50, 50, 450 FROM billmaster WHERE bm_no = 'LB-0008';
