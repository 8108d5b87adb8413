-- Schema of the purchase order list: its orders and the masters and rights it reads.
CREATE TABLE hospital (
    mh_code          varchar(10) PRIMARY KEY,
    mh_name          varchar(100) NOT NULL,
    mh_cancelremark  char(1) NOT NULL DEFAULT 'N',   -- Y: cancel reasons come from the reason master
    mh_decimals      integer NOT NULL DEFAULT 2       -- decimal places of amounts
);

CREATE TABLE store_counter (
    sc_code          varchar(10) PRIMARY KEY,
    mh_code          varchar(10) NOT NULL REFERENCES hospital,
    sc_name          varchar(100) NOT NULL,
    sc_apprrequired  char(1) NOT NULL DEFAULT 'N'     -- Y: the counter's orders need approval
);

CREATE TABLE users (
    usc_code  varchar(20) PRIMARY KEY,
    usc_name  varchar(100) NOT NULL,
    mh_code   varchar(10) NOT NULL REFERENCES hospital,
    sc_code   varchar(10) NOT NULL REFERENCES store_counter   -- counter at sign-in
);

CREATE TABLE menu_right (
    mh_code         varchar(10) NOT NULL REFERENCES hospital,
    usc_code        varchar(20) NOT NULL REFERENCES users,
    cmenu_module    varchar(10) NOT NULL,
    cmenu_type      char(1) NOT NULL,
    cmenu_uniqueid  varchar(50) NOT NULL,
    PRIMARY KEY (mh_code, usc_code, cmenu_module, cmenu_uniqueid)
);

CREATE TABLE screen_right (
    mh_code    varchar(10) NOT NULL REFERENCES hospital,
    usc_code   varchar(20) NOT NULL REFERENCES users,
    sr_module  varchar(10) NOT NULL,
    sr_uniqueid varchar(50) NOT NULL,
    sr_add     char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (mh_code, usc_code, sr_module, sr_uniqueid)
);

CREATE TABLE supplier (
    suc_code   varchar(10) PRIMARY KEY,
    suc_name   varchar(100) NOT NULL,
    suc_email  varchar(100)
);

CREATE TABLE po_type (
    pt_code  varchar(5) PRIMARY KEY,
    pt_desc  varchar(50) NOT NULL
);

CREATE TABLE cancel_reason (
    rs_code   varchar(10) PRIMARY KEY,
    rsc_type  char(1) NOT NULL,
    rsc_desc  varchar(50) NOT NULL
);

CREATE TABLE purchase_order (
    poc_slno            serial PRIMARY KEY,
    po_no               varchar(20) NOT NULL UNIQUE,
    sc_code             varchar(10) NOT NULL REFERENCES store_counter,
    pod_date            date NOT NULL,
    suc_code            varchar(10) NOT NULL REFERENCES supplier,
    pt_code             varchar(5) NOT NULL REFERENCES po_type,
    poc_delivery        varchar(100),
    poc_repname         varchar(100),
    pon_amount          numeric(14,4) NOT NULL DEFAULT 0,
    pod_validupto       date,
    usc_code            varchar(20) NOT NULL REFERENCES users,
    poc_cancel          char(1) NOT NULL DEFAULT 'N',
    poc_close           char(1) NOT NULL DEFAULT 'N',
    poc_clostype        char(1),                         -- M by hand, A by expiry
    poc_rejected        char(1) NOT NULL DEFAULT 'N',
    poc_sendmail        char(1) NOT NULL DEFAULT 'N',
    poc_informsupplier  char(1) NOT NULL DEFAULT 'N',
    poc_priortype       varchar(2),                      -- MJ, SP, SM, HI, NL
    in_no               varchar(20),                     -- indent the order was raised from
    poc_maildata        text,
    poc_cancelreason    varchar(100),
    poc_cancelusr       varchar(20),
    poc_canceldate      timestamp
);

CREATE TABLE po_line (
    poc_slno  integer NOT NULL REFERENCES purchase_order,
    itm_code  varchar(20) NOT NULL,
    pol_qty   numeric(12,2) NOT NULL,
    PRIMARY KEY (poc_slno, itm_code)
);

-- One row a level decided: A approved, R rejected; the deciding approver's row has pa_final Y.
CREATE TABLE po_approval (
    poc_slno  integer NOT NULL REFERENCES purchase_order,
    pa_level  integer NOT NULL,
    usc_code  varchar(20) NOT NULL REFERENCES users,
    pa_status char(1) NOT NULL DEFAULT 'A',
    pa_final  char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (poc_slno, pa_level)
);

CREATE TABLE po_cancel (
    poc_slno     integer NOT NULL REFERENCES purchase_order,
    po_no        varchar(20),
    suc_name     varchar(100),
    po_type      varchar(50),
    pon_amount   varchar(30),
    pod_validupto varchar(20),
    pod_date     varchar(20),
    usc_code     varchar(20) NOT NULL,
    pcn_reason   varchar(100),
    pcn_time     timestamp NOT NULL DEFAULT now()
);
