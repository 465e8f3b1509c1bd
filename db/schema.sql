-- The tables that the patient message page reads and writes.
CREATE TABLE IF NOT EXISTS patient (
    pt_no       varchar(10) PRIMARY KEY,
    ptc_ptname  varchar(100) NOT NULL,
    sex         varchar(10),
    ptc_mobile  varchar(20),
    ptaddress   varchar(250),
    ptc_ptmerge char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE IF NOT EXISTS patient_message (
    pt_no    varchar(10) PRIMARY KEY REFERENCES patient (pt_no),
    bld_date date NOT NULL,
    ptc_desc varchar(480) NOT NULL,
    ptc_stop char(1) NOT NULL,
    mh_code  varchar(20) NOT NULL,
    uscode   varchar(20) NOT NULL
);

CREATE TABLE IF NOT EXISTS app_log (
    id        serial PRIMARY KEY,
    apc_after text,
    uscode    varchar(20) NOT NULL,
    pt_no     varchar(10) NOT NULL,
    log_time  timestamp NOT NULL
);
