-- BDNom: base schema before step 1 of ClaActBDNom (NomVersion seeded so that AutVerNom runs its 47 steps), with the
-- rows '0001' of NomPrm, NomFol and NomIms that the program only reads and updates.
CREATE TABLE NomVersion (NomVersion_Vector char(100))
GO
INSERT INTO NomVersion VALUES ('00000000000000000000000000000000000000000000000')
GO
CREATE TABLE NomPrm (
NomPrm_Cve char(4) NOT NULL PRIMARY KEY,
NomPrm_Per char(2),
NomPrm_Dom char(80),
NomPrm_Col char(80),
NomPrm_Ciu char(3),
NomPrm_Rfc char(20),
NomPrm_Tca decimal(18,4),
NomPrm_Res07 char(20),
NomPrm_Res08 char(20),
NomPrm_Res09 char(20),
NomPrm_Res10 char(20),
NomPrm_VecNom char(100),
NomPrm_Agu decimal(18,2),
NomPrm_Pri decimal(18,2),
NomPrm_Cp char(10),
NomPrm_Fol char(20),
NomPrm_Tel char(60),
NomPrm_Fax char(60),
NomPrm_Ema char(60),
NomPrm_Ims char(20),
NomPrm_Inf char(20),
NomPrm_Zon char(2),
NomPrm_NomCom char(150),
NomPrm_SalMin decimal(18,2),
NomPrm_SalMinDf decimal(18,2),
NomPrm_FecSalMin datetime,
NomPrm_FacDiaMes decimal(18,4),
NomPrm_Ispt char(2),
NomPrm_Imss char(2),
NomPrm_Ord char(2),
NomPrm_Sep char(2),
NomPrm_Vac char(2),
NomPrm_FolNom int,
NomPrm_Ban char(2),
NomPrm_TipPol char(2),
NomPrm_CtaSub char(19),
NomPrm_NomCtaSub char(80),
NomPrm_RecNom char(3),
NomPrm_EtiNom char(3),
NomPrm_ImpPtu decimal(18,2),
NomPrm_TopPtu decimal(18,2),
NomPrm_PorTopPtu decimal(18,2),
NomPrm_DiasPptu decimal(18,2),
NomPrm_DiasCptu decimal(18,2),
NomPrm_PorcDia decimal(18,2),
NomPrm_PorcImp decimal(18,2),
NomPrm_PathWord char(150),
NomPrm_ArcExt char(1),
NomPrm_DiaBasAgu decimal(18,2),
NomPrm_NomCont char(80),
NomPrm_NomTest char(80),
NomPrm_ForLiq char(3),
NomPrm_NomRepLeg char(80),
NomPrm_RfcRepLeg char(20),
NomPrm_ForCred char(3),
NomPrm_ForTarj char(3),
NomPrm_ForTarTie char(3),
NomPrm_ForEtiTar char(3),
NomPrm_EntFed char(2),
NomPrm_DiasInc decimal(18,2),
NomPrm_VecRep char(250),
NomPrm_SueIni decimal(18,2),
NomPrm_SueInc decimal(18,2),
NomPrm_SueFac decimal(18,2))
GO
INSERT INTO NomPrm VALUES ('0001', '01', '', '', '', '', 1, '', '', '', '', '', 0, 0, '', '', '', '', '', '', '', '0', '', 0, 0, '20260101', 0,
'', '', '', '', '', 0, '', '', '', '', '', '', 0, 0, 0, 0, 0, 0, 0, '', '0', 0, '', '', '', '', '', '', '', '', '', '0', 0, '', 0, 0, 0)
GO
CREATE TABLE NomFol (
NomFol_Cve char(4) NOT NULL PRIMARY KEY,
NomFol_01 int, NomFol_02 int, NomFol_03 int, NomFol_04 int, NomFol_05 int,
NomFol_06 int, NomFol_07 int, NomFol_08 int, NomFol_09 int, NomFol_10 int,
NomFol_11 int, NomFol_12 int, NomFol_13 int, NomFol_14 int, NomFol_15 int,
NomFol_16 int, NomFol_17 int, NomFol_18 int, NomFol_19 int, NomFol_20 int,
NomFol_21 int, NomFol_22 int, NomFol_23 int, NomFol_24 int, NomFol_25 int)
GO
INSERT INTO NomFol VALUES ('0001', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
CREATE TABLE NomEmp (
NomEmp_Cve char(5) NOT NULL PRIMARY KEY,
NomEmp_Rfc char(15),
NomEmp_Psw char(20),
NomEmp_Nom char(30),
NomEmp_ApePat char(20),
NomEmp_ApeMat char(20),
NomEmp_Dom char(80),
NomEmp_Ext char(5),
NomEmp_Int char(5),
NomEmp_Col char(80),
NomEmp_Ciu char(3),
NomEmp_Cp char(5),
NomEmp_CmbImg char(80),
NomEmp_Tel char(30),
NomEmp_Ema char(60),
NomEmp_Imss char(20),
NomEmp_Curp char(20),
NomEmp_Pue char(3),
NomEmp_Dep char(3),
NomEmp_Gpo char(3),
NomEmp_FecNac datetime,
NomEmp_CiuNac char(3),
NomEmp_CtaBan char(19),
NomEmp_CmbTra varchar(2),
NomEmp_CmbPla varchar(2),
NomEmp_CmbTip varchar(2),
NomEmp_CmbTur varchar(2),
NomEmp_CmbEmp varchar(2),
NomEmp_CmbClaIms varchar(2),
NomEmp_CmbSex varchar(2),
NomEmp_CmbEdoCiv varchar(2),
NomEmp_CmbUniBas varchar(2),
NomEmp_Can decimal(18,2),
NomEmp_CmbBasSue varchar(2),
NomEmp_SuePer decimal(18,2),
NomEmp_SueInt decimal(18,2),
NomEmp_FecIng datetime,
NomEmp_StaBaj char(1),
NomEmp_FecBaj datetime,
NomEmp_FecMod datetime,
NomEmp_TipSan varchar(2),
NomEmp_CasEme char(80),
NomEmp_TelEme char(30),
NomEmp_ClaCon char(3),
NomEmp_IsptFavor decimal(18,2),
NomEmp_IsptSaldo decimal(18,2),
NomEmp_DiasTrab decimal(18,2),
NomEmp_IngAnual decimal(18,2),
NomEmp_Padre char(80),
NomEmp_FenPad datetime,
NomEmp_Madre char(80),
NomEmp_FenMad datetime,
NomEmp_EntFed char(2),
NomEmp_Umf char(10))
GO
CREATE TABLE NomPue (
NomPue_Cve char(3) NOT NULL PRIMARY KEY,
NomPue_Des char(80),
NomPue_Sue decimal(18,2),
NomPue_Hrs decimal(18,2),
NomPue_Bas char(1),
NomPue_SueHor decimal(18,2),
NomPue_Can decimal(18,2))
GO
CREATE TABLE NomDep (
NomDep_Cve char(3) NOT NULL PRIMARY KEY,
NomDep_Des char(80),
NomDep_Cec char(3))
GO
CREATE TABLE NomCec (
NomCec_Clave char(3) NOT NULL PRIMARY KEY,
NomCec_Nombre char(80))
GO
CREATE TABLE NomCla (
NomCla_Cve char(3) NOT NULL PRIMARY KEY,
NomCla_Des char(80))
GO
CREATE TABLE NomGpo (
NomGpo_Cve char(3) NOT NULL PRIMARY KEY,
NomGpo_Des char(80))
GO
CREATE TABLE NomRep (
NomRep_Cve char(3) NOT NULL PRIMARY KEY,
NomRep_Des char(80))
GO
CREATE TABLE NomCto (
NomCto_Cve char(3) NOT NULL PRIMARY KEY,
NomCto_Des char(80))
GO
CREATE TABLE NomMon (
NomMon_Mon char(1) NOT NULL PRIMARY KEY,
NomMon_Des char(80))
GO
CREATE TABLE NomCiu (
NomCiu_Cve char(3) NOT NULL PRIMARY KEY,
NomCiu_Ciu char(80),
NomCiu_Edo char(80))
GO
CREATE TABLE NomBan (
NomBan_Num char(2) NOT NULL PRIMARY KEY,
NomBan_Nom char(80),
NomBan_Suc char(80),
NomBan_CtaBco char(20),
NomBan_CtaCnt char(19),
NomBan_Fol int,
NomBan_Mon char(1),
NomBan_CtaCom char(19),
NomBan_DigFol int,
NomBan_Logo char(150),
NomBan_Che char(3),
NomBan_MaxMov int,
NomBan_For char(3),
NomBan_NumCli char(20),
NomBan_NumSuc char(10),
NomBan_Ban char(3))
GO
CREATE TABLE NomPat (
NomPat_Cve char(3) NOT NULL PRIMARY KEY,
NomPat_Suc char(80),
NomPat_Dom char(80),
NomPat_Ciu char(80),
NomPat_Cp char(5),
NomPat_Giro char(80),
NomPat_Rfc char(20),
NomPat_Imss char(20),
NomPat_Prima decimal(18,5),
NomPat_Area char(2))
GO
CREATE TABLE NomIms (
NomIms_Cve char(4) NOT NULL PRIMARY KEY,
NomIms_RtPa decimal(18,4), NomIms_RtEm decimal(18,4), NomIms_RtGo decimal(18,4),
NomIms_H3Pa decimal(18,4), NomIms_H3Em decimal(18,4), NomIms_H3Go decimal(18,4),
NomIms_M3Pa decimal(18,4), NomIms_M3Em decimal(18,4), NomIms_M3Go decimal(18,4),
NomIms_EmDiPa decimal(18,4), NomIms_EmDiEm decimal(18,4), NomIms_EmDiGo decimal(18,4),
NomIms_EmPePa decimal(18,4), NomIms_EmPeEm decimal(18,4), NomIms_EmPeGo decimal(18,4),
NomIms_IvPa decimal(18,4), NomIms_IvEm decimal(18,4), NomIms_IvGo decimal(18,4),
NomIms_GuPa decimal(18,4), NomIms_GuEm decimal(18,4), NomIms_GuGo decimal(18,4),
NomIms_CvPa decimal(18,4), NomIms_CvEm decimal(18,4), NomIms_CvGo decimal(18,4),
NomIms_RePa decimal(18,4), NomIms_ReEm decimal(18,4), NomIms_ReGo decimal(18,4),
NomIms_ToEm decimal(18,4), NomIms_ToIv decimal(18,4), NomIms_ToIn decimal(18,4), NomIms_ToSa decimal(18,4))
GO
INSERT INTO NomIms VALUES ('0001', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
CREATE TABLE NomCon (
NomCon_Con int PRIMARY KEY IDENTITY,
NomCon_Cve char(1),
NomCon_Pos char(2),
NomCon_Cid char(3),
NomCon_Des char(80),
NomCon_Uni char(1),
NomCon_Sue char(1),
NomCon_Hab char(1),
NomCon_Fac decimal(18,4),
NomCon_Vec char(100),
NomCon_Tip char(1),
NomCon_Fol char(2),
NomCon_Mod char(1),
NomCon_Ptu char(1),
NomCon_Ing char(1),
NomCon_Dem char(2))
GO
CREATE TABLE NomPno (
NomPno_Fol char(8) NOT NULL PRIMARY KEY,
NomPno_Fe1 datetime,
NomPno_Fe2 datetime,
NomPno_Tab char(1),
NomPno_Imp decimal(18,2),
NomPno_Sta char(1),
NomPno_Des char(80),
NomPno_Fec datetime,
NomPno_Mes char(2))
GO
CREATE TABLE NomNom (
NomNom_Con int PRIMARY KEY IDENTITY,
NomNom_Fec1 datetime,
NomNom_Fec2 datetime,
NomNom_Emp char(5),
NomNom_Pag char(1),
NomNom_Cla char(3),
NomNom_Dep char(3),
NomNom_Pue char(3),
NomNom_Tip char(1),
NomNom_Pos char(2),
NomNom_Can decimal(18,2),
NomNom_Uni char(10),
NomNom_Unit decimal(18,2),
NomNom_Sta char(1),
NomNom_Sub decimal(18,2),
NomNom_Fol char(10),
NomNom_Ncon char(80),
NomNom_Fij decimal(18,2),
NomNom_FolNom char(8),
NomNom_Ext decimal(18,2),
NomNom_Fec datetime,
NomNom_Exe decimal(18,2),
NomNom_Mes char(2),
NomNom_Bim char(2),
NomNom_Tri char(2))
GO
CREATE TABLE NomCxc (
NomCxc_Cve char(10) NOT NULL PRIMARY KEY,
NomCxc_Fol char(2),
NomCxc_Num char(8),
NomCxc_Emp char(5),
NomCxc_Imp decimal(18,2),
NomCxc_Pag decimal(18,2),
NomCxc_Fec datetime,
NomCxc_Tca decimal(18,4),
NomCxc_Tip char(1),
NomCxc_Pos char(2),
NomCxc_Des char(80))
GO
CREATE TABLE NomCdx (
NomCdx_Cve char(10),
NomCdx_Fol char(2),
NomCdx_Num char(8),
NomCdx_Emp char(5),
NomCdx_Nat char(1),
NomCdx_Deb decimal(18,2),
NomCdx_Hab decimal(18,2),
NomCdx_Fec datetime,
NomCdx_Des char(80))
GO
CREATE TABLE NomCxp (
NomCxp_Cve char(10) NOT NULL PRIMARY KEY,
NomCxp_Fol char(2),
NomCxp_Num char(8),
NomCxp_Emp char(5),
NomCxp_Imp decimal(18,2),
NomCxp_Fec datetime,
NomCxp_Tca decimal(18,4),
NomCxp_Tip char(1),
NomCxp_Pos char(2),
NomCxp_Des char(80))
GO
CREATE TABLE NomCd2 (
NomCd2_Cve char(10),
NomCd2_Fol char(2),
NomCd2_Num char(8),
NomCd2_Emp char(5),
NomCd2_Nat char(1),
NomCd2_Deb decimal(18,2),
NomCd2_Hab decimal(18,2),
NomCd2_Fec datetime,
NomCd2_Des char(80))
GO
CREATE TABLE NomAbm (
NomAbm_Con int PRIMARY KEY IDENTITY,
NomAbm_Emp char(5),
NomAbm_Sta char(1),
NomAbm_Pue char(3),
NomAbm_FecMov datetime,
NomAbm_FecAct datetime,
NomAbm_SueDia decimal(18,2),
NomAbm_SueInt decimal(18,2))
GO
CREATE TABLE NomInc (
NomInc_Cve char(10) NOT NULL PRIMARY KEY,
NomInc_Emp char(5),
NomInc_Fei datetime,
NomInc_Fef datetime,
NomInc_Dia int,
NomInc_Tip char(1),
NomInc_SalInt decimal(18,2))
GO
CREATE TABLE NomPro (
NomPro_Con int PRIMARY KEY IDENTITY,
NomPro_Cve char(3),
NomPro_Emp char(5),
NomPro_Cla char(3),
NomPro_Dep char(3),
NomPro_Pue char(3),
NomPro_Gpo char(3),
NomPro_Con0 char(2),
NomPro_Con1 char(2),
NomPro_Con2 char(2),
NomPro_Con3 char(2),
NomPro_Con4 char(2),
NomPro_Can0 decimal(18,2),
NomPro_Can1 decimal(18,2),
NomPro_Can2 decimal(18,2),
NomPro_Can3 decimal(18,2),
NomPro_Can4 decimal(18,2))
GO
CREATE TABLE NomPrc (
NomPrc_Con int PRIMARY KEY IDENTITY,
NomPrc_Cve char(3),
NomPrc_Tab char(1),
NomPrc_Des char(80))
GO
CREATE TABLE NomTab (
NomTab_Con int PRIMARY KEY IDENTITY,
NomTab_Cve char(4),
NomTab_Pos char(2),
NomTab_Inf decimal(18,2),
NomTab_Sup decimal(18,2),
NomTab_Fij decimal(18,2),
NomTab_Por decimal(18,4))
GO
CREATE TABLE NomSub (
NomSub_Con int PRIMARY KEY IDENTITY,
NomSub_Cve char(4),
NomSub_Pos char(2),
NomSub_Inf decimal(18,2),
NomSub_Sup decimal(18,2),
NomSub_Fij decimal(18,2))
GO
CREATE TABLE NomTac (
NomTac_Con int PRIMARY KEY IDENTITY,
NomTac_Cla char(3),
NomTac_Dep char(3),
NomTac_Tip char(1),
NomTac_Pos char(2),
NomTac_Cnt char(19))
GO
CREATE TABLE NomVac (
NomVac_Con int PRIMARY KEY IDENTITY,
NomVac_Cve char(2),
NomVac_Vac decimal(18,2),
NomVac_Agu decimal(18,2),
NomVac_Pri decimal(18,2))
GO
CREATE TABLE NomCt2 (
NomCt2_Con int PRIMARY KEY IDENTITY,
NomCt2_Cve char(4),
NomCt2_Pos char(2),
NomCt2_Nom char(20),
NomCt2_Des char(80))
GO
CREATE TABLE NomEys (
NomEys_Dia char(3),
NomEys_Num char(5),
NomEys_Pue char(3),
NomEys_Tip char(1),
NomEys_Fec datetime,
NomEys_Fen datetime,
NomEys_Fsa datetime,
NomEys_Hen char(8),
NomEys_Hsa char(8),
NomEys_Htr decimal(18,4))
GO
CREATE TABLE NomSeguridad (
NomSeguridad_Con int PRIMARY KEY IDENTITY,
NomSeguridad_Fec datetime,
NomSeguridad_Usu char(10),
NomSeguridad_Nom char(80),
NomSeguridad_Tip char(1),
NomSeguridad_Act char(250))
GO
CREATE TABLE EysSeguridad (
EysSeguridad_Con int PRIMARY KEY IDENTITY,
EysSeguridad_Fec datetime,
EysSeguridad_Usu char(10),
EysSeguridad_Nom char(80),
EysSeguridad_Tip char(1),
EysSeguridad_Act char(250))
GO
CREATE VIEW vwTab AS SELECT NomTab_Con AS aCon, NomTab_Cve AS aCve, LEFT(NomTab_Cve, 2) AS aTab, NomTab_Pos AS aPos,
NomTab_Inf AS aInf, NomTab_Sup AS aSup, NomTab_Fij AS aFij, NomTab_Por AS aPor FROM NomTab
GO
CREATE VIEW vwSub AS SELECT NomSub_Con AS aCon, NomSub_Cve AS aCve, LEFT(NomSub_Cve, 2) AS aTab, NomSub_Pos AS aPos,
NomSub_Inf AS aInf, NomSub_Sup AS aSup, NomSub_Fij AS aFij FROM NomSub
GO
CREATE VIEW vwVac AS SELECT NomVac_Con AS aCon, NomVac_Cve AS aCve, NomVac_Vac AS aVac, NomVac_Agu AS aAgu,
NomVac_Pri AS aPri FROM NomVac
GO
CREATE VIEW vwTac AS SELECT NomTac.NomTac_Con AS aCon, NomTac.NomTac_Cla AS aCve, NomTac.NomTac_Cla AS aCla,
NomCla.NomCla_Des AS aDcla, NomTac.NomTac_Dep AS aDep, NomDep.NomDep_Des AS aDdep, NomTac.NomTac_Tip AS aTip, '-' AS aDtip,
NomTac.NomTac_Pos AS aPos, '-' AS aDpos, NomTac.NomTac_Cnt AS aCnt, '-' AS aDcnt
FROM NomTac LEFT OUTER JOIN NomCla ON NomTac.NomTac_Cla = NomCla.NomCla_Cve
LEFT OUTER JOIN NomDep ON NomTac.NomTac_Dep = NomDep.NomDep_Cve
GO
CREATE VIEW vwPrc AS SELECT NomPrc_Con AS aCon, NomPrc_Cve AS aCve, NomPrc_Tab AS aTab, '-' AS aNtab,
NomPrc_Des AS aDes FROM NomPrc
GO
CREATE VIEW vwCt2 AS SELECT NomCt2_Con AS aCon, NomCt2_Cve AS aCve, '-' AS aNcve, NomCt2_Pos AS aPos,
NomCt2_Nom AS aNom, NomCt2_Des AS aDes FROM NomCt2
GO
CREATE VIEW vwDep AS SELECT NomDep.NomDep_Cve AS aCve, NomDep.NomDep_Des AS aDes, NomDep.NomDep_Cec AS aCec,
NomCec.NomCec_Nombre AS aNcc, 0 AS aTmh, 0 AS aTmm, 0 AS aTvh, 0 AS aTvm, 0 AS aTnh, 0 AS aTnm, 0 AS aTth, 0 AS aTtm,
0.00 AS aImpH, 0.00 AS aImpM FROM NomDep LEFT OUTER JOIN NomCec ON NomDep.NomDep_Cec = NomCec.NomCec_Clave
GO
CREATE VIEW vwPue AS SELECT NomPue_Cve AS aCve, NomPue_Des AS aDes, NomPue_Sue AS aSue, NomPue_Hrs AS aHrs,
NomPue_SueHor AS aSueHor, NomPue_Bas AS aBas, NomPue_Can AS aCan FROM NomPue
GO
CREATE VIEW vwCto AS SELECT NomCto_Cve AS aCve, NomCto_Des AS aDes FROM NomCto
GO
CREATE VIEW vwRep AS SELECT NomRep_Cve AS aCve, NomRep_Des AS aDes FROM NomRep
GO
CREATE VIEW vwCar AS SELECT NomRep_Cve AS aCve, NomRep_Des AS aDes FROM NomRep
GO
CREATE VIEW vwInc AS SELECT NomInc_Cve AS aCve, NomInc_Emp AS aEmp, '-' AS aNomc, NomInc_Fei AS aFei,
NomInc_Fef AS aFef, NomInc_Dia AS aDia, NomInc_Dia AS aDias, NomInc_Tip AS aTip, '-' AS aDtip,
NomInc_SalInt AS aSalInt FROM NomInc
GO
CREATE VIEW vwImp AS SELECT NomNom_FolNom AS aFolNom, NomNom_Tip AS aTip, NomNom_Emp AS aEmp, '-' AS aNemp,
SUM(NomNom_Ext) AS aTot FROM NomNom GROUP BY NomNom_FolNom, NomNom_Tip, NomNom_Emp
GO
CREATE VIEW vwImpTot AS SELECT NomNom_FolNom AS aFolNom, NomNom_Tip AS aTip, NomNom_Emp AS aEmp,
SUM(NomNom_Ext) AS aTot FROM NomNom GROUP BY NomNom_FolNom, NomNom_Tip, NomNom_Emp
GO
CREATE VIEW vwAplCon AS SELECT NomNom_FolNom AS aFolNom, NomNom_Sta AS aSta, NomNom_Cla AS aCla, NomNom_Dep AS aDep,
NomNom_Tip AS aTip, NomNom_Pos AS aPos, SUM(NomNom_Ext) AS aTot, SUM(NomNom_Sub) AS aSub, '-' AS aCta, '-' AS aNom
FROM NomNom GROUP BY NomNom_FolNom, NomNom_Sta, NomNom_Cla, NomNom_Dep, NomNom_Tip, NomNom_Pos
GO
CREATE VIEW vwPtu AS SELECT NomNom.NomNom_Emp AS aEmp, NomNom.NomNom_Tip AS aCve, NomNom.NomNom_Pos AS aPos,
NomCon.NomCon_Uni AS aUni, NomCon.NomCon_Ptu AS aPtu, NomNom.NomNom_Can AS aCan, NomNom.NomNom_Ext AS aExt,
NomNom.NomNom_Sta AS aSta FROM NomNom INNER JOIN NomCon
ON NomNom.NomNom_Tip = NomCon.NomCon_Cve AND NomNom.NomNom_Pos = NomCon.NomCon_Pos
GO
CREATE VIEW vwNomNe AS SELECT NomNom_FolNom AS aFol, COUNT(DISTINCT NomNom_Emp) AS aNemp FROM NomNom
GROUP BY NomNom_FolNom
GO
CREATE VIEW vwCdxSum AS SELECT NomCdx.NomCdx_Cve AS aCve, NomCdx.NomCdx_Fol AS aFol, NomCdx.NomCdx_Num AS aNum,
NomCdx.NomCdx_Emp AS aEmp, '-' AS aNemp, NomCxc.NomCxc_Fec AS aFec, NomCxc.NomCxc_Imp AS aImp,
NomCxc.NomCxc_Tip AS aTip, NomCxc.NomCxc_Pos AS aPos, NomCxc.NomCxc_Des AS aNpos,
SUM(NomCdx.NomCdx_Deb) AS aDeb, SUM(NomCdx.NomCdx_Hab) AS aHab
FROM NomCdx INNER JOIN NomCxc ON NomCdx.NomCdx_Cve = NomCxc.NomCxc_Cve
GROUP BY NomCdx.NomCdx_Cve, NomCdx.NomCdx_Fol, NomCdx.NomCdx_Num, NomCdx.NomCdx_Emp, NomCxc.NomCxc_Fec,
NomCxc.NomCxc_Imp, NomCxc.NomCxc_Tip, NomCxc.NomCxc_Pos, NomCxc.NomCxc_Des
GO
CREATE VIEW vwNomina2 AS SELECT '-' AS aIngCve, '-' AS aIngNom, 0.00 AS aIngCan, '-' AS aIngUnid, 0.00 AS aIngUnit,
0.00 AS aIngExt, '-' AS aEgrCve, '-' AS aEgrNom, 0.00 AS aEgrCan, '-' AS aEgrUnid, 0.00 AS aEgrUnit,
0.00 AS aEgrExt, 0.00 AS aSub, 0.00 AS aNumI, 0.00 AS aNumE, 0.00 AS aIngGra, 0.00 AS aIngExe
FROM NomVersion WHERE 1 = 0
GO
CREATE PROCEDURE dbo.sp_Folio01 AS
UPDATE NomFol SET NomFol_01 = COALESCE(NomFol_01, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_01 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio02 AS
UPDATE NomFol SET NomFol_02 = COALESCE(NomFol_02, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_02 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio03 AS
UPDATE NomFol SET NomFol_03 = COALESCE(NomFol_03, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_03 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio04 AS
UPDATE NomFol SET NomFol_04 = COALESCE(NomFol_04, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_04 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio05 AS
UPDATE NomFol SET NomFol_05 = COALESCE(NomFol_05, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_05 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio06 AS
UPDATE NomFol SET NomFol_06 = COALESCE(NomFol_06, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_06 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio07 AS
UPDATE NomFol SET NomFol_07 = COALESCE(NomFol_07, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_07 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio08 AS
UPDATE NomFol SET NomFol_08 = COALESCE(NomFol_08, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_08 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio09 AS
UPDATE NomFol SET NomFol_09 = COALESCE(NomFol_09, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_09 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio10 AS
UPDATE NomFol SET NomFol_10 = COALESCE(NomFol_10, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_10 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio11 AS
UPDATE NomFol SET NomFol_11 = COALESCE(NomFol_11, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_11 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio12 AS
UPDATE NomFol SET NomFol_12 = COALESCE(NomFol_12, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_12 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio13 AS
UPDATE NomFol SET NomFol_13 = COALESCE(NomFol_13, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_13 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio14 AS
UPDATE NomFol SET NomFol_14 = COALESCE(NomFol_14, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_14 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio15 AS
UPDATE NomFol SET NomFol_15 = COALESCE(NomFol_15, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_15 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio16 AS
UPDATE NomFol SET NomFol_16 = COALESCE(NomFol_16, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_16 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio17 AS
UPDATE NomFol SET NomFol_17 = COALESCE(NomFol_17, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_17 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio18 AS
UPDATE NomFol SET NomFol_18 = COALESCE(NomFol_18, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_18 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio19 AS
UPDATE NomFol SET NomFol_19 = COALESCE(NomFol_19, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_19 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio20 AS
UPDATE NomFol SET NomFol_20 = COALESCE(NomFol_20, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_20 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio21 AS
UPDATE NomFol SET NomFol_21 = COALESCE(NomFol_21, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_21 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio22 AS
UPDATE NomFol SET NomFol_22 = COALESCE(NomFol_22, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_22 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio23 AS
UPDATE NomFol SET NomFol_23 = COALESCE(NomFol_23, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_23 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio24 AS
UPDATE NomFol SET NomFol_24 = COALESCE(NomFol_24, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_24 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_Folio25 AS
UPDATE NomFol SET NomFol_25 = COALESCE(NomFol_25, 0) + 1 WHERE NomFol_Cve = '0001';
SELECT NomFol_25 FROM NomFol WHERE NomFol_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_FolNom AS
UPDATE NomPrm SET NomPrm_FolNom = COALESCE(NomPrm_FolNom, 0) + 1 WHERE NomPrm_Cve = '0001';
SELECT NomPrm_FolNom FROM NomPrm WHERE NomPrm_Cve = '0001';
GO
CREATE PROCEDURE dbo.sp_AcumEmp3 @FechaInicio varchar(8), @FechaFinal varchar(8), @Emp varchar(5), @Tip varchar(1), @Sta varchar(1) AS
SELECT NomNom.NomNom_Emp AS aEmp, '-' AS aDemp, NomEmp.NomEmp_ClaCon AS aCla, NomCla.NomCla_Des AS aDcla,
NomEmp.NomEmp_Pue AS aPue, NomPue.NomPue_Des AS aDpue, NomEmp.NomEmp_Dep AS aDep, NomDep.NomDep_Des AS aDdep,
NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aDgpo, NomNom.NomNom_Tip AS aTip, NomNom.NomNom_Pos AS aPos,
CONCAT(NomNom.NomNom_Tip, NomNom.NomNom_Pos) AS aTco, '-' AS aDcon, SUM(NomNom.NomNom_Can) AS aCan,
SUM(NomNom.NomNom_Ext) AS aExt, NomEmp.NomEmp_Rfc AS aRfc, NomEmp.NomEmp_Imss AS aImss, NomEmp.NomEmp_Curp AS aCurp,
NomEmp.NomEmp_FecIng AS aFecIng, NomPue.NomPue_Sue AS aSueDia, NomEmp.NomEmp_SueInt AS aSueInt,
SUM(NomNom.NomNom_Sub) AS aSub, NomNom.NomNom_Uni AS aUni, NomNom.NomNom_Sta AS aSta, SUM(NomNom.NomNom_Exe) AS aExe
FROM NomNom INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol
INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve
INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve
INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve
INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve
INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve
WHERE NomNom.NomNom_Fec >= @FechaInicio AND NomNom.NomNom_Fec <= @FechaFinal AND NomNom.NomNom_Emp = @Emp
AND NomNom.NomNom_Tip = @Tip AND NomNom.NomNom_Sta = @Sta
GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_Tip, NomNom.NomNom_Pos, NomEmp.NomEmp_ClaCon, NomEmp.NomEmp_Pue,
NomEmp.NomEmp_Dep, NomEmp.NomEmp_Gpo, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomEmp.NomEmp_FecIng,
NomEmp.NomEmp_SueInt, NomCla.NomCla_Des, NomPue.NomPue_Des, NomDep.NomDep_Des, NomGpo.NomGpo_Des, NomPue.NomPue_Sue,
NomNom.NomNom_Uni, NomNom.NomNom_Sta
ORDER BY NomNom.NomNom_Pos;
GO
CREATE PROCEDURE dbo.sp_AcumEmp2 @Fec1 varchar(8), @Fec2 varchar(8), @Emp varchar(5), @Tip varchar(1), @Sta varchar(1) AS
SELECT NomNom.NomNom_Emp AS aEmp, NomNom.NomNom_Tip AS aTip, NomNom.NomNom_Pos AS aPos,
CONCAT(NomNom.NomNom_Tip, NomNom.NomNom_Pos) AS aTco, '-' AS aDcon, SUM(NomNom.NomNom_Can) AS aCan,
SUM(NomNom.NomNom_Ext) AS aExt, SUM(NomNom.NomNom_Sub) AS aSub, NomNom.NomNom_Uni AS aUni,
NomNom.NomNom_Sta AS aSta, SUM(NomNom.NomNom_Exe) AS aExe
FROM NomNom INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol
WHERE NomNom.NomNom_Fec >= @Fec1 AND NomNom.NomNom_Fec <= @Fec2 AND NomNom.NomNom_Emp = @Emp
AND NomNom.NomNom_Tip = @Tip AND NomNom.NomNom_Sta = @Sta
GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_Tip, NomNom.NomNom_Pos, NomNom.NomNom_Uni, NomNom.NomNom_Sta
ORDER BY NomNom.NomNom_Pos;
GO
CREATE PROCEDURE dbo.sp_AcumDepto @Fec1 varchar(8), @Fec2 varchar(8), @Dep varchar(3), @Tip varchar(1), @Sta varchar(1) AS
SELECT NomNom.NomNom_Dep AS aDep, NomNom.NomNom_Tip AS aTip, NomNom.NomNom_Pos AS aPos,
CONCAT(NomNom.NomNom_Tip, NomNom.NomNom_Pos) AS aTco, '-' AS aDcon, SUM(NomNom.NomNom_Can) AS aCan,
SUM(NomNom.NomNom_Ext) AS aExt, SUM(NomNom.NomNom_Sub) AS aSub, NomNom.NomNom_Uni AS aUni,
NomNom.NomNom_Sta AS aSta, SUM(NomNom.NomNom_Exe) AS aExe
FROM NomNom INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol
WHERE NomNom.NomNom_Fec >= @Fec1 AND NomNom.NomNom_Fec <= @Fec2 AND NomNom.NomNom_Dep = @Dep
AND NomNom.NomNom_Tip = @Tip AND NomNom.NomNom_Sta = @Sta
GROUP BY NomNom.NomNom_Dep, NomNom.NomNom_Tip, NomNom.NomNom_Pos, NomNom.NomNom_Uni, NomNom.NomNom_Sta
ORDER BY NomNom.NomNom_Pos;
GO
CREATE PROCEDURE dbo.sp_AcumTot2 @Fec1 varchar(8), @Fec2 varchar(8), @Tip varchar(1), @Sta varchar(1) AS
SELECT NomNom.NomNom_Tip AS aTip, NomNom.NomNom_Pos AS aPos,
CONCAT(NomNom.NomNom_Tip, NomNom.NomNom_Pos) AS aTco, '-' AS aDcon, SUM(NomNom.NomNom_Can) AS aCan,
SUM(NomNom.NomNom_Ext) AS aExt, SUM(NomNom.NomNom_Sub) AS aSub, NomNom.NomNom_Uni AS aUni,
NomNom.NomNom_Sta AS aSta, SUM(NomNom.NomNom_Exe) AS aExe
FROM NomNom INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol
WHERE NomNom.NomNom_Fec >= @Fec1 AND NomNom.NomNom_Fec <= @Fec2
AND NomNom.NomNom_Tip = @Tip AND NomNom.NomNom_Sta = @Sta
GROUP BY NomNom.NomNom_Tip, NomNom.NomNom_Pos, NomNom.NomNom_Uni, NomNom.NomNom_Sta
ORDER BY NomNom.NomNom_Pos;
GO
CREATE PROCEDURE dbo.sp_TotCon @Fec1 varchar(8), @Fec2 varchar(8), @Tip varchar(1), @Pos varchar(2), @Sta varchar(1) AS
SELECT COUNT(DISTINCT NomNom.NomNom_Emp) AS aNum
FROM NomNom INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol
WHERE NomNom.NomNom_Fec >= @Fec1 AND NomNom.NomNom_Fec <= @Fec2
AND NomNom.NomNom_Tip = @Tip AND NomNom.NomNom_Pos = @Pos AND NomNom.NomNom_Sta = @Sta;
GO
