-- Cancel job: a cancelled discharge bill (dmc_cancel 'C') keeps why, on whose authority, by whom and when it was cancelled.
ALTER TABLE dischargebill
    ADD COLUMN dmc_cancelreason varchar(500), ADD COLUMN dmc_canceldacode varchar(20), ADD COLUMN dmc_cancelus varchar(20),
    ADD COLUMN dmd_canceldate timestamp;

-- The application log: what a user did to a record of a screen (here the cancel of a discharge bill: its serial, number,
-- patient, admission, customer, bill type, net amount, reason and discount authority).
CREATE TABLE applog (
    al_slno serial PRIMARY KEY,
    mh_code varchar(10) NOT NULL,
    alc_module varchar(10) NOT NULL,
    alc_screen varchar(50) NOT NULL,
    alc_action varchar(20) NOT NULL,
    alc_pkslno varchar(20) NOT NULL,
    alc_refno varchar(20),
    pt_no varchar(20),
    ip_no varchar(20),
    cu_code varchar(10),
    alc_cacr varchar(5),
    aln_amount numeric(12,2) NOT NULL DEFAULT 0,
    alc_reason varchar(500),
    da_code varchar(20),
    us_code varchar(20) REFERENCES usermaster,
    ald_date timestamp NOT NULL DEFAULT now()
);
