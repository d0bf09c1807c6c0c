-- AP403 tables (PostgreSQL). Text columns default to '' since the program compares them with ''.

CREATE TABLE MENUTYPE (
    TypeNo     integer PRIMARY KEY,
    TypeName   varchar DEFAULT '',
    Price1Cap  varchar DEFAULT '',
    Price2Cap  varchar DEFAULT '',
    Price3Cap  varchar DEFAULT '',
    Discount   integer DEFAULT 0,
    Remark     varchar DEFAULT ''
);

CREATE TABLE MENUITEM (
    RNo        serial PRIMARY KEY,
    TypeNo     integer,
    ItemNo     integer,
    ItemName   varchar DEFAULT '',
    ItemType   varchar DEFAULT '',
    ItemCode   varchar DEFAULT '',
    KPType     varchar DEFAULT '',
    OpenCode   varchar DEFAULT '',
    CtrlFlag   varchar DEFAULT '',
    Remark     varchar DEFAULT '',
    ImgFile    varchar DEFAULT '',
    Price1     numeric DEFAULT 0,
    Price2     numeric DEFAULT 0,
    Price3     numeric DEFAULT 0
);

CREATE TABLE MENUNOTE (
    RNo        serial PRIMARY KEY,
    TypeNo     integer,
    ListNo     integer,
    ItemNote   varchar DEFAULT '',
    Remark     varchar DEFAULT '',
    FileDate   timestamp,
    UpdDate    timestamp
);

-- Production batches: header and lines.
CREATE TABLE PRODH (
    OPDate     date,
    ProdID     varchar DEFAULT '',
    ProdTime   varchar DEFAULT '',
    UserID     varchar DEFAULT '',
    POSID      varchar DEFAULT '',
    StoreID    varchar DEFAULT '',
    Remark     varchar DEFAULT ''
);

CREATE TABLE PRODI (
    OPDate     date,
    ProdID     varchar DEFAULT '',
    ProdTime   varchar DEFAULT '',
    POSID      varchar DEFAULT '',
    StoreID    varchar DEFAULT '',
    ListNo     integer,
    TypeNo     integer,
    ItemName   varchar DEFAULT '',
    ItemType   varchar DEFAULT '',
    PriceCap   varchar DEFAULT '',
    PriceType  varchar DEFAULT '',
    Price      numeric DEFAULT 0,
    Qty        numeric DEFAULT 0,
    Amt        numeric DEFAULT 0,
    Remark     varchar DEFAULT ''
);

-- Order lines (kitchen labels read them and stamp KSMark).
CREATE TABLE ORDERI (
    RNo         serial PRIMARY KEY,
    OrderPID    varchar DEFAULT '',
    TblName     varchar DEFAULT '',
    TblSeq      integer DEFAULT 0,
    OrderTime   varchar DEFAULT '',
    OrderUserID varchar DEFAULT '',
    ListNo      integer,
    TypeNo      integer,
    ItemName    varchar DEFAULT '',
    ItemType    varchar DEFAULT '',
    ServType    varchar DEFAULT '',
    PriceCap    varchar DEFAULT '',
    Price       numeric DEFAULT 0,
    Qty         integer DEFAULT 0,
    Amt         numeric DEFAULT 0,
    DelMark     varchar DEFAULT '',
    Remark      varchar DEFAULT '',
    KSMark      varchar DEFAULT ''
);

-- Code tables (StoreID, KPTYPE, group rights ...).
CREATE TABLE xxCODE (
    CodeType   varchar,
    Code       varchar,
    Dscp       varchar DEFAULT '',
    PRIMARY KEY (CodeType, Code)
);

-- Named parameters (FitsConnection.GetParamValue / Param).
CREATE TABLE xxPARAM (
    ParamName  varchar PRIMARY KEY,
    ParamValue varchar DEFAULT ''
);

-- Running numbers per (NoType, Custom) (FitsConnection.GetNextXXNo).
CREATE TABLE xxNO (
    NoType     varchar,
    Custom     varchar,
    LastNo     integer NOT NULL,
    PRIMARY KEY (NoType, Custom)
);

-- Program log (bmBase.WriteAPLog).
CREATE TABLE APLOG (
    RNo        serial PRIMARY KEY,
    APID       varchar DEFAULT '',
    APName     varchar DEFAULT '',
    LogMsg     text DEFAULT '',
    UserID     varchar DEFAULT '',
    POSID      varchar DEFAULT '',
    StoreID    varchar DEFAULT '',
    LogTime    timestamp DEFAULT now()
);
