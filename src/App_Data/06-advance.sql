-- Schema and seed of the keep-advance, tax-setting, temporary-scheme, change-insurance and covered-all jobs.

-- A scheme's rate for the procedures of a category; the temporary scheme reprices the ward charges by it.
CREATE TABLE schemerate (
    sc_code varchar(10) NOT NULL REFERENCES scheme,
    pc_code varchar(10) NOT NULL REFERENCES proccategory,
    scn_rate numeric(12,2) NOT NULL,
    PRIMARY KEY (sc_code, pc_code)
);
-- The standard rate of a ward charge once a scheme has repriced it (NULL: chn_rate is the standard rate).
ALTER TABLE ipcharge ADD COLUMN chn_stdrate numeric(12,2);

INSERT INTO schemerate VALUES ('SC01', 'PHYS', 450), ('SC02', 'PHYS', 400), ('SC02', 'VIST', 250);
INSERT INTO customer VALUES ('CU06', 'Star Medicover TPA', 'MH01');

-- PT0601: a cash patient, two days in the general ward, whose two advances (4000 and 1000) exceed the bill of 3000.
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_type) VALUES ('PT0601', 'MH01', 'MRS', 'ANITA GEORGE', '1968-09-12', 'C');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code)
VALUES ('IP0601', 'PT0601', 'MH01', '2024-04-01 10:00', '2024-04-03 10:00', 'DO01', 'GW-01', 'GEN', 'GEN', 'PLN');
INSERT INTO ipcharge (ip_no, chc_type, chd_date, pc_code, chc_desc, chn_qty, chn_rate, chn_gross, chn_ptpay, chn_noninsured)
VALUES ('IP0601', 'SVR', '2024-04-02 11:00', 'PHYS', 'PHYSIOTHERAPY SESSION', 1, 600, 600, 600, 600);
INSERT INTO advance (ar_no, ard_date, pt_no, ip_no, mh_code, arn_amount, arc_description)
VALUES ('AR-0601', '2024-04-01 10:30', 'PT0601', 'IP0601', 'MH01', 4000, 'Advance at admission'),
       ('AR-0602', '2024-04-02 12:00', 'PT0601', 'IP0601', 'MH01', 1000, 'Second advance');

-- PT0602: a cash patient without a scheme, with physiotherapy (2 x 500) and doctor visits (3 x 300).
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_type) VALUES ('PT0602', 'MH01', 'MR', 'VARGHESE THOMAS', '1950-11-03', 'C');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code)
VALUES ('IP0602', 'PT0602', 'MH01', '2024-04-05 10:00', '2024-04-06 10:00', 'DO01', 'GW-01', 'GEN', 'GEN', 'PLN');
INSERT INTO ipcharge (ip_no, chc_type, chd_date, pc_code, do_code, chc_desc, chn_qty, chn_rate, chn_gross, chn_ptpay, chn_noninsured)
VALUES ('IP0602', 'SVR', '2024-04-05 11:00', 'PHYS', NULL, 'PHYSIOTHERAPY SESSION', 2, 500, 1000, 1000, 1000),
       ('IP0602', 'IPV', '2024-04-05 09:00', 'VIST', 'DO01', 'CONSULTANT VISIT', 3, 300, 900, 900, 900);

-- PT0603: insured with National Health Assurance (10 % co-payment of gross) and also holding a Star Medicover policy;
-- physiotherapy is covered, special nursing is not.
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_type) VALUES ('PT0603', 'MH01', 'MRS', 'FATHIMA RASHID', '1985-07-30', 'R');
INSERT INTO patientinsurance VALUES (601, 'PT0603', 'IN01', 'PO01', 'NHA-2024-9911', 'CU04', NULL), (602, 'PT0603', 'IN02', NULL, 'SM-55102', 'CU06', NULL);
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code, cu_code, ins_slno,
    ip_coperbasedon, ip_copaymentoer)
VALUES ('IP0603', 'PT0603', 'MH01', '2024-04-08 10:00', '2024-04-09 10:00', 'DO02', 'GW-01', 'GEN', 'INS', 'PLN', 'CU04', 601, 'G', 10);
INSERT INTO ipcharge (ip_no, chc_type, chd_date, pc_code, chc_desc, chn_qty, chn_rate, chn_gross, chn_copay, chn_ptpay, chn_noninsured, chc_scheme)
VALUES ('IP0603', 'SVR', '2024-04-08 11:00', 'PHYS', 'PHYSIOTHERAPY SESSION', 2, 500, 1000, 100, 100, 0, 'Y'),
       ('IP0603', 'SVR', '2024-04-08 20:00', 'SPNU', 'SPECIAL NURSING', 1, 800, 800, 0, 800, 800, 'N');

-- The general-ward stays of the three (1000 rent and 200 nursing a day).
INSERT INTO roommove (ip_no, rmc_mhcode, bd_code, rmc_occupby, rmd_occupdate, rmd_relesedate, rmc_relesetype)
SELECT ip_no, mh_code, bd_code, 'P', ipd_date, ipd_disc, 'D' FROM ipadmission WHERE ip_no IN ('IP0601', 'IP0602', 'IP0603') ORDER BY ip_no;
INSERT INTO roomrentdetl (rm_slno, pc_code, rdn_order, rdn_amount, rdc_scheme)
SELECT m.rm_slno, c.pc_code, c.rdn_order, c.rdn_amount, CASE m.ip_no WHEN 'IP0603' THEN 'Y' ELSE 'N' END
FROM roommove m, (VALUES ('RENT', 1, 1000), ('NURS', 2, 200)) c (pc_code, rdn_order, rdn_amount) WHERE m.ip_no IN ('IP0601', 'IP0602', 'IP0603');

-- MH06: a second hospital, with tax (GST, on the net amount) enabled, its user and PT0604, whose admission requires tax:
-- two days in a private room taxed at 12 %, half of it the first share.
INSERT INTO hospital VALUES ('MH06', 'Riverside Hospital', 2.00, 'Y', 'Y', 'N');
INSERT INTO usermaster VALUES ('RIVER', 'Riverside Billing', 'MH06', 'OU01');
INSERT INTO ipparam (mh_code, ipc_multicreditdisbill, ipc_billsep, ipc_alladvance, ipc_taxwithslab, ipc_splitdisbill, ipc_cashtype, ipc_credittype,
    ipc_complitype, ipc_pastry, ipc_bill, ipc_pharmacy, ipc_vscode, ipc_canteencode, ipc_phcode, ipc_oper, ipc_ther, ipc_anest, ipc_anest2, ipc_1stasst)
SELECT 'MH06', ipc_multicreditdisbill, ipc_billsep, ipc_alladvance, ipc_taxwithslab, ipc_splitdisbill, ipc_cashtype, ipc_credittype,
    ipc_complitype, ipc_pastry, ipc_bill, ipc_pharmacy, ipc_vscode, ipc_canteencode, ipc_phcode, ipc_oper, ipc_ther, ipc_anest, ipc_anest2, ipc_1stasst
FROM ipparam WHERE mh_code = 'MH01';
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_type) VALUES ('PT0604', 'MH06', 'MR', 'SUNIL KUMAR', '1972-03-18', 'C');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code, ipc_taxreq)
VALUES ('IP0604', 'PT0604', 'MH06', '2024-04-10 10:00', '2024-04-12 10:00', 'DO02', 'PV-01', 'PVT', 'GEN', 'PLN', 'Y');
INSERT INTO roommove (ip_no, rmc_mhcode, bd_code, rmc_occupby, rmd_occupdate, rmd_relesedate, rmc_relesetype, rmc_taxcode, rmn_taxper, rmn_taxsplitper, rmc_taxneeded)
VALUES ('IP0604', 'MH06', 'PV-01', 'P', '2024-04-10 10:00', '2024-04-12 10:00', 'D', 'GST12', 12, 50, 'Y');
INSERT INTO roomrentdetl (rm_slno, pc_code, rdn_order, rdn_amount)
SELECT rm_slno, c.pc_code, c.rdn_order, c.rdn_amount FROM roommove, (VALUES ('RENT', 1, 3000), ('NURS', 2, 400)) c (pc_code, rdn_order, rdn_amount)
WHERE ip_no = 'IP0604';
