-- Tables of the Cancel Pending Requisition page.
CREATE TABLE hospitals (
    mhc_code  varchar(10) PRIMARY KEY,
    mhc_desc  varchar(100) NOT NULL
);

CREATE TABLE outlets (
    ouc_code   varchar(10) PRIMARY KEY,
    ouc_desc   varchar(100) NOT NULL,
    ouc_mhcode varchar(10) NOT NULL REFERENCES hospitals
);

-- A store requisition; src_cancel is null while it is pending and 'Y' once cancelled.
CREATE TABLE requisitions (
    src_slno     serial PRIMARY KEY,
    sr_no        integer NOT NULL,
    srd_date     date NOT NULL,
    src_mhcode   varchar(10) NOT NULL REFERENCES hospitals,
    src_counter  varchar(10) NOT NULL,
    src_oucode   varchar(10) NOT NULL REFERENCES outlets,
    src_request  varchar(200),
    secdate      timestamp,
    srd_priority char(1) NOT NULL DEFAULT 'L',
    src_cancel   char(1),
    src_remarks  varchar(500)
);

CREATE TABLE app_log (
    apc_slno   serial PRIMARY KEY,
    apc_date   timestamp NOT NULL DEFAULT now(),
    apc_module varchar(10),
    apc_type   varchar(100),
    apc_before varchar(500),
    apc_action char(1),
    apc_after  varchar(500),
    apc_reason varchar(500),
    us_code    varchar(20),
    apc_mhcode varchar(10)
);
