-- Tables of the insurance pre-approval page (PostgreSQL). Loading this file drops and makes them anew.
DROP TABLE IF EXISTS pre_request_query, pre_request_doc, insurance_file, pre_request, ip_credit_limit,
    ip_admission, patient_insurance, patient, user_menu, users, hospital CASCADE;

CREATE TABLE hospital (
    ho_code           varchar(10) PRIMARY KEY,
    hoc_name          varchar(100) NOT NULL,
    hoc_decimal       int NOT NULL DEFAULT 2,
    hoc_web_imagepath varchar(200),
    hoc_prelimit      char(1) NOT NULL DEFAULT 'N',
    hoc_ftp_path      varchar(200),
    hoc_ftp_user      varchar(50),
    hoc_ftp_password  varchar(50)
);

CREATE TABLE users (
    usc_code varchar(20) PRIMARY KEY,
    usc_name varchar(100) NOT NULL
);

CREATE TABLE user_menu (
    ho_code        varchar(10) NOT NULL REFERENCES hospital,
    usc_code       varchar(20) NOT NULL REFERENCES users,
    module         varchar(5) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL,
    PRIMARY KEY (ho_code, usc_code, module, cmenu_uniqueid)
);

CREATE TABLE patient (
    pt_no    varchar(20) PRIMARY KEY,
    sal_desc varchar(10) NOT NULL,
    pt_name  varchar(100) NOT NULL
);

-- An IP admission; bd_code and cu_code (the bed's class) are the patient's current bed, null when none.
CREATE TABLE ip_admission (
    ip_no   varchar(20) PRIMARY KEY,
    pt_no   varchar(20) NOT NULL REFERENCES patient,
    bd_code varchar(20),
    cu_code varchar(10)
);

CREATE TABLE ip_credit_limit (
    ip_no        varchar(20) NOT NULL REFERENCES ip_admission,
    cu_code      varchar(10) NOT NULL,
    credit_limit numeric(14,3) NOT NULL,
    ins_code     varchar(20),
    ho_code      varchar(10),
    ins_slno     int,
    edit_user    varchar(20),
    edit_date    timestamp NOT NULL DEFAULT now(),
    PRIMARY KEY (ip_no, cu_code)
);

CREATE TABLE patient_insurance (
    ins_slno        serial PRIMARY KEY,
    pt_no           varchar(20) NOT NULL REFERENCES patient,
    pat_type        varchar(2) NOT NULL,             -- OP or IP
    ip_no           varchar(20) REFERENCES ip_admission,
    ins_code        varchar(20) NOT NULL,
    ins_desc        varchar(100),
    tpa_name        varchar(100),
    policy_name     varchar(100),
    policy_type     char(1),                         -- I individual, G group
    policy_no       varchar(50),
    approved_amount numeric(14,3) NOT NULL DEFAULT 0,
    edit_user       varchar(20),
    edit_date       timestamp
);

CREATE TABLE pre_request (
    prereq_slno    serial PRIMARY KEY,
    ins_slno       int NOT NULL REFERENCES patient_insurance,
    do_code        varchar(20),
    doctor_name    varchar(100),
    req_date       date NOT NULL DEFAULT current_date,
    req_amount     numeric(14,3),
    no_of_days     int,
    bed_no         varchar(20),
    reason         varchar(1000),
    sremark        varchar(1000),
    ext_status     char(1) NOT NULL DEFAULT 'N',     -- Y: an extension, whose date, amount and days stand below
    ext_date       date,
    ext_amount     numeric(14,3),
    ext_stay_days  int,
    status         char(1) NOT NULL DEFAULT 'P',     -- P pending, A approved, R rejected, Q ext. query asked, D replied, W submitted
    approve_code   varchar(30),
    appr_date      date,
    appr_remarks   varchar(1000),
    appr_amount    numeric(14,3),
    appr_user      varchar(20),
    qask           varchar(1000),
    rply           varchar(1000),
    query_ask_to   char(1),
    edit_user      varchar(20),
    edit_date      timestamp
);

-- The request's documents; idc_status S for those sent with the request, else the status they were saved with.
CREATE TABLE pre_request_doc (
    iqc_slno     serial PRIMARY KEY,
    prereq_slno  int NOT NULL REFERENCES pre_request,
    idn_sequence int NOT NULL,
    filepath     varchar(200) NOT NULL,
    idc_status   char(1) NOT NULL
);

-- The queries log: ASK, REP and EXTSUBMIT entries; query_type E external, I internal; ask_to I, D or N.
CREATE TABLE pre_request_query (
    qry_slno    serial PRIMARY KEY,
    prereq_slno int NOT NULL REFERENCES pre_request,
    iqc_module  char(1) NOT NULL DEFAULT 'P',
    type        varchar(10) NOT NULL,
    query_type  char(1) NOT NULL DEFAULT 'E',
    query       varchar(1000),
    ask_to      char(1) NOT NULL DEFAULT 'I',
    filepath    varchar(1000),
    usc_code    varchar(20),
    qdatetime   timestamp NOT NULL DEFAULT clock_timestamp()
);

-- The separate insurance file of an IP request's approvals.
CREATE TABLE insurance_file (
    ho_code         varchar(10) NOT NULL,
    prereq_slno     int NOT NULL REFERENCES pre_request,
    ins_slno        int NOT NULL REFERENCES patient_insurance,
    ip_no           varchar(20),
    approved_amount numeric(14,3),
    approve_code    varchar(30),
    appr_date       date,
    edit_user       varchar(20),
    edit_date       timestamp NOT NULL DEFAULT now()
);
