-- The Patient Search page's database on PostgreSQL, which stands in for the hospital's Oracle server.
-- Tables are named as the page's SQL names them; the patient table is the one it calls A.

-- What Oracle has built in that the page's SQL uses: trunc(date) and dd/mm/yyyy date literals.
-- (sysdate is supplied by the queries themselves, as a column of a one-row relation.)
CREATE FUNCTION trunc(timestamp) RETURNS date AS 'SELECT $1::date' LANGUAGE sql IMMUTABLE;
DO $$ BEGIN EXECUTE format('ALTER DATABASE %I SET DateStyle = ''ISO, DMY''', current_database()); END $$;

CREATE TABLE salutation (
    sa_code   varchar(10) PRIMARY KEY,
    sac_alias varchar(20) NOT NULL
);

CREATE TABLE patient (
    pt_no            varchar(10) PRIMARY KEY,
    sa_code          varchar(10) REFERENCES salutation,
    ptc_ptname       varchar(100) NOT NULL,
    ptc_sex          char(1),
    ptn_yearage      integer,
    ptd_dob          date,
    ptc_mobile       varchar(25),
    ptc_email        varchar(70),
    ptc_nationality  varchar(50),
    ptc_civilcardno  varchar(50),
    ptc_photo        varchar(200),
    ptc_pttype       varchar(2),  -- VI: VIP, VV: VVIP
    ptc_mlc          char(1)      -- Y: medico-legal case
);

CREATE TABLE visitdetl (
    vsd_slno  integer PRIMARY KEY,
    pt_no     varchar(10) NOT NULL REFERENCES patient,
    do_code   varchar(10) NOT NULL,
    vsd_date  timestamp NOT NULL,
    cv_slno   integer
);

CREATE TABLE ipadmiss (
    ip_no     varchar(15) PRIMARY KEY,
    pt_no     varchar(10) NOT NULL REFERENCES patient,
    do_code   varchar(10) NOT NULL,
    ipd_date  timestamp NOT NULL,
    cv_slno   integer,
    tr_slno   integer
);

-- The medical records department's block list.
CREATE TABLE mrdblockpatient (
    pt_no       varchar(10) PRIMARY KEY,
    bpc_reason  varchar(200) NOT NULL
);

CREATE TABLE hospitalsettings (
    webimagepath varchar(200) NOT NULL
);

CREATE TABLE doctorsettings (
    do_code                 varchar(10) PRIMARY KEY,
    doctrwisepatientsearch  boolean NOT NULL DEFAULT false
);

CREATE TABLE usermenurights (
    ho_code         varchar(10) NOT NULL,
    user_code       varchar(20) NOT NULL,
    module_code     varchar(10) NOT NULL,
    cmenu_uniqueid  varchar(50) NOT NULL,
    PRIMARY KEY (ho_code, user_code, module_code, cmenu_uniqueid)
);

INSERT INTO hospitalsettings (webimagepath) VALUES ('../HospitalImages');
