-- BDPdv: point-of-sale parameters database, read by JalsaFen at start (PostgreSQL 15).
-- Load into an empty database:  psql -v ON_ERROR_STOP=1 -d bdpdv -f db/BDPdv.sql

-- SQL Server's LEN: length without trailing blanks.
CREATE FUNCTION len(text) RETURNS int
    LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$;

-- Parameters, row '0001': GetString(75) = licence vector (CxP licence at characters 55-60, Cnt
-- licence at 61-66), GetString(91) = CxP server, GetString(92) = Cnt server
-- (frmAnr_MenuPrincipal.6.vb:456-511). The PdvPrm_Pnnn columns are not read by this program.
CREATE TABLE PdvPrm (
    PdvPrm_Cve char(4) PRIMARY KEY,                                                                         -- 0
    PdvPrm_P001 varchar(250), PdvPrm_P002 varchar(250), PdvPrm_P003 varchar(250), PdvPrm_P004 varchar(250), -- 1-4
    PdvPrm_P005 varchar(250), PdvPrm_P006 varchar(250), PdvPrm_P007 varchar(250), PdvPrm_P008 varchar(250), -- 5-8
    PdvPrm_P009 varchar(250), PdvPrm_P010 varchar(250), PdvPrm_P011 varchar(250), PdvPrm_P012 varchar(250), -- 9-12
    PdvPrm_P013 varchar(250), PdvPrm_P014 varchar(250), PdvPrm_P015 varchar(250), PdvPrm_P016 varchar(250), -- 13-16
    PdvPrm_P017 varchar(250), PdvPrm_P018 varchar(250), PdvPrm_P019 varchar(250), PdvPrm_P020 varchar(250), -- 17-20
    PdvPrm_P021 varchar(250), PdvPrm_P022 varchar(250), PdvPrm_P023 varchar(250), PdvPrm_P024 varchar(250), -- 21-24
    PdvPrm_P025 varchar(250), PdvPrm_P026 varchar(250), PdvPrm_P027 varchar(250), PdvPrm_P028 varchar(250), -- 25-28
    PdvPrm_P029 varchar(250), PdvPrm_P030 varchar(250), PdvPrm_P031 varchar(250), PdvPrm_P032 varchar(250), -- 29-32
    PdvPrm_P033 varchar(250), PdvPrm_P034 varchar(250), PdvPrm_P035 varchar(250), PdvPrm_P036 varchar(250), -- 33-36
    PdvPrm_P037 varchar(250), PdvPrm_P038 varchar(250), PdvPrm_P039 varchar(250), PdvPrm_P040 varchar(250), -- 37-40
    PdvPrm_P041 varchar(250), PdvPrm_P042 varchar(250), PdvPrm_P043 varchar(250), PdvPrm_P044 varchar(250), -- 41-44
    PdvPrm_P045 varchar(250), PdvPrm_P046 varchar(250), PdvPrm_P047 varchar(250), PdvPrm_P048 varchar(250), -- 45-48
    PdvPrm_P049 varchar(250), PdvPrm_P050 varchar(250), PdvPrm_P051 varchar(250), PdvPrm_P052 varchar(250), -- 49-52
    PdvPrm_P053 varchar(250), PdvPrm_P054 varchar(250), PdvPrm_P055 varchar(250), PdvPrm_P056 varchar(250), -- 53-56
    PdvPrm_P057 varchar(250), PdvPrm_P058 varchar(250), PdvPrm_P059 varchar(250), PdvPrm_P060 varchar(250), -- 57-60
    PdvPrm_P061 varchar(250), PdvPrm_P062 varchar(250), PdvPrm_P063 varchar(250), PdvPrm_P064 varchar(250), -- 61-64
    PdvPrm_P065 varchar(250), PdvPrm_P066 varchar(250), PdvPrm_P067 varchar(250), PdvPrm_P068 varchar(250), -- 65-68
    PdvPrm_P069 varchar(250), PdvPrm_P070 varchar(250), PdvPrm_P071 varchar(250), PdvPrm_P072 varchar(250), -- 69-72
    PdvPrm_P073 varchar(250), PdvPrm_P074 varchar(250),                                                     -- 73-74
    PdvPrm_VecLic varchar(90),                                                                              -- 75
    PdvPrm_P076 varchar(250), PdvPrm_P077 varchar(250), PdvPrm_P078 varchar(250), PdvPrm_P079 varchar(250), -- 76-79
    PdvPrm_P080 varchar(250), PdvPrm_P081 varchar(250), PdvPrm_P082 varchar(250), PdvPrm_P083 varchar(250), -- 80-83
    PdvPrm_P084 varchar(250), PdvPrm_P085 varchar(250), PdvPrm_P086 varchar(250), PdvPrm_P087 varchar(250), -- 84-87
    PdvPrm_P088 varchar(250), PdvPrm_P089 varchar(250), PdvPrm_P090 varchar(250),                           -- 88-90
    PdvPrm_SvrCxp varchar(60),                                                                              -- 91
    PdvPrm_SvrCnt varchar(60)                                                                               -- 92
);

-- Row '0001' with no licences and no servers: the start then falls back to its own licence key
-- and server, exactly as when the row is missing (frmAnr_MenuPrincipal.3.vb:277-283).
INSERT INTO PdvPrm (PdvPrm_Cve, PdvPrm_VecLic, PdvPrm_SvrCxp, PdvPrm_SvrCnt)
VALUES ('0001', repeat(' ', 90), '', '');
