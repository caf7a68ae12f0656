-- Room job: the hospital's tariff by room category, with the rates a scheme agreed where they differ.

-- Rates by room category: the rent of a room type (rt_code set, per rent category) and the rate of a service
-- (rt_code ''). sc_code '' is the hospital's rate; a scheme's own rate goes before it.
CREATE TABLE tariff (
    rc_code varchar(10) NOT NULL REFERENCES roomcategory,
    rt_code varchar(10) NOT NULL DEFAULT '',
    sc_code varchar(10) NOT NULL DEFAULT '',
    pc_code varchar(10) NOT NULL REFERENCES proccategory,
    tfn_rate numeric(12,2) NOT NULL DEFAULT 0,
    tfn_discountper numeric(6,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (rc_code, rt_code, sc_code, pc_code)
);

-- Room rent and nursing a day; the Employee Health Scheme (SC02) pays less for semi-private and private rooms (PT0002's rents).
INSERT INTO tariff (rc_code, rt_code, sc_code, pc_code, tfn_rate, tfn_discountper) VALUES
    ('GEN', 'GW', '', 'RENT', 1000, 0), ('GEN', 'GW', '', 'NURS', 200, 0),
    ('SEMI', 'SP', '', 'RENT', 2200, 0), ('SEMI', 'SP', '', 'NURS', 350, 0),
    ('PVT', 'PV', '', 'RENT', 3500, 0), ('PVT', 'PV', '', 'NURS', 450, 0),
    ('SEMI', 'SP', 'SC02', 'RENT', 2000, 0), ('SEMI', 'SP', 'SC02', 'NURS', 300, 0),
    ('PVT', 'PV', 'SC02', 'RENT', 3000, 10), ('PVT', 'PV', 'SC02', 'NURS', 400, 0);

-- Services by billing room category (PT0001's physiotherapy in general, PT0002's services in private under SC02).
INSERT INTO tariff (rc_code, sc_code, pc_code, tfn_rate) VALUES
    ('GEN', '', 'PHYS', 500), ('SEMI', '', 'PHYS', 600), ('PVT', '', 'PHYS', 700),
    ('GEN', '', 'SPNU', 800), ('SEMI', '', 'SPNU', 900), ('PVT', '', 'SPNU', 1000),
    ('SEMI', 'SC02', 'PHYS', 400), ('PVT', 'SC02', 'PHYS', 500),
    ('SEMI', 'SC02', 'SPNU', 700), ('PVT', 'SC02', 'SPNU', 800);
