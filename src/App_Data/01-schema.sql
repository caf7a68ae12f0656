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
    ouc_ipdefault char(1) NOT NULL DEFAULT 'N'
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
    ipc_complitype char(1)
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
    scc_name varchar(100) NOT NULL
);
