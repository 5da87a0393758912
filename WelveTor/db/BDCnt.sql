-- BDCnt: accounting tables, view and procedures that the payroll reads and writes.
CREATE TABLE CntVersion (CntVersion_Vector char(100))
GO
INSERT INTO CntVersion VALUES ('111111111111')
GO
CREATE TABLE CntPrm (
CntPrm_Cve char(4) NOT NULL PRIMARY KEY,
CntPrm_Nom char(80),
CntPrm_VecAud char(12))
GO
-- The row '0001' that the payroll reads; no month audited.
INSERT INTO CntPrm VALUES ('0001', '', '000000000000')
GO
CREATE TABLE CntCat (
CntCat_Clave varchar(19) NOT NULL PRIMARY KEY,
CntCat_Nom char(100))
GO
CREATE TABLE CntTipPol (
CntTipPol_Clave char(2) NOT NULL PRIMARY KEY,
CntTipPol_Des char(80),
CntTipPol_Fol01 int, CntTipPol_Fol02 int, CntTipPol_Fol03 int, CntTipPol_Fol04 int,
CntTipPol_Fol05 int, CntTipPol_Fol06 int, CntTipPol_Fol07 int, CntTipPol_Fol08 int,
CntTipPol_Fol09 int, CntTipPol_Fol10 int, CntTipPol_Fol11 int, CntTipPol_Fol12 int)
GO
CREATE TABLE CntPol (
CntPol_Clave char(10) NOT NULL PRIMARY KEY,
CntPol_TipPol char(2),
CntPol_Mes char(2),
CntPol_Fol char(6),
CntPol_Fec datetime,
CntPol_Ori char(3),
CntPol_Ref1 char(80),
CntPol_Ref2 char(80),
CntPol_Ref3 char(80),
CntPol_Ref4 char(80),
CntPol_Ref5 char(80),
CntPol_Ref6 char(80),
CntPol_Ref7 char(80),
CntPol_Des char(150),
CntPol_Sta int,
CntPol_Mon char(2),
CntPol_Can char(1))
GO
CREATE TABLE CntCdx (
CntCdx_Con int PRIMARY KEY IDENTITY,
CntCdx_Clave char(10),
CntCdx_Cta char(19),
CntCdx_Nom char(100),
CntCdx_Des char(150),
CntCdx_Ref char(8),
CntCdx_Deb decimal(18,2),
CntCdx_Hab decimal(18,2),
CntCdx_Uuid char(36),
CntCdx_Rfc char(20),
CntCdx_Tc decimal(18,4))
GO
CREATE VIEW vwPolCdx AS SELECT CntCdx_Clave AS aCve, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes,
CntCdx_Ref AS aRef, CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab, CntCdx_Uuid AS aUuidCdx, CntCdx_Rfc AS aRfcCdx,
CntCdx_Tc AS aTcCdx FROM CntCdx
GO
CREATE PROCEDURE dbo.sp_NomMayor @Cta varchar(19) AS
SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = LEFT(@Cta, 4);
GO
CREATE PROCEDURE dbo.sp_NomSub @Cta varchar(19) AS
SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = LEFT(@Cta, 9);
GO
CREATE PROCEDURE dbo.sp_NomSubSub @Cta varchar(19) AS
SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = LEFT(@Cta, 14);
GO
CREATE PROCEDURE dbo.sp_NomSubSubSub @Cta varchar(19) AS
SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = LEFT(@Cta, 19);
GO
CREATE PROCEDURE dbo.sp_Folio01Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol01 = COALESCE(CntTipPol_Fol01, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol01 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio02Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol02 = COALESCE(CntTipPol_Fol02, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol02 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio03Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol03 = COALESCE(CntTipPol_Fol03, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol03 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio04Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol04 = COALESCE(CntTipPol_Fol04, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol04 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio05Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol05 = COALESCE(CntTipPol_Fol05, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol05 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio06Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol06 = COALESCE(CntTipPol_Fol06, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol06 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio07Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol07 = COALESCE(CntTipPol_Fol07, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol07 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio08Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol08 = COALESCE(CntTipPol_Fol08, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol08 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio09Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol09 = COALESCE(CntTipPol_Fol09, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol09 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio10Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol10 = COALESCE(CntTipPol_Fol10, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol10 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio11Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol11 = COALESCE(CntTipPol_Fol11, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol11 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
CREATE PROCEDURE dbo.sp_Folio12Cnt @TipPol varchar(2) AS
UPDATE CntTipPol SET CntTipPol_Fol12 = COALESCE(CntTipPol_Fol12, 0) + 1 WHERE CntTipPol_Clave = @TipPol;
SELECT CntTipPol_Fol12 FROM CntTipPol WHERE CntTipPol_Clave = @TipPol;
GO
