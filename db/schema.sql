-- The chart issue (record requisition) tables that the MRD pages read.
CREATE TABLE SALUTATION (
    SA_CODE varchar(10) PRIMARY KEY,
    SAC_ALIAS varchar(20) NOT NULL
);

CREATE TABLE PATIENT (
    PT_NO varchar(10) PRIMARY KEY,
    SA_CODE varchar(10) REFERENCES SALUTATION,
    PTC_PTNAME varchar(100) NOT NULL
);

CREATE TABLE RECORDREQUISITION (
    RR_SLNO serial PRIMARY KEY,
    RRC_MHCODE varchar(10) NOT NULL,
    PT_NO varchar(10) NOT NULL REFERENCES PATIENT,
    RRD_DATE timestamp NOT NULL,
    RRC_DESC varchar(200)
);
