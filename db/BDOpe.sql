-- BDOpe: operations database of JalsaFen (PostgreSQL 15).
-- Load into an empty database:  psql -v ON_ERROR_STOP=1 -d bdope -f db/BDOpe.sql
--
-- The program reads SELECT * results by ordinal and inserts without column lists, so the
-- column order of every table below is part of the interface. Keys are char(n) so that trailing
-- blanks compare as on SQL Server; amounts are numeric(18,4); every non-key column accepts
-- NULL (PreparaStr("") sends NULL).
-- Names are unquoted and fold to lower case; the program's lookups ignore case.

-- SQL Server's LEN: length without trailing blanks.
CREATE FUNCTION len(text) RETURNS int
    LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$;

-------------------------------------------------------------------------------------------------
-- Tables
-------------------------------------------------------------------------------------------------

-- Supplies. 53 columns: the column-less INSERTs pass 53 values (frmAnr_AltaInsMp.7.vb:295,
-- AltaInsMp.3.vb:297, AltaInsMpCto.4.vb:418); ordinals read in AltaInsMp.6.vb.
CREATE TABLE OpeIns (
    OpeIns_Cve        char(6) PRIMARY KEY,  -- 0  type digit + 5 digits
    OpeIns_Des        varchar(80),          -- 1  a leading "*" marks a blocked item
    OpeIns_Uco        varchar(8),           -- 2  purchase unit
    OpeIns_Uan        varchar(8),           -- 3
    OpeIns_Pco        numeric(18,4),        -- 4  cost
    OpeIns_Pan        numeric(18,4),        -- 5
    OpeIns_Fco        numeric(18,4),        -- 6  conversion factor
    OpeIns_Fec        timestamp,            -- 7
    OpeIns_Tip        varchar(2),           -- 8  index into vwTipos
    OpeIns_Img        varchar(250),         -- 9  picture file name
    OpeIns_Prv        char(20),             -- 10 provider/UPC key (14) + base supply (6)
    OpeIns_Upc        varchar(20),          -- 11
    OpeIns_Gpo        char(3),              -- 12
    OpeIns_Sel        varchar(100),         -- 13 selection flags
    OpeIns_Iva        char(1),              -- 14 OpeIva key
    OpeIns_N15        numeric(18,4),        -- 15 (always 0)
    OpeIns_N16        numeric(18,4),        -- 16 (always 0)
    OpeIns_Min        numeric(18,4),        -- 17
    OpeIns_Max        numeric(18,4),        -- 18
    OpeIns_Pve        numeric(18,4),        -- 19
    OpeIns_Pre        numeric(18,4),        -- 20
    OpeIns_Pes        numeric(18,4),        -- 21
    OpeIns_P4         numeric(18,4),        -- 22
    OpeIns_P5         numeric(18,4),        -- 23
    OpeIns_Pov        numeric(18,4),        -- 24
    OpeIns_Por        numeric(18,4),        -- 25
    OpeIns_Poe        numeric(18,4),        -- 26
    OpeIns_Po4        numeric(18,4),        -- 27
    OpeIns_Po5        numeric(18,4),        -- 28
    OpeIns_S29        varchar(50),          -- 29 (always "")
    OpeIns_Cd0        numeric(18,4),        -- 30
    OpeIns_Pd1        numeric(18,4),        -- 31
    OpeIns_Pd2        numeric(18,4),        -- 32
    OpeIns_Pd3        numeric(18,4),        -- 33
    OpeIns_Pd4        numeric(18,4),        -- 34
    OpeIns_Pd5        numeric(18,4),        -- 35
    OpeIns_Tca        numeric(18,4),        -- 36
    OpeIns_Emp        numeric(18,4),        -- 37
    OpeIns_Uem        varchar(8),           -- 38
    OpeIns_Aci        varchar(100),         -- 39 flags
    OpeIns_Acc        varchar(100),         -- 40 flags
    OpeIns_CtaCntCom  char(19),             -- 41 "XXXX XXXX XXXX XXXX"
    OpeIns_CtaCntVta  char(19),             -- 42
    OpeIns_Fam        varchar(20),          -- 43
    OpeIns_Iesp       char(2),              -- 44 OpeIesp key
    OpeIns_PorCms1    numeric(18,4),        -- 45
    OpeIns_PorCms2    numeric(18,4),        -- 46
    OpeIns_PorCms3    numeric(18,4),        -- 47
    OpeIns_CatSat     varchar(10),          -- 48
    OpeIns_UniSat     varchar(10),          -- 49
    OpeIns_CveSatDes  varchar(250),         -- 50
    OpeIns_UniSatDes  varchar(250),         -- 51
    OpeIns_CtaPredial varchar(50)           -- 52
);

-- Physical stock per warehouse and item. 26 values in the column-less INSERT
-- (AltaInsMp.8.vb:563): key, 13 counts, warehouse, item, 10 more; GetDecimal(16)/(17) = min/max.
CREATE TABLE OpeIfi (
    OpeIfi_Cve char(9),                     -- 0  warehouse(3) + item(6)
    OpeIfi_00  numeric(18,4),               -- 1  opening count (vwIfi2.Ini)
    OpeIfi_01  numeric(18,4), OpeIfi_02 numeric(18,4), OpeIfi_03 numeric(18,4),
    OpeIfi_04  numeric(18,4), OpeIfi_05 numeric(18,4), OpeIfi_06 numeric(18,4),
    OpeIfi_07  numeric(18,4), OpeIfi_08 numeric(18,4), OpeIfi_09 numeric(18,4),
    OpeIfi_10  numeric(18,4), OpeIfi_11 numeric(18,4), OpeIfi_12 numeric(18,4),   -- 2-13 monthly counts
    OpeIfi_Alm char(3),                     -- 14
    OpeIfi_Ins char(6),                     -- 15
    OpeIfi_Min numeric(18,4),               -- 16
    OpeIfi_Max numeric(18,4),               -- 17
    OpeIfi_N18 numeric(18,4), OpeIfi_N19 numeric(18,4), OpeIfi_N20 numeric(18,4),
    OpeIfi_N21 numeric(18,4), OpeIfi_N22 numeric(18,4), OpeIfi_N23 numeric(18,4),
    OpeIfi_N24 numeric(18,4), OpeIfi_N25 numeric(18,4)                            -- 18-25
);
-- Not unique: the program writes the 100 rows of an item without checking for earlier ones.
CREATE INDEX OpeIfi_Cve_ix ON OpeIfi (OpeIfi_Cve);
CREATE INDEX OpeIfi_Ins_ix ON OpeIfi (OpeIfi_Ins);

-- Opening unit cost per warehouse and item. 16 values (AltaInsMp.8.vb:607).
CREATE TABLE OpeCif (
    OpeCif_Cve char(9),                     -- 0  warehouse(3) + item(6)
    OpeCif_00  numeric(18,4),               -- 1  opening unit cost
    OpeCif_01  numeric(18,4), OpeCif_02 numeric(18,4), OpeCif_03 numeric(18,4),
    OpeCif_04  numeric(18,4), OpeCif_05 numeric(18,4), OpeCif_06 numeric(18,4),
    OpeCif_07  numeric(18,4), OpeCif_08 numeric(18,4), OpeCif_09 numeric(18,4),
    OpeCif_10  numeric(18,4), OpeCif_11 numeric(18,4), OpeCif_12 numeric(18,4),   -- 2-13
    OpeCif_Alm char(3),                     -- 14
    OpeCif_Ins char(6)                      -- 15
);
CREATE INDEX OpeCif_Cve_ix ON OpeCif (OpeCif_Cve);
CREATE INDEX OpeCif_Ins_ix ON OpeCif (OpeCif_Ins);

-- Document headers. 56 values in the column-less INSERT (aPorcion.8.vb:38, ProdRen.5.vb:103),
-- but the reader (ConsultarDocs2.5.vb:153-337) sees each value at INSERT position + 1: one
-- column that INSERT skips sits in front. It is the identity OpeDoc_Con.
CREATE TABLE OpeDoc (
    OpeDoc_Con    int GENERATED BY DEFAULT AS IDENTITY,   -- 0  skipped by the INSERT
    OpeDoc_Cve    char(18) PRIMARY KEY,     -- 1
    OpeDoc_Tip    char(1),                  -- 2  C,E,N,F,S,D,T,R,V,M,I,K,P,G
    OpeDoc_Num    varchar(14),              -- 3  supplier/customer key
    OpeDoc_Fac    varchar(20),              -- 4
    OpeDoc_Nom    varchar(150),             -- 5
    OpeDoc_Alo    char(3),                  -- 6
    OpeDoc_Ald    char(3),                  -- 7
    OpeDoc_Fec    timestamp,                -- 8
    OpeDoc_Dsc    numeric(18,4),            -- 9
    OpeDoc_Tca    numeric(18,4),            -- 10
    OpeDoc_Ies    numeric(18,4),            -- 11
    OpeDoc_Piv    numeric(18,4),            -- 12 VAT %
    OpeDoc_Iva    numeric(18,4),            -- 13 VAT amount
    OpeDoc_Mon    char(1),                  -- 14 "0" = pesos
    OpeDoc_Ped    varchar(20),              -- 15
    OpeDoc_Fei    timestamp,                -- 16 expiry date
    OpeDoc_Adu    varchar(50),              -- 17
    OpeDoc_TabIva char(1),                  -- 18
    OpeDoc_Pol    varchar(10),              -- 19 journal key in BDCnt
    OpeDoc_S20    varchar(50),              -- 20
    OpeDoc_S21    varchar(50),              -- 21
    OpeDoc_S22    char(4),                  -- 22 ("0000")
    OpeDoc_Cc     char(1),                  -- 23
    OpeDoc_S24    varchar(50), OpeDoc_S25 varchar(50), OpeDoc_S26 varchar(50),
    OpeDoc_S27    varchar(50), OpeDoc_S28 varchar(50), OpeDoc_S29 varchar(50),
    OpeDoc_S30    varchar(50), OpeDoc_S31 varchar(50), OpeDoc_S32 varchar(50),
    OpeDoc_S33    varchar(50),              -- 24-33
    OpeDoc_N34    numeric(18,4),            -- 34 (0)
    OpeDoc_N35    numeric(18,4),            -- 35 (1)
    OpeDoc_F36    timestamp,                -- 36 (today)
    OpeDoc_S37    varchar(50), OpeDoc_S38 varchar(50), OpeDoc_S39 varchar(50),
    OpeDoc_S40    varchar(50), OpeDoc_S41 varchar(50), OpeDoc_S42 varchar(50),
    OpeDoc_S43    varchar(50), OpeDoc_S44 varchar(50), OpeDoc_S45 varchar(50),
    OpeDoc_S46    varchar(50),              -- 37-46
    OpeDoc_Suc    char(3),                  -- 47 branch (OpePrm ord 119)
    OpeDoc_C48    char(1),                  -- 48 ("0")
    OpeDoc_C49    char(1),                  -- 49 ("0")
    OpeDoc_S50    varchar(50),              -- 50
    OpeDoc_F51    timestamp,                -- 51 (today)
    OpeDoc_Tot    numeric(18,4),            -- 52 total
    OpeDoc_N53    numeric(18,4),            -- 53 (0)
    OpeDoc_N54    numeric(18,4),            -- 54 (0)
    OpeDoc_C55    char(1),                  -- 55 ("0")
    OpeDoc_N56    numeric(18,4)             -- 56 (0)
);

-- Movement lines. 8 values, order Cve, Ins, Can, Uni, Cto, Iva, Pes, Txt
-- (aPorcion.8.vb:232, ProdRen.5.vb:153, PorPorcion.4.vb:77 and the named inserts).
CREATE TABLE OpeMov (
    OpeMov_Cve char(18),                    -- document key (OpeDoc_Cve)
    OpeMov_Ins char(6),
    OpeMov_Can numeric(18,4),
    OpeMov_Uni numeric(18,4),
    OpeMov_Cto numeric(18,4),
    OpeMov_Iva numeric(18,4),
    OpeMov_Pes numeric(18,4),
    OpeMov_Txt varchar(250)
);
CREATE INDEX OpeMov_Cve_ix ON OpeMov (OpeMov_Cve);
CREATE INDEX OpeMov_Ins_ix ON OpeMov (OpeMov_Ins);

-- Cardex of the other modules; only tested for existence of an item (AltaInsMp.3.vb:411).
CREATE TABLE OpeCdx (
    OpeCdx_Cve char(18),
    OpeCdx_Ins char(6),
    OpeCdx_Can numeric(18,4),
    OpeCdx_Uni numeric(18,4),
    OpeCdx_Txt varchar(250)
);

-- Yield header. 15 values (aPorcion.7.vb:308, ProdRen.5.vb:47).
CREATE TABLE OpeRen (
    OpeRen_Fol     char(8) PRIMARY KEY,     -- 0
    OpeRen_Fec     timestamp,               -- 1
    OpeRen_Ins     char(6),                 -- 2
    OpeRen_Des     varchar(80),             -- 3
    OpeRen_Unid    varchar(8),              -- 4
    OpeRen_Cant    numeric(18,4),           -- 5
    OpeRen_Unit    numeric(18,4),           -- 6
    OpeRen_CantRec numeric(18,4),           -- 7
    OpeRen_Unir    varchar(8),              -- 8
    OpeRen_UnitRec numeric(18,4),           -- 9
    OpeRen_Mer     numeric(18,4),           -- 10
    OpeRen_PorMer  numeric(18,4),           -- 11
    OpeRen_Alo     char(3),                 -- 12
    OpeRen_Ald     char(3),                 -- 13
    OpeRen_Tip     char(1)                  -- 14 "0".."3"
);

-- Production schedule: the program's own DDL (frmAnr_ProgRen.vb:1017), datetime -> timestamp.
CREATE TABLE OpeProgRen (OpeProgRen_Fol char(8), OpeProgRen_Fec timestamp, OpeProgRen_Gpo char(3),
    OpeProgRen_Loc char(1), OpeProgRen_Tur char(1), OpeProgRen_Dia char(1), OpeProgRen_Alo char(3),
    OpeProgRen_Ald char(3), OpeProgRen_Can decimal (18, 4), OpeProgRen_Sta char(1));

-- Per-folio recipe copy: the program's own DDL (frmAnr_ProgRen.vb:1040).
CREATE TABLE OpeStk2 (OpeStk2_Fol char(8), OpeStk2_Gpo char(3), OpeStk2_Ins char(6),
    OpeStk2_Max decimal (18, 4), OpeStk2_Pes decimal (18, 4));

-- Recipe lines. OpeStk_Con is the key of the UPDATE/DELETE (StockInv.vb:964-973); it comes
-- first because GetDecimal(4) after SELECT * is the weight (aPorcion.11.vb:241-254).
CREATE TABLE OpeStk (
    OpeStk_Con int GENERATED BY DEFAULT AS IDENTITY PRIMARY KEY,  -- 0
    OpeStk_Gpo char(3),                     -- 1
    OpeStk_Ins char(6),                     -- 2
    OpeStk_Max numeric(18,4),               -- 3 quantity
    OpeStk_Pes numeric(18,4)                -- 4 weight
);

-- Groups (recipes). "999" means the whole catalogue.
CREATE TABLE OpeGpo (
    OpeGpo_Clave char(3) PRIMARY KEY,       -- 0
    OpeGpo_Desc  varchar(80),               -- 1
    OpeGpo_Ins   char(6),                   -- 2 product item
    OpeGpo_Can   numeric(18,4)              -- 3
);

-- Warehouses.
CREATE TABLE OpeAlm (
    OpeAlm_Clave  char(3) PRIMARY KEY,      -- 0
    OpeAlm_Des    varchar(80),              -- 1 name
    OpeAlm_Cta    varchar(19),              -- 2 accounting account, "" = none
    OpeAlm_NomCta varchar(100)              -- 3 account name for the journal line
);

-- Counters, row '0001'. GetInt32(11) = yield folio (sp_FolioRen), GetInt32(17) = label folio
-- (ConsultarDocs2.7.vb:325), GetInt32(19) = OpeFol_FolPdr, which frmAnr_ProgRen adds with
-- ALTER TABLE ... ADD (so 19 columns came before it). All int.
CREATE TABLE OpeFol (
    OpeFol_Cve    char(4) PRIMARY KEY,      -- 0
    OpeFol_Fol01  int, OpeFol_Fol02 int, OpeFol_Fol03 int, OpeFol_Fol04 int, OpeFol_Fol05 int,
    OpeFol_Fol06  int, OpeFol_Fol07 int, OpeFol_Fol08 int, OpeFol_Fol09 int, OpeFol_Fol10 int,  -- 1-10
    OpeFol_FolRen int,                      -- 11 sp_FolioRen
    OpeFol_FolImp int,                      -- 12 sp_FolioImp
    OpeFol_FolOco int,                      -- 13 sp_FolioOco
    OpeFol_Fol14  int, OpeFol_Fol15 int, OpeFol_Fol16 int,                                      -- 14-16
    OpeFol_FolEti int,                      -- 17 labels
    OpeFol_Fol18  int,                      -- 18
    OpeFol_FolPdr int                       -- 19 production schedule (sp_FolioPdr)
);

-- Parameters, row '0001'. Read by ordinal in frmAnr_MenuPrincipal.5.vb:15-238; the named
-- columns are the ordinals read there, the OpePrm_Pnnn ones are not read by this program.
CREATE TABLE OpePrm (
    OpePrm_Cve char(4) PRIMARY KEY,                                                                         -- 0
    OpePrm_P001 varchar(250), OpePrm_P002 varchar(250), OpePrm_P003 varchar(250), OpePrm_P004 varchar(250), -- 1-4
    OpePrm_P005 varchar(250), OpePrm_P006 varchar(250),                                                     -- 5-6
    OpePrm_MesOpe varchar(2),                                                                               -- 7
    OpePrm_P008 varchar(250), OpePrm_P009 varchar(250), OpePrm_P010 varchar(250), OpePrm_P011 varchar(250), -- 8-11
    OpePrm_P012 varchar(250),                                                                               -- 12
    OpePrm_Tca numeric(18,4),                                                                               -- 13
    OpePrm_Mensaje varchar(250),                                                                            -- 14
    OpePrm_Interes numeric(18,4),                                                                           -- 15
    OpePrm_RevAut varchar(250),                                                                             -- 16
    OpePrm_P017 varchar(250),                                                                               -- 17
    OpePrm_AlmCom char(3),                                                                                  -- 18
    OpePrm_AlmVta char(3),                                                                                  -- 19
    OpePrm_Adu varchar(250),                                                                                -- 20
    OpePrm_CtaIva varchar(19),                                                                              -- 21
    OpePrm_NomCtaIva varchar(100),                                                                          -- 22
    OpePrm_Tipo varchar(250),                                                                               -- 23
    OpePrm_CtaComPrv varchar(19),                                                                           -- 24
    OpePrm_NomComPrv varchar(100),                                                                          -- 25
    OpePrm_VecCom varchar(250),                                                                             -- 26
    OpePrm_P027 varchar(250), OpePrm_P028 varchar(250), OpePrm_P029 varchar(250), OpePrm_P030 varchar(250), -- 27-30
    OpePrm_P031 varchar(250),                                                                               -- 31
    OpePrm_VecFac varchar(250),                                                                             -- 32
    OpePrm_P033 varchar(250), OpePrm_P034 varchar(250), OpePrm_P035 varchar(250), OpePrm_P036 varchar(250), -- 33-36
    OpePrm_P037 varchar(250), OpePrm_P038 varchar(250),                                                     -- 37-38
    OpePrm_LugExp varchar(250),                                                                             -- 39
    OpePrm_P040 varchar(250), OpePrm_P041 varchar(250), OpePrm_P042 varchar(250),                           -- 40-42
    OpePrm_Coment varchar(250),                                                                             -- 43
    OpePrm_ForFac varchar(250),                                                                             -- 44
    OpePrm_P045 varchar(250),                                                                               -- 45
    OpePrm_ForNot varchar(250),                                                                             -- 46
    OpePrm_P047 varchar(250), OpePrm_P048 varchar(250), OpePrm_P049 varchar(250), OpePrm_P050 varchar(250), -- 47-50
    OpePrm_P051 varchar(250), OpePrm_P052 varchar(250), OpePrm_P053 varchar(250), OpePrm_P054 varchar(250), -- 51-54
    OpePrm_P055 varchar(250), OpePrm_P056 varchar(250), OpePrm_P057 varchar(250), OpePrm_P058 varchar(250), -- 55-58
    OpePrm_P059 varchar(250), OpePrm_P060 varchar(250), OpePrm_P061 varchar(250), OpePrm_P062 varchar(250), -- 59-62
    OpePrm_P063 varchar(250), OpePrm_P064 varchar(250), OpePrm_P065 varchar(250), OpePrm_P066 varchar(250), -- 63-66
    OpePrm_P067 varchar(250), OpePrm_P068 varchar(250),                                                     -- 67-68
    OpePrm_VecSup varchar(250),                                                                             -- 69
    OpePrm_P070 varchar(250),                                                                               -- 70
    OpePrm_PathUrl varchar(250),                                                                            -- 71
    OpePrm_P072 varchar(250), OpePrm_P073 varchar(250), OpePrm_P074 varchar(250), OpePrm_P075 varchar(250), -- 72-75
    OpePrm_P076 varchar(250), OpePrm_P077 varchar(250), OpePrm_P078 varchar(250), OpePrm_P079 varchar(250), -- 76-79
    OpePrm_P080 varchar(250), OpePrm_P081 varchar(250),                                                     -- 80-81
    OpePrm_FeSer varchar(250),                                                                              -- 82
    OpePrm_P083 varchar(250), OpePrm_P084 varchar(250), OpePrm_P085 varchar(250), OpePrm_P086 varchar(250), -- 83-86
    OpePrm_P087 varchar(250), OpePrm_P088 varchar(250), OpePrm_P089 varchar(250),                           -- 87-89
    OpePrm_Num varchar(250),                                                                                -- 90
    OpePrm_CodPos varchar(250),                                                                             -- 91
    OpePrm_Mun varchar(250),                                                                                -- 92
    OpePrm_Ciu varchar(250),                                                                                -- 93
    OpePrm_P094 varchar(250), OpePrm_P095 varchar(250), OpePrm_P096 varchar(250), OpePrm_P097 varchar(250), -- 94-97
    OpePrm_P098 varchar(250), OpePrm_P099 varchar(250), OpePrm_P100 varchar(250), OpePrm_P101 varchar(250), -- 98-101
    OpePrm_P102 varchar(250),                                                                               -- 102
    OpePrm_Iva0 numeric(18,4),                                                                              -- 103
    OpePrm_Iva1 numeric(18,4),                                                                              -- 104
    OpePrm_Iva2 numeric(18,4),                                                                              -- 105
    OpePrm_Iva3 numeric(18,4),                                                                              -- 106
    OpePrm_NumPac int,                                                                                      -- 107
    OpePrm_P108 varchar(250), OpePrm_P109 varchar(250), OpePrm_P110 varchar(250), OpePrm_P111 varchar(250), -- 108-111
    OpePrm_P112 varchar(250), OpePrm_P113 varchar(250), OpePrm_P114 varchar(250), OpePrm_P115 varchar(250), -- 112-115
    OpePrm_P116 varchar(250), OpePrm_P117 varchar(250), OpePrm_P118 varchar(250),                           -- 116-118
    OpePrm_NumSuc char(3),                                                                                  -- 119
    OpePrm_P120 varchar(250), OpePrm_P121 varchar(250), OpePrm_P122 varchar(250), OpePrm_P123 varchar(250), -- 120-123
    OpePrm_P124 varchar(250), OpePrm_P125 varchar(250), OpePrm_P126 varchar(250), OpePrm_P127 varchar(250), -- 124-127
    OpePrm_P128 varchar(250), OpePrm_P129 varchar(250), OpePrm_P130 varchar(250), OpePrm_P131 varchar(250), -- 128-131
    OpePrm_P132 varchar(250), OpePrm_P133 varchar(250), OpePrm_P134 varchar(250), OpePrm_P135 varchar(250), -- 132-135
    OpePrm_P136 varchar(250), OpePrm_P137 varchar(250), OpePrm_P138 varchar(250), OpePrm_P139 varchar(250), -- 136-139
    OpePrm_VecVarios varchar(500),                                                                          -- 140
    OpePrm_P141 varchar(250), OpePrm_P142 varchar(250), OpePrm_P143 varchar(250),                           -- 141-143
    OpePrm_FecCon1 timestamp,                                                                               -- 144
    OpePrm_FecCon2 timestamp                                                                                -- 145
);

-- Cities: ord 1 city, 2 state, 3 country (MenuPrincipal.5.vb:267-288, ConsultarDocs2.5.vb:109-127).
CREATE TABLE OpeCiu (
    OpeCiu_Cve char(5) PRIMARY KEY,
    OpeCiu_Ciu varchar(60),
    OpeCiu_Edo varchar(60),
    OpeCiu_Pai varchar(60)
);

-- Suppliers: strings read at ord 1, 3, 4, 5, 6, 10, 11 (ConsultarDocs2.4.vb:446).
CREATE TABLE OpePrv (
    OpePrv_Cve  char(14) PRIMARY KEY,       -- 0
    OpePrv_Rfc  varchar(20),                -- 1
    OpePrv_Nom  varchar(150),               -- 2
    OpePrv_Dom  varchar(150),               -- 3 address
    OpePrv_Col  varchar(100),               -- 4 neighbourhood
    OpePrv_Ciu  char(5),                    -- 5 OpeCiu key
    OpePrv_Cp   varchar(10),                -- 6 postcode
    OpePrv_S07  varchar(100), OpePrv_S08 varchar(100), OpePrv_S09 varchar(100),  -- 7-9
    OpePrv_Fol  varchar(20),                -- 10
    OpePrv_Curp varchar(20)                 -- 11
);

-- Customers: as OpePrv for ord 0-11, plus ord 26 street number and 27 municipality
-- (ConsultarDocs2.5.vb:15-75).
CREATE TABLE OpeCli (
    OpeCli_Cve    char(14) PRIMARY KEY,     -- 0
    OpeCli_Rfc    varchar(20),              -- 1
    OpeCli_Nom    varchar(150),             -- 2
    OpeCli_Dom    varchar(150),             -- 3
    OpeCli_Col    varchar(100),             -- 4
    OpeCli_Ciu    char(5),                  -- 5
    OpeCli_Cp     varchar(10),              -- 6
    OpeCli_S07    varchar(100), OpeCli_S08 varchar(100), OpeCli_S09 varchar(100),  -- 7-9
    OpeCli_Fol    varchar(20),              -- 10
    OpeCli_Curp   varchar(20),              -- 11
    OpeCli_S12    varchar(100), OpeCli_S13 varchar(100), OpeCli_S14 varchar(100),
    OpeCli_S15    varchar(100), OpeCli_S16 varchar(100), OpeCli_S17 varchar(100),
    OpeCli_S18    varchar(100), OpeCli_S19 varchar(100), OpeCli_S20 varchar(100),
    OpeCli_S21    varchar(100), OpeCli_S22 varchar(100), OpeCli_S23 varchar(100),
    OpeCli_S24    varchar(100), OpeCli_S25 varchar(100),                          -- 12-25
    OpeCli_NumExt varchar(20),              -- 26
    OpeCli_Mun    varchar(100)              -- 27
);

-- Small catalogues: ord 0 key, ord 1 value.
CREATE TABLE OpeIva (
    OpeIva_Clave char(1) PRIMARY KEY,
    OpeIva_Por   numeric(18,4)              -- VAT %, GetDecimal(1)
);
-- Exactly 2 columns: INSERT INTO OpeIesp VALUES (@Cve,@Por) (AltIesp.vb:251).
CREATE TABLE OpeIesp (
    OpeIesp_Cve char(2) PRIMARY KEY,
    OpeIesp_Por numeric(18,4)
);
-- Exactly 2 columns: INSERT INTO OpeLoc VALUES (@Cve,@Des) (AltLoc.vb:249).
CREATE TABLE OpeLoc (
    OpeLoc_Cve char(1) PRIMARY KEY,
    OpeLoc_Des varchar(80)
);
CREATE TABLE OpeSel (
    OpeSel_Clave char(3) PRIMARY KEY,
    OpeSel_Des   varchar(80)
);
CREATE TABLE OpeAci (
    OpeAci_Clave char(3) PRIMARY KEY,
    OpeAci_Des   varchar(80)
);
CREATE TABLE OpeAcc (
    OpeAcc_Clave char(3) PRIMARY KEY,
    OpeAcc_Des   varchar(80)
);
CREATE TABLE OpeCatSat (
    OpeCatSat_Cve char(10) PRIMARY KEY,     -- SAT product key
    OpeCatSat_Des varchar(250)
);
CREATE TABLE OpeUniSat (
    OpeUniSat_Cve char(5) PRIMARY KEY,      -- SAT unit key
    OpeUniSat_Des varchar(250)
);
-- Supply types behind vwTipos; the row order is the combo index stored in OpeIns_Tip.
CREATE TABLE OpeTip (
    OpeTip_Cve char(2) PRIMARY KEY,
    OpeTip_Des varchar(40)
);

-------------------------------------------------------------------------------------------------
-- Views (the code reads them by alias name; placeholders it fills itself are typed)
-------------------------------------------------------------------------------------------------

-- Movement lines with their header and item (claseCtoPrm, ConsultarDocs2, aPorcion, PorPeso,
-- PorPorcion, ProdRen, ConsultarAgrupaciones). aAlo is the header's warehouse (the program
-- swaps Alo/Ald on the "I" receipt itself).
CREATE VIEW vwMov AS
SELECT OpeMov.OpeMov_Cve AS aCve,
       OpeMov.OpeMov_Ins AS aIns,
       OpeMov.OpeMov_Txt AS aTxt,
       OpeMov.OpeMov_Can AS aCan,
       OpeIns.OpeIns_Uco AS aUco,
       OpeMov.OpeMov_Uni AS aUni,
       CAST(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS numeric(38,8)) AS aExt,
       OpeIns.OpeIns_Iva AS aTiv,
       OpeMov.OpeMov_Cto AS aCto,
       OpeMov.OpeMov_Iva AS aIva,
       OpeMov.OpeMov_Pes AS aPes,
       CAST(CASE WHEN OpeMov.OpeMov_Can <> 0 THEN round(OpeMov.OpeMov_Pes / OpeMov.OpeMov_Can, 4)
                 ELSE 0 END AS numeric(18,4)) AS aPun,
       OpeDoc.OpeDoc_Tca AS aTca,
       OpeDoc.OpeDoc_Tip AS aTip,
       OpeDoc.OpeDoc_Alo AS aAlo,
       OpeDoc.OpeDoc_Ald AS aAld,
       OpeDoc.OpeDoc_Fec AS aFec,
       OpeDoc.OpeDoc_Num AS aNum,
       OpeDoc.OpeDoc_Fac AS aFac
FROM OpeMov
     LEFT OUTER JOIN OpeDoc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve
     LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve;

-- Same shape as vwMov plus aSur (quantity delivered); only reached by code that is never called.
CREATE VIEW vwMoc AS
SELECT vwMov.*, CAST(0.0000 AS numeric(18,4)) AS aSur FROM vwMov;

-- Document list (ConsultarDocs2). aSub and aTot are filled by Carga_Subtotal.
CREATE VIEW vwDoc AS
SELECT OpeDoc_Cve AS aCve,
       OpeDoc_Tip AS aTip,
       OpeDoc_Num AS aNum,
       OpeDoc_Fac AS aFac,
       OpeDoc_Nom AS aNom,
       OpeDoc_Fec AS aFec,
       OpeDoc_Alo AS aAlo,
       OpeDoc_Ald AS aAld,
       OpeDoc_Tca AS aTca,
       OpeDoc_Mon AS aMon,
       OpeDoc_Pol AS aPol,
       OpeDoc_Iva AS aIva,
       CAST(0.0000 AS numeric(18,4)) AS aSub,
       CAST(0.0000 AS numeric(18,4)) AS aTot
FROM OpeDoc;

-- Yield list (ConsultarRendimientos). aExt and aPpr are recomputed by Calcular_Valores; aGpo
-- and aSel serve the row filters.
CREATE VIEW vwRen AS
SELECT OpeRen.OpeRen_Fol     AS aFol,
       OpeRen.OpeRen_Fec     AS aFec,
       OpeRen.OpeRen_Ins     AS aIns,
       OpeRen.OpeRen_Des     AS aDes,
       OpeRen.OpeRen_Cant    AS aCan,
       OpeRen.OpeRen_Unid    AS aUnid,
       OpeRen.OpeRen_Unit    AS aUni,
       OpeRen.OpeRen_CantRec AS aCar,
       OpeRen.OpeRen_Unir    AS aUnir,
       OpeRen.OpeRen_UnitRec AS aUnr,
       OpeRen.OpeRen_Mer     AS aMer,
       OpeRen.OpeRen_PorMer  AS aPme,
       OpeRen.OpeRen_Alo     AS aAlo,
       OpeRen.OpeRen_Ald     AS aAld,
       OpeRen.OpeRen_Tip     AS aTip,
       CAST(OpeRen.OpeRen_Cant * OpeRen.OpeRen_Unit AS numeric(38,8)) AS aExt,
       CAST(0.0000 AS numeric(18,4)) AS aPpr,
       OpeIns.OpeIns_Gpo     AS aGpo,
       OpeIns.OpeIns_Sel     AS aSel
FROM OpeRen
     LEFT OUTER JOIN OpeIns ON OpeRen.OpeRen_Ins = OpeIns.OpeIns_Cve;

-- Recipe lines (StockInv, ConsultarAgrupaciones, aPorcion, PorPeso, PorPorcion, PrepRen,
-- ProdRen): the join of the program's vwStk2 over OpeStk, plus aCon for UPDATE/DELETE.
CREATE VIEW vwStk AS
SELECT OpeStk.OpeStk_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDgp,
       OpeStk.OpeStk_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUni,
       OpeIns.OpeIns_Pco AS aPco, OpeStk.OpeStk_Max AS aCan, OpeIns.OpeIns_Uan AS aUan,
       OpeIns.OpeIns_Prv AS aPrv, OpeIns.OpeIns_Upc AS aUpc, OpeIns.OpeIns_Fco AS aFco,
       CAST(0.0000 AS numeric(18,4)) AS aEnt, CAST(0.0000 AS numeric(18,4)) AS aSue,
       CAST(0.0000 AS numeric(18,4)) AS aInv, OpeStk.OpeStk_Pes AS aPes,
       OpeGpo.OpeGpo_Ins AS aInsGpo, OpeGpo.OpeGpo_Can AS aCanGpo,
       OpeStk.OpeStk_Con AS aCon
FROM OpeStk
     INNER JOIN OpeGpo ON OpeStk.OpeStk_Gpo = OpeGpo.OpeGpo_Clave
     INNER JOIN OpeIns ON OpeStk.OpeStk_Ins = OpeIns.OpeIns_Cve;

-- The program's own view (frmAnr_ProgRen.vb:1042), placeholders typed numeric(18,4).
CREATE VIEW vwStk2 AS
SELECT OpeStk2.OpeStk2_Fol AS aFol, OpeStk2.OpeStk2_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDgp,
       OpeStk2.OpeStk2_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUni,
       OpeIns.OpeIns_Pco AS aPco, OpeStk2.OpeStk2_Max AS aCan, OpeIns.OpeIns_Uan AS aUan,
       OpeIns.OpeIns_Prv AS aPrv, OpeIns.OpeIns_Upc AS aUpc, OpeIns.OpeIns_Fco AS aFco,
       CAST(0.0000 AS numeric(18,4)) AS aEnt, CAST(0.0000 AS numeric(18,4)) AS aSue,
       CAST(0.0000 AS numeric(18,4)) AS aInv, OpeStk2.OpeStk2_Pes AS aPes,
       OpeGpo.OpeGpo_Ins AS aInsGpo, OpeGpo.OpeGpo_Can AS aCanGpo
FROM OpeStk2
     INNER JOIN OpeGpo ON OpeStk2.OpeStk2_Gpo = OpeGpo.OpeGpo_Clave
     INNER JOIN OpeIns ON OpeStk2.OpeStk2_Ins = OpeIns.OpeIns_Cve;

-- The program's own view (frmAnr_ProgRen.vb:1023); it drops and recreates it on every load.
CREATE VIEW vwProgRen AS SELECT OpeProgRen.OpeProgRen_Fol AS aFol, OpeProgRen.OpeProgRen_Fec AS aFec,
    OpeProgRen.OpeProgRen_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDes, OpeProgRen.OpeProgRen_Loc AS aLoc,
    OpeProgRen.OpeProgRen_Tur AS aTur, OpeProgRen.OpeProgRen_Dia AS aDia, OpeProgRen.OpeProgRen_Alo AS aAlo,
    OpeProgRen.OpeProgRen_Ald AS aAld, OpeProgRen.OpeProgRen_Can AS aCan, OpeProgRen.OpeProgRen_Sta AS aSta
    FROM OpeProgRen INNER JOIN OpeGpo ON OpeProgRen.OpeProgRen_Gpo = OpeGpo.OpeGpo_Clave;

-- Groups (ConsultarAgrupaciones grdGpo).
CREATE VIEW vwGpo AS
SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes, OpeGpo_Ins AS aIns, OpeGpo_Can AS aCan
FROM OpeGpo;

-- Selections (AltaInsMp.8.vb:144-172, 333).
CREATE VIEW vwSel AS
SELECT OpeSel_Clave AS aCve, OpeSel_Des AS aDes FROM OpeSel;

-- Supply types for the combo (dr1("ades")), in key order.
CREATE VIEW vwTipos AS
SELECT OpeTip_Cve AS aCve, OpeTip_Des AS aDes FROM OpeTip ORDER BY OpeTip_Cve;

-- Physical counts by month; these aliases have no "a" prefix (aPorcion.10.vb:469-558).
CREATE VIEW vwIfi2 AS
SELECT OpeIfi_Cve AS aCve, OpeIfi_00 AS Ini,
       OpeIfi_01 AS Ene, OpeIfi_02 AS Feb, OpeIfi_03 AS Mar, OpeIfi_04 AS Abr,
       OpeIfi_05 AS May, OpeIfi_06 AS Jun, OpeIfi_07 AS Jul, OpeIfi_08 AS Ago,
       OpeIfi_09 AS Sep, OpeIfi_10 AS Oct, OpeIfi_11 AS Nov, OpeIfi_12 AS Dic,
       OpeIfi_Alm AS aAlm, OpeIfi_Ins AS aIns
FROM OpeIfi;

-- Supplies list. The code reads aIesp (AltIesp.vb:309), aImg and writes aJpg (bytes,
-- ConsultarRendimientos.vb:750-770); the rest serves the supply lookup.
CREATE VIEW vwIns AS
SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Uco AS aUco, OpeIns_Uan AS aUan,
       OpeIns_Pco AS aPco, OpeIns_Fco AS aFco, OpeIns_Fec AS aFec, OpeIns_Tip AS aTip,
       OpeIns_Prv AS aPrv, OpeIns_Upc AS aUpc, OpeIns_Gpo AS aGpo, OpeIns_Sel AS aSel,
       OpeIns_Iva AS aIva, OpeIns_Min AS aMin, OpeIns_Max AS aMax, OpeIns_Pve AS aPve,
       OpeIns_Iesp AS aIesp, OpeIns_CatSat AS aCatSat, OpeIns_UniSat AS aUniSat,
       OpeIns_Img AS aImg, CAST(NULL AS bytea) AS aJpg
FROM OpeIns;

-- IEPS tables (ConsultarIeps grdIva).
CREATE VIEW vwIesp AS
SELECT OpeIesp_Cve AS aCve, OpeIesp_Por AS aPor FROM OpeIesp;

-- Locations (AltLoc grdSel).
CREATE VIEW vwLoc AS
SELECT OpeLoc_Cve AS aCve, OpeLoc_Des AS aDes FROM OpeLoc;

-------------------------------------------------------------------------------------------------
-- Stored procedures, called by the stand-in as SELECT * FROM name(). Each adds 1 to its counter
-- on OpeFol row '0001' in one UPDATE (row-locked, so concurrent callers get distinct values)
-- and returns the new value; no row when OpeFol '0001' is missing.
-------------------------------------------------------------------------------------------------

-- EXEC dbo.sp_FolioRen: yield folio, OpeFol ord 11 (aPorcion.10.vb:150, ProdRen.4.vb:222).
CREATE FUNCTION sp_folioren() RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE OpeFol SET OpeFol_FolRen = COALESCE(OpeFol_FolRen, 0) + 1
    WHERE OpeFol_Cve = '0001' RETURNING OpeFol_FolRen $$;

-- EXEC dbo.sp_FolioImp (aPorcion.7.vb:230, unreachable).
CREATE FUNCTION sp_folioimp() RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE OpeFol SET OpeFol_FolImp = COALESCE(OpeFol_FolImp, 0) + 1
    WHERE OpeFol_Cve = '0001' RETURNING OpeFol_FolImp $$;

-- EXEC dbo.sp_FolioPdr: production schedule folio, OpeFol ord 19 (ProgRen.vb:450). The
-- program's own body (ProgRen.vb:1036) does the same in a serializable transaction.
CREATE FUNCTION sp_foliopdr() RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE OpeFol SET OpeFol_FolPdr = COALESCE(OpeFol_FolPdr, 0) + 1
    WHERE OpeFol_Cve = '0001' RETURNING OpeFol_FolPdr $$;

-- EXEC dbo.sp_FolioOco (declared in StockInv/ConsultarAgrupaciones, never executed).
CREATE FUNCTION sp_foliooco() RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE OpeFol SET OpeFol_FolOco = COALESCE(OpeFol_FolOco, 0) + 1
    WHERE OpeFol_Cve = '0001' RETURNING OpeFol_FolOco $$;

-------------------------------------------------------------------------------------------------
-- Rows the program cannot start a job without
-------------------------------------------------------------------------------------------------

-- Counters, all 0.
INSERT INTO OpeFol VALUES ('0001', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0,  0, 0, 0,  0, 0, 0,  0, 0, 0);

-- Parameters: a non-NULL value at every ordinal Leer_Parametros reads, mostly the program's own
-- fallbacks (vectors of "0", month 01, rate 1, VAT 16/11/0/0, branch 000, warehouse 001). Flag 10
-- of OpePrm_VecFac is "0", so the accounting interface starts switched off; flag 120 of
-- OpePrm_VecCom is "0", so the date window 144-145 is not enforced (it is wide anyway).
INSERT INTO OpePrm (OpePrm_Cve, OpePrm_MesOpe, OpePrm_Tca, OpePrm_Mensaje, OpePrm_Interes,
    OpePrm_RevAut, OpePrm_AlmCom, OpePrm_AlmVta, OpePrm_Adu, OpePrm_CtaIva, OpePrm_NomCtaIva,
    OpePrm_Tipo, OpePrm_CtaComPrv, OpePrm_NomComPrv, OpePrm_VecCom, OpePrm_VecFac,
    OpePrm_LugExp, OpePrm_Coment, OpePrm_ForFac, OpePrm_ForNot, OpePrm_VecSup, OpePrm_PathUrl,
    OpePrm_FeSer, OpePrm_Num, OpePrm_CodPos, OpePrm_Mun, OpePrm_Ciu,
    OpePrm_Iva0, OpePrm_Iva1, OpePrm_Iva2, OpePrm_Iva3, OpePrm_NumPac, OpePrm_NumSuc,
    OpePrm_VecVarios, OpePrm_FecCon1, OpePrm_FecCon2)
VALUES ('0001', '01', 1, '', 0,
    '', '001', '001', '', '', '',
    '', '', '', repeat('0', 250), repeat('0', 250),
    '', '', '', '', repeat('0', 250), '',
    '', '', '', '', '',
    16, 11, 0, 0, 0, '000',
    repeat('0', 500), '2000-01-01', '2099-12-31');

-- VAT tables at the rates the parameters fall back to (OpePrm_Iva0-2: 16, 11, 0), and the supply
-- types of the ingredient form's combo; the UPC import files its items under index 3.
INSERT INTO OpeIva VALUES ('0', 16), ('1', 11), ('2', 0);
INSERT INTO OpeTip VALUES ('01', 'MATERIA PRIMA'), ('02', 'INSUMO'), ('03', 'ENVASE Y EMPAQUE'),
    ('04', 'PRODUCTO DE REVENTA');
