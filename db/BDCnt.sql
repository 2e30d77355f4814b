-- BDCnt: accounting database of JalsaFen (PostgreSQL 15).
-- Load into an empty database:  psql -v ON_ERROR_STOP=1 -d bdcnt -f db/BDCnt.sql
--
-- Column order matters where the program reads SELECT * by ordinal or inserts without a
-- column list. Keys are char(n) so that trailing blanks compare as on SQL Server; amounts are
-- numeric(18,4).

-- SQL Server's LEN: length without trailing blanks (CntCat lookups, AltaInsMp.9.vb:391).
CREATE FUNCTION len(text) RETURNS int
    LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$;

-------------------------------------------------------------------------------------------------
-- Tables
-------------------------------------------------------------------------------------------------

-- Parameters, row '0001'. GetString(2) = audited-month vector, one flag per month
-- (MenuPrincipal.6.vb:75-82, aPorcion.11.vb:382-391). CntPrm_Fol is the counter of FolioCnt.
CREATE TABLE CntPrm (
    CntPrm_Cve    char(4) PRIMARY KEY,      -- 0
    CntPrm_Nom    varchar(100),             -- 1
    CntPrm_VecAud varchar(250),             -- 2
    CntPrm_Fol    int                       -- 3
);

-- Chart of accounts: keys "XXXX", "XXXX XXXX", "XXXX XXXX XXXX", "XXXX XXXX XXXX XXXX";
-- GetString(1) = name (AltaInsMp.9.vb:337-347, LEFT/LEN lookups :391, :406).
CREATE TABLE CntCat (
    CntCat_Clave char(19) PRIMARY KEY,      -- 0
    CntCat_Nom   varchar(100)               -- 1
);

-- Journal types: GetString(1) = description (aPorcion.12.vb:182-191), then one folio counter
-- per month for sp_Folio01Cnt .. sp_Folio12Cnt.
CREATE TABLE CntTipPol (
    CntTipPol_Clave char(2) PRIMARY KEY,    -- 0
    CntTipPol_Des   varchar(80),            -- 1
    CntTipPol_Fol01 int, CntTipPol_Fol02 int, CntTipPol_Fol03 int, CntTipPol_Fol04 int,
    CntTipPol_Fol05 int, CntTipPol_Fol06 int, CntTipPol_Fol07 int, CntTipPol_Fol08 int,
    CntTipPol_Fol09 int, CntTipPol_Fol10 int, CntTipPol_Fol11 int, CntTipPol_Fol12 int  -- 2-13
);

-- Journal headers. 17 values in the column-less INSERT (aPorcion.12.vb:30, PorPeso.6.vb:144,
-- PorPorcion.7.vb:198, ProdRen.3.vb:384); no other statement names a column.
CREATE TABLE CntPol (
    CntPol_Clave char(10) PRIMARY KEY,      -- 0  type(2) + month(2) + folio(6)
    CntPol_Tip   char(2),                   -- 1  "PT"
    CntPol_Mes   char(2),                   -- 2  "01".."12"
    CntPol_Fol   char(6),                   -- 3
    CntPol_Fec   timestamp,                 -- 4
    CntPol_Ori   varchar(3),                -- 5  "INV"
    CntPol_S06   varchar(50), CntPol_S07 varchar(50), CntPol_S08 varchar(50),
    CntPol_S09   varchar(50), CntPol_S10 varchar(50), CntPol_S11 varchar(50),
    CntPol_S12   varchar(50),               -- 6-12
    CntPol_Des   varchar(150),              -- 13 CntTipPol description
    CntPol_N14   numeric(18,4),             -- 14 (1)
    CntPol_S15   varchar(50),               -- 15
    CntPol_S16   varchar(50)                -- 16
);

-- Journal lines. Inserted with a column list (aPorcion.12.vb:144); parameter sizes give the
-- lengths (Char 19/100/150/8/36/20).
CREATE TABLE CntCdx (
    CntCdx_Clave char(10),                  -- CntPol_Clave
    CntCdx_Cta   char(19),
    CntCdx_Nom   varchar(100),
    CntCdx_Des   varchar(150),
    CntCdx_Ref   varchar(8),
    CntCdx_Deb   numeric(18,4),
    CntCdx_Hab   numeric(18,4),
    CntCdx_Uuid  varchar(36),
    CntCdx_Rfc   varchar(20),
    CntCdx_Tc    numeric(18,4)
);
CREATE INDEX CntCdx_Clave_ix ON CntCdx (CntCdx_Clave);

-------------------------------------------------------------------------------------------------
-- Views
-------------------------------------------------------------------------------------------------

-- Journal lines under the names the grids and the CntCdx INSERT parameters use
-- (aPorcion.11.vb:510-557; probed with aCve = 'AAAAAAAAAA' for an empty table).
CREATE VIEW vwPolCdx AS
SELECT CntCdx_Clave AS aCve, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes,
       CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab, CntCdx_Ref AS aRef, CntCdx_Uuid AS aUuidCdx,
       CntCdx_Rfc AS aRfcCdx, CntCdx_Tc AS aTcCdx
FROM CntCdx;

-------------------------------------------------------------------------------------------------
-- Stored procedures, called by the stand-in as SELECT * FROM name(args)
-------------------------------------------------------------------------------------------------

-- EXEC dbo.sp_FolioMMCnt 'PT' (MM = operating month, aPorcion.12.vb:85-113): add 1 to the
-- month's folio of the journal type and return it; no row for an unknown type.
CREATE FUNCTION sp_folio01cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol01 = COALESCE(CntTipPol_Fol01, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol01 $$;
CREATE FUNCTION sp_folio02cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol02 = COALESCE(CntTipPol_Fol02, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol02 $$;
CREATE FUNCTION sp_folio03cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol03 = COALESCE(CntTipPol_Fol03, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol03 $$;
CREATE FUNCTION sp_folio04cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol04 = COALESCE(CntTipPol_Fol04, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol04 $$;
CREATE FUNCTION sp_folio05cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol05 = COALESCE(CntTipPol_Fol05, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol05 $$;
CREATE FUNCTION sp_folio06cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol06 = COALESCE(CntTipPol_Fol06, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol06 $$;
CREATE FUNCTION sp_folio07cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol07 = COALESCE(CntTipPol_Fol07, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol07 $$;
CREATE FUNCTION sp_folio08cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol08 = COALESCE(CntTipPol_Fol08, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol08 $$;
CREATE FUNCTION sp_folio09cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol09 = COALESCE(CntTipPol_Fol09, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol09 $$;
CREATE FUNCTION sp_folio10cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol10 = COALESCE(CntTipPol_Fol10, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol10 $$;
CREATE FUNCTION sp_folio11cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol11 = COALESCE(CntTipPol_Fol11, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol11 $$;
CREATE FUNCTION sp_folio12cnt(tip text) RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntTipPol SET CntTipPol_Fol12 = COALESCE(CntTipPol_Fol12, 0) + 1
    WHERE CntTipPol_Clave = CAST(tip AS bpchar) RETURNING CntTipPol_Fol12 $$;

-- EXEC dbo.FolioCnt (aPorcion.2.vb:146, never executed): general folio on CntPrm '0001'.
CREATE FUNCTION foliocnt() RETURNS SETOF int LANGUAGE sql AS $$
    UPDATE CntPrm SET CntPrm_Fol = COALESCE(CntPrm_Fol, 0) + 1
    WHERE CntPrm_Cve = '0001' RETURNING CntPrm_Fol $$;

-- EXEC sp_NomMayor/sp_NomSub/sp_NomSubSub/sp_NomSubSubSub @Clave (AltaInsMp.9.vb:311-325):
-- the name of the account with that key (as CntCat ord 1), and NO row when the account does
-- not exist (the caller tests ExecuteScalar for Nothing). A NULL name comes back as '', which
-- the caller also reads as "no account" (a NULL would make it throw).
-- major account, key of 4 characters
CREATE FUNCTION sp_nommayor(clave text) RETURNS SETOF text LANGUAGE sql STABLE AS $$
    SELECT COALESCE(CAST(CntCat_Nom AS text), '') FROM CntCat WHERE CntCat_Clave = CAST(clave AS bpchar) $$;
-- subaccount, 9 characters
CREATE FUNCTION sp_nomsub(clave text) RETURNS SETOF text LANGUAGE sql STABLE AS $$
    SELECT COALESCE(CAST(CntCat_Nom AS text), '') FROM CntCat WHERE CntCat_Clave = CAST(clave AS bpchar) $$;
-- sub-subaccount, 14 characters
CREATE FUNCTION sp_nomsubsub(clave text) RETURNS SETOF text LANGUAGE sql STABLE AS $$
    SELECT COALESCE(CAST(CntCat_Nom AS text), '') FROM CntCat WHERE CntCat_Clave = CAST(clave AS bpchar) $$;
-- sub-sub-subaccount, 19 characters
CREATE FUNCTION sp_nomsubsubsub(clave text) RETURNS SETOF text LANGUAGE sql STABLE AS $$
    SELECT COALESCE(CAST(CntCat_Nom AS text), '') FROM CntCat WHERE CntCat_Clave = CAST(clave AS bpchar) $$;

-------------------------------------------------------------------------------------------------
-- Rows the program cannot start a job without
-------------------------------------------------------------------------------------------------

-- Parameters: no month audited.
INSERT INTO CntPrm VALUES ('0001', '', repeat('0', 24), 0);

-- The journal type the yield jobs post ("PT", aPorcion.12.vb), counters 0.
INSERT INTO CntTipPol VALUES ('PT', 'POLIZA DE TRASPASO', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
