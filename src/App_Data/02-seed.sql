-- Seed data: one hospital with its settings, its users and lists.
INSERT INTO hospital VALUES ('MH01', 'City General Hospital', 2.00, 'N', 'N', 'N');
INSERT INTO hospitalsettings VALUES ('../img', 'INR');
INSERT INTO outlet VALUES ('OU01', 'MH01', 'Y');
INSERT INTO usermaster VALUES ('ADMIN', 'Administrator', 'MH01', 'OU01'), ('CLERK', 'Billing Clerk', 'MH01', 'OU01');
INSERT INTO usermenu VALUES
    ('ADMIN', 'MH01', 'IP', 'ALLOW_DISCHARGEBILL_EDIT'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_DISCHARGEBILL_DELETE'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_CHANGE_INSURANCE'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_CHANGE_SCHEME'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_CHANGE_ROOMCATEGORY'),
    ('ADMIN', 'MH01', 'IP', 'ALLOW_COVERED_ALLPROC');
INSERT INTO userrights VALUES ('ADMIN', 'MH01', 'IP', 'DISCHARGEBILL', 'Y', 'Y', 'Y'), ('CLERK', 'MH01', 'IP', 'DISCHARGEBILL', 'Y', 'N', 'N');
INSERT INTO ipparam VALUES ('MH01', 'N', 'N', 'N', 'N', 'N', 'Y', 'Y', 'Y');
INSERT INTO customer VALUES ('CU01', 'Staff Welfare Fund', 'MH01'), ('CU02', 'Acme Industries', 'MH01'), ('CU03', 'Metro Transport Corp', 'MH01');
INSERT INTO opparam VALUES ('MH01', 'Y', 'CU01');
INSERT INTO discountauthority VALUES ('DA01', 'Medical Superintendent'), ('DA02', 'Billing Manager');
INSERT INTO userauthority VALUES ('ADMIN', 'DA01'), ('ADMIN', 'DA02'), ('CLERK', 'DA02');
INSERT INTO insurance VALUES ('IN01', 'National Health Assurance'), ('IN02', 'Star Medicover');
INSERT INTO scheme VALUES ('SC01', 'Senior Citizen Scheme'), ('SC02', 'Employee Health Scheme');
