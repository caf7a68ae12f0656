-- Seed data: one hospital with its settings, its users and lists.
INSERT INTO hospital VALUES ('MH01', 'City General Hospital', 2.00, 'N', 'N', 'N');
INSERT INTO hospitalsettings VALUES ('../img', 'INR');
INSERT INTO outlet VALUES ('OU01', 'MH01', 'Main Pharmacy', 'Y'), ('OU02', 'MH01', 'Central Lab', 'N');
INSERT INTO proccategory VALUES
    ('RENT', 'ROOM RENT'), ('NURS', 'NURSING CHARGES'), ('VIST', 'DOCTOR VISIT'), ('PHAR', 'PHARMACY'), ('CANT', 'CANTEEN'),
    ('LABT', 'LABORATORY'), ('RADI', 'RADIOLOGY'), ('PHYS', 'PHYSIOTHERAPY'), ('SPNU', 'SPECIAL NURSING'), ('OPER', 'OPERATION CHARGES'),
    ('THEA', 'THEATRE CHARGES'), ('SURG', 'SURGEON FEES'), ('CONS', 'SURGICAL CONSUMABLES'), ('ANES', 'ANAESTHESIA'), ('ASST', 'ASSISTANT SURGEON');
INSERT INTO usermaster VALUES ('ADMIN', 'Administrator', 'MH01', 'OU01'), ('CLERK', 'Billing Clerk', 'MH01', 'OU01');
INSERT INTO usermenu VALUES
    ('ADMIN', 'MH01', 'IP', 'ALLOW_DISCHARGEBILL_EDIT'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_DISCHARGEBILL_DELETE'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_CHANGE_INSURANCE'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_CHANGE_SCHEME'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_CHANGE_ROOMCATEGORY'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_COVERED_ALLPROC');
INSERT INTO userrights VALUES ('ADMIN', 'MH01', 'IP', 'DISCHARGEBILL', 'Y', 'Y', 'Y'), ('CLERK', 'MH01', 'IP', 'DISCHARGEBILL', 'Y', 'N', 'N');
INSERT INTO ipparam (mh_code, ipc_multicreditdisbill, ipc_billsep, ipc_alladvance, ipc_taxwithslab, ipc_splitdisbill, ipc_cashtype, ipc_credittype,
    ipc_complitype, ipc_pastry, ipc_bill, ipc_pharmacy, ipc_vscode, ipc_canteencode, ipc_phcode, ipc_oper, ipc_ther, ipc_anest, ipc_anest2, ipc_1stasst,
    ipn_crdecround, ipn_netdecround, ipc_halfdayroomrent, ipn_minhrforhalfdayrent, ipn_minhrforfulldayrent, ipn_gracehour, ipn_roomrentbasehr, ipc_creditpost)
VALUES ('MH01', 'N', 'N', 'N', 'N', 'N', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'VIST', 'CANT', 'PHAR', 'OPER', 'THEA', 'ANES', 'ANES', 'ASST',
    2, 2, 'N', 0, 2, 2, 0, 'N');
INSERT INTO customer VALUES ('CU01', 'Staff Welfare Fund', 'MH01'), ('CU02', 'Acme Industries', 'MH01'), ('CU03', 'Metro Transport Corp', 'MH01'),
    ('CU04', 'National Health Assurance TPA', 'MH01');
INSERT INTO opparam VALUES ('MH01', 'Y', 'CU01');
INSERT INTO discountauthority VALUES ('DA01', 'Medical Superintendent'), ('DA02', 'Billing Manager');
INSERT INTO userauthority VALUES ('ADMIN', 'DA01'), ('ADMIN', 'DA02'), ('CLERK', 'DA02');
INSERT INTO insurance VALUES ('IN01', 'National Health Assurance'), ('IN02', 'Star Medicover');
INSERT INTO scheme VALUES ('SC01', 'Senior Citizen Scheme', 'N'), ('SC02', 'Employee Health Scheme', 'N');

-- Masters of the admissions.
INSERT INTO salutation VALUES ('MR', 'Mr.'), ('MRS', 'Mrs.');
INSERT INTO patienttype VALUES ('GEN', 'General'), ('INS', 'Insured');
INSERT INTO doctor VALUES ('DO01', 'Arun Kumar'), ('DO02', 'Meera Iyer');
INSERT INTO admittype VALUES ('PLN', 'Planned', 'IP');
INSERT INTO roomcategory VALUES ('GEN', 'GENERAL'), ('SEMI', 'SEMI PRIVATE'), ('PVT', 'PRIVATE');
INSERT INTO roomtype VALUES ('GW', 'General Ward', 'N'), ('SP', 'Semi Private Room', 'N'), ('PV', 'Private Room', 'N');
INSERT INTO bed VALUES ('GW-01', 'GW-01', 'GW', 'GEN', 'N'), ('SP-01', 'SP-01', 'SP', 'SEMI', 'N'), ('PV-01', 'PV-01', 'PV', 'PVT', 'N');
INSERT INTO inspolicy VALUES ('PO01', 'Gold Health Plan');
INSERT INTO insurancedetl VALUES ('IN01', 'PO01', 100000);

-- PT0001: a cash patient, four days in the general ward, with a physiotherapy service, doctor visits, a lab bill,
-- a pharmacy bill and an advance.
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_mobile, ptc_type)
VALUES ('PT0001', 'MH01', 'MR', 'JOHN MATHEW', '1980-06-15', '12 Lake Road', 'Kadavanthra', 'Kochi', 'Kerala', '9847000001', 'C');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code)
VALUES ('IP0001', 'PT0001', 'MH01', '2024-03-01 10:00', '2024-03-05 09:00', 'DO01', 'GW-01', 'GEN', 'GEN', 'PLN');
INSERT INTO roommove (ip_no, rmc_mhcode, bd_code, rmc_occupby, rmd_occupdate, rmd_relesedate, rmc_relesetype)
VALUES ('IP0001', 'MH01', 'GW-01', 'P', '2024-03-01 10:00', '2024-03-05 09:00', 'D');
INSERT INTO roomrentdetl (rm_slno, pc_code, rdn_order, rdn_amount, rdc_scheme) VALUES (1, 'RENT', 1, 1000, 'N'), (1, 'NURS', 2, 200, 'N');
INSERT INTO ipcharge (ip_no, chc_type, chd_date, pc_code, do_code, chc_desc, chn_qty, chn_rate, chn_gross, chn_ptpay, chn_noninsured)
VALUES ('IP0001', 'SVR', '2024-03-02 11:00', 'PHYS', NULL, 'PHYSIOTHERAPY SESSION', 2, 500, 1000, 1000, 1000),
       ('IP0001', 'IPV', '2024-03-02 09:00', 'VIST', 'DO01', 'CONSULTANT VISIT', 3, 300, 900, 900, 900);
INSERT INTO billmaster (bm_no, bmc_type, ip_no, pt_no, mh_code, ou_code, cn_code, bmd_date, do_code, us_code, bmn_groamt, bmn_netamt, rpn_ptpayable, bmn_noninsured)
VALUES ('LB-0001', 'LAB', 'IP0001', 'PT0001', 'MH01', 'OU02', 'CN01', '2024-03-02 10:00', 'DO01', 'ADMIN', 1000, 1000, 1000, 1000),
       ('PH-0001', 'PHY', 'IP0001', 'PT0001', 'MH01', 'OU01', 'CN01', '2024-03-03 10:00', 'DO01', 'ADMIN', 1500, 1400, 1400, 1400);
UPDATE billmaster SET bmn_disamt = 100 WHERE bm_no = 'PH-0001';
INSERT INTO billdetl (bmc_slno, pc_code, pdc_desc, pdn_qty, pdn_rate, pdn_netamt) VALUES (1, 'LABT', 'CBC', 1, 400, 400), (1, 'RADI', 'X-RAY CHEST', 1, 600, 600);
INSERT INTO advance (ar_no, ard_date, pt_no, ip_no, mh_code, arn_amount, arc_description)
VALUES ('AR-0001', '2024-03-01 10:30', 'PT0001', 'IP0001', 'MH01', 5000, 'Advance at admission');

-- PT0002: an insured patient (National Health Assurance, Employee Health Scheme, 10 % co-payment of gross) who moved from a
-- semi-private room to a private room, with services, visits, a lab bill, a pharmacy bill, a surgery and an advance.
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_mobile, ptc_type)
VALUES ('PT0002', 'MH01', 'MRS', 'PRIYA NAIR', '1975-02-20', '7 Temple Street', '', 'Thrissur', '', '9847000002', 'R');
INSERT INTO patientinsurance VALUES (1, 'PT0002', 'IN01', 'PO01', 'NHA-2024-7788', 'CU04', 'SC02');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_disc, do_code, bd_code, rc_code, pt_code, at_code, cu_code, ins_slno, sc_code,
    ipc_insclaim, ip_coperbasedon, ip_copaymentoer)
VALUES ('IP0002', 'PT0002', 'MH01', '2024-03-10 08:00', '2024-03-15 11:00', 'DO02', 'PV-01', 'PVT', 'INS', 'PLN', 'CU04', 1, 'SC02',
    'CLM-5521', 'G', 10);
INSERT INTO roommove (ip_no, rmc_mhcode, bd_code, rmc_occupby, rmd_occupdate, rmd_relesedate, rmc_relesetype)
VALUES ('IP0002', 'MH01', 'SP-01', 'P', '2024-03-10 08:00', '2024-03-12 09:00', 'T'),
       ('IP0002', 'MH01', 'PV-01', 'P', '2024-03-12 09:00', '2024-03-15 11:00', 'D');
INSERT INTO roomrentdetl (rm_slno, pc_code, rdn_order, rdn_amount, rdn_discountper, rdc_scheme)
VALUES (2, 'RENT', 1, 2000, 0, 'Y'), (2, 'NURS', 2, 300, 0, 'Y'), (3, 'RENT', 1, 3000, 10, 'Y'), (3, 'NURS', 2, 400, 0, 'Y');
INSERT INTO ipcharge (ip_no, chc_type, chd_date, pc_code, do_code, chc_desc, chn_qty, chn_rate, chn_gross, chn_copay, chn_ptpay, chn_noninsured, chc_scheme)
VALUES ('IP0002', 'SVR', '2024-03-11 11:00', 'PHYS', NULL, 'PHYSIOTHERAPY SESSION', 4, 500, 2000, 200, 200, 0, 'Y'),
       ('IP0002', 'SVR', '2024-03-13 20:00', 'SPNU', NULL, 'SPECIAL NURSING', 1, 800, 800, 0, 800, 800, 'N'),
       ('IP0002', 'IPV', '2024-03-11 09:00', 'VIST', 'DO02', 'CONSULTANT VISIT', 5, 400, 2000, 200, 200, 0, 'Y');
INSERT INTO billmaster (bm_no, bmc_type, ip_no, pt_no, mh_code, ou_code, cn_code, bmd_date, do_code, us_code, bmn_groamt, bmn_netamt,
    rpn_totcopayment, rpn_ptpayable, bmn_credit)
VALUES ('LB-0002', 'LAB', 'IP0002', 'PT0002', 'MH01', 'OU02', 'CN01', '2024-03-11 10:00', 'DO02', 'ADMIN', 4400, 4400, 440, 440, 3960),
       ('PH-0002', 'PHY', 'IP0002', 'PT0002', 'MH01', 'OU01', 'CN01', '2024-03-13 10:00', 'DO02', 'ADMIN', 3000, 3000, 300, 300, 2700);
INSERT INTO billdetl (bmc_slno, pc_code, pdc_desc, pdn_qty, pdn_rate, pdn_netamt, pdn_copayper, pdn_copayment, pdc_scheme)
VALUES (3, 'LABT', 'CBC', 1, 400, 400, 10, 40, 'Y'), (3, 'RADI', 'MRI ABDOMEN', 1, 4000, 4000, 10, 400, 'Y');
INSERT INTO surgery (ip_no, mh_code, src_desc, srd_date, srn_operation, srn_opercopayamt, srn_operscheme, srn_theater, srn_thercopayamt, srn_therscheme)
VALUES ('IP0002', 'MH01', 'LAPAROSCOPIC APPENDECTOMY', '2024-03-12 14:00', 20000, 2000, 'Y', 5000, 500, 'Y');
INSERT INTO surgeryitem (sr_slno, sic_type, pc_code, sic_desc, sin_qty, sin_rate, sin_amount, sin_copayment, sic_scheme)
VALUES (1, 'O', 'SURG', 'SURGEON FEE', 1, 15000, 15000, 1500, 'Y'), (1, 'P', 'CONS', 'SURGICAL CONSUMABLES', 1, 3000, 3000, 300, 'Y');
INSERT INTO advance (ar_no, ard_date, pt_no, ip_no, mh_code, arn_amount, arc_description)
VALUES ('AR-0002', '2024-03-10 08:30', 'PT0002', 'IP0002', 'MH01', 3000, 'Advance at admission');

-- PT0003: admitted and not yet discharged.
INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptd_dob, ptc_type) VALUES ('PT0003', 'MH01', 'MR', 'RAHUL DEV', '1990-01-05', 'C');
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, do_code, bd_code, rc_code, pt_code, at_code)
VALUES ('IP0003', 'PT0003', 'MH01', '2024-03-20 10:00', 'DO01', 'GW-01', 'GEN', 'GEN', 'PLN');
