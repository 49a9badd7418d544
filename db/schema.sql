-- The tables that the Medicine Return search reads, in PostgreSQL.

-- The page's where clause is Oracle SQL: TRUNC of a date gives its day.
CREATE FUNCTION trunc(timestamp) RETURNS date AS $$ SELECT $1::date $$ LANGUAGE sql IMMUTABLE STRICT;

-- The hospital's settings: one row.
CREATE TABLE HOSPITAL (
    HOSPITAL_DECIMAL NUMERIC(1) NOT NULL
);
INSERT INTO HOSPITAL (HOSPITAL_DECIMAL) VALUES (2);

-- Medicine returns, one row a return.
CREATE TABLE MRETMAST (
    MRC_SLNO    VARCHAR(20)   PRIMARY KEY,
    MR_NO       VARCHAR(6)    NOT NULL,
    MRD_DATE    TIMESTAMP     NOT NULL,
    OU_CODE     VARCHAR(10)   NOT NULL,
    MRC_CACR    CHAR(1)       NOT NULL CHECK (MRC_CACR IN ('C', 'R')),
    PT_NO       VARCHAR(10)   NOT NULL,
    HOC_PTNAME  VARCHAR(100)  NOT NULL,
    SA_CODE     VARCHAR(10),
    SAC_ALIAS   VARCHAR(50),
    MRC_RECVBY  VARCHAR(50),
    MRN_NETAMT  NUMERIC(12,3) NOT NULL,
    USC_NAME    VARCHAR(50)   NOT NULL,
    MRC_CANCEL  CHAR(1)       NOT NULL DEFAULT 'N' CHECK (MRC_CANCEL IN ('N', 'Y'))
);
