-- BDNom_<licence>_<year>: the payroll year database of "Sistema Entradas y Salidas".
-- Run inside an existing catalog (e.g. BDNom_0001_2024); statements are separated by GO lines.
-- Where each column's place comes from (line numbers as of the first commit; "NAME" = the code
-- names it; other names are made up in the same style; fill-in = no code reads or names that place):
--
-- NomEmp  SELECT * ... WHERE NomEmp_Cve (NAME), read by ordinal in Existe_Emp/Leer_Emp of
--         frmEys_RegistroHuellaPdv (280-342), frmEys_RegistroHuella (440-508), frmEys_SalMan
--         (343-416), frmEys_AltPsw (330-402), frmEys_AltaHuellaDigital (261-342)
--   0 NomEmp_Cve  key, 5 digits (txtEmp MaxLength 5)     1 fill-in
--   2 NomEmp_Psw  NAME, GetString(2); UPDATE in frmEys_AltPsw 630, frmEys_AltaHuellaDigital 544
--   3 NomEmp_Nom / 4 NomEmp_Pat / 5 NomEmp_Mat  GetString(3..5) name, surnames     6-11 fill-in
--   12 NomEmp_Img  GetString(12) image file name (cmbEmpImg MaxLength 80)          13-15 fill-in
--   16 NomEmp_Ciu  key of NomCiu (frmEys_AltaCiudades keeps a city an employee has)
--   17 NomEmp_Pue / 18 NomEmp_Dep / 19 NomEmp_Gpo  GetString(17..19) keys of NomPue/NomDep/NomGpo
--         (frmEys_AltaPuestos/AltaDeptos/AltaGrupo keep a key an employee has)
-- NomEys  positional INSERT (12 values) in frmEys_RegistroHuellaPdv.Proceso_grabar (568-579);
--         column names from the UPDATEs (Pdv 548, SalMan 705, RegistroHuella 764), the DELETEs in
--         frmEys_MenuPrincipal.Arranque 481 / .CarpetasYLicencias 340, the ALTER and vwEys in
--         frmEys_MenuPrincipal.Menus 318-353
--   0 NomEys_Dia  day of year (compared with '359'..'366')   1 NomEys_Num  employee (NomEmp_Cve)
--   2 NomEys_Pue  position    3 NomEys_Tip  strReg "0"    4 NomEys_Fec  date
--   5 NomEys_Fen  entry, GetDateTime(5) in Leer_Eys (Pdv 380, SalMan 461, RegistroHuella 547)
--   6 NomEys_Fsa  exit        7 NomEys_Hen  entry HHmm, GetString(7) (Pdv 385, SalMan 467, RH 553)
--   8 NomEys_Hsa  exit HHmm, "XXXXX" while open     9 NomEys_Htr  hours worked HHmm
--   10 NomEys_HorExt  decimal hours                 11 NomEys_Loc  char(3), as the ALTER adds it
-- NomPue / NomDep / NomGpo  SELECT * ... WHERE NomXxx_Cve (NAME), GetString(1) description in
--         Leer_Pue/Leer_Dep/Leer_Gpo of the five forms above; NomPue_Des is NAMEd by vwEys;
--         kept by frmEys_AltaPuestos, frmEys_AltaDeptos, frmEys_AltaGrupo (frmEys_AltaCatalogo)
--   0 NomXxx_Cve  key         1 NomXxx_Des  description
-- NomCiu  catalog of cities: 0 NomCiu_Cve key, 1 NomCiu_Nom city, 2 NomCiu_Edo state (the forms
--         declare strCveCiu, strNomCiu, strNomEdo; no SQL of the first commit reads it); kept by
--         frmEys_AltaCiudades
-- NomLoc  SELECT * ... WHERE NomLoc_Cve (NAME) in frmEys_MenuPrincipal.OpcionesYConexiones
--         Leer_Loc (385-400)
--   0 NomLoc_Cve  key ("000" = none)   1 NomLoc_Nom  name   2 NomLoc_Url  GetString(2) URL;
--         kept by frmEys_AltaLoc
-- vwLoc   SELECT * FROM vwLoc in frmEys_ManParametros.Consultar_Locs (274): NomLoc's columns;
--         frmEys_ConsultaLoc picks a location from it
-- NomPrm  SELECT * ... WHERE NomPrm_Cve (NAME, "0001") in
--         frmEys_MenuPrincipal.OpcionesYConexiones Leer_Parametros (296-351) and
--         frmEys_ManParametros.Leer_Parametros (123-153); UPDATEs in ManParametros 90, 253 and
--         frmEys_MenuPrincipal.Menus 18 NAME VecEys, Loc, NomLoc, Url, MaxHrsTrab
--   0 NomPrm_Cve   1-6 fill-in   7 NomPrm_VecEys GetString(7)   8 NomPrm_Loc GetString(8)
--   9 NomPrm_NomLoc GetString(9)   10 NomPrm_Url GetString(10)   11-76 fill-in
--   77 NomPrm_MaxHrsTrab  GetDecimal(77)
--         Nothing in the program adds the row "0001" that both Leer_Parametros read and that
--         frmEys_ManParametros and the menu UPDATE: it ships here, with 30 "0" flags in VecEys
--         (the menu's default; ManParametros rewrites flags 1-4 in place with the Mid statement)
-- NomFgr  SELECT * FROM NomFgr in frmEys_RegistroHuellaPdv.getfingersTable (775), rows read in
--         VerificationControl_OnComplete (732-739): 0 NomFgr_Num employee number (CStr, padded
--         to 5), 1-10 NomFgr_Dedo01..10 one template per finger (CType(..., Byte()), may be NULL)
-- NomRep  custom employee reports, kept by frmEys_AltaRepPer and read by frmEys_ImpRepPer:
--   0 NomRep_Cve  number 1-9 (frmEys_ImpReportes case 9 loads Empleados<n>.rpt)   1 NomRep_Tit title
--   2 NomRep_VecCol  one "1"/"0" per NomEmp column by ordinal: the columns the report shows
-- vwEys   made by frmEys_MenuPrincipal.Menus Modifica_vwEys (345-353) at every start; shipped here
--         with the same text so the reports find it before the menu's Load has run

CREATE TABLE NomEmp (
    NomEmp_Cve char(5) PRIMARY KEY,
    NomEmp_Res01 varchar(50),
    NomEmp_Psw varchar(12),
    NomEmp_Nom varchar(40),
    NomEmp_Pat varchar(40),
    NomEmp_Mat varchar(40),
    NomEmp_Res06 varchar(50),
    NomEmp_Res07 varchar(50),
    NomEmp_Res08 varchar(50),
    NomEmp_Res09 varchar(50),
    NomEmp_Res10 varchar(50),
    NomEmp_Res11 varchar(50),
    NomEmp_Img varchar(80),
    NomEmp_Res13 varchar(50),
    NomEmp_Res14 varchar(50),
    NomEmp_Res15 varchar(50),
    NomEmp_Ciu char(3),
    NomEmp_Pue char(3),
    NomEmp_Dep char(3),
    NomEmp_Gpo char(3)
)
GO

CREATE TABLE NomEys (
    NomEys_Dia smallint,
    NomEys_Num char(5),
    NomEys_Pue char(3),
    NomEys_Tip char(1),
    NomEys_Fec datetime,
    NomEys_Fen datetime,
    NomEys_Fsa datetime,
    NomEys_Hen char(5),
    NomEys_Hsa char(5),
    NomEys_Htr char(5),
    NomEys_HorExt decimal(10,4),
    NomEys_Loc char(3)
)
GO

CREATE TABLE NomPue (
    NomPue_Cve char(3) PRIMARY KEY,
    NomPue_Des varchar(60)
)
GO

CREATE TABLE NomDep (
    NomDep_Cve char(3) PRIMARY KEY,
    NomDep_Des varchar(60)
)
GO

CREATE TABLE NomGpo (
    NomGpo_Cve char(3) PRIMARY KEY,
    NomGpo_Des varchar(60)
)
GO

CREATE TABLE NomCiu (
    NomCiu_Cve char(3) PRIMARY KEY,
    NomCiu_Nom varchar(60),
    NomCiu_Edo varchar(60)
)
GO

CREATE TABLE NomLoc (
    NomLoc_Cve char(3) PRIMARY KEY,
    NomLoc_Nom varchar(60),
    NomLoc_Url varchar(200)
)
GO

CREATE VIEW vwLoc AS SELECT NomLoc_Cve, NomLoc_Nom, NomLoc_Url FROM NomLoc
GO

CREATE TABLE NomPrm (
    NomPrm_Cve char(4) PRIMARY KEY,
    NomPrm_Res01 varchar(50),
    NomPrm_Res02 varchar(50),
    NomPrm_Res03 varchar(50),
    NomPrm_Res04 varchar(50),
    NomPrm_Res05 varchar(50),
    NomPrm_Res06 varchar(50),
    NomPrm_VecEys varchar(30),
    NomPrm_Loc char(3),
    NomPrm_NomLoc varchar(60),
    NomPrm_Url varchar(200),
    NomPrm_Res11 varchar(50),
    NomPrm_Res12 varchar(50),
    NomPrm_Res13 varchar(50),
    NomPrm_Res14 varchar(50),
    NomPrm_Res15 varchar(50),
    NomPrm_Res16 varchar(50),
    NomPrm_Res17 varchar(50),
    NomPrm_Res18 varchar(50),
    NomPrm_Res19 varchar(50),
    NomPrm_Res20 varchar(50),
    NomPrm_Res21 varchar(50),
    NomPrm_Res22 varchar(50),
    NomPrm_Res23 varchar(50),
    NomPrm_Res24 varchar(50),
    NomPrm_Res25 varchar(50),
    NomPrm_Res26 varchar(50),
    NomPrm_Res27 varchar(50),
    NomPrm_Res28 varchar(50),
    NomPrm_Res29 varchar(50),
    NomPrm_Res30 varchar(50),
    NomPrm_Res31 varchar(50),
    NomPrm_Res32 varchar(50),
    NomPrm_Res33 varchar(50),
    NomPrm_Res34 varchar(50),
    NomPrm_Res35 varchar(50),
    NomPrm_Res36 varchar(50),
    NomPrm_Res37 varchar(50),
    NomPrm_Res38 varchar(50),
    NomPrm_Res39 varchar(50),
    NomPrm_Res40 varchar(50),
    NomPrm_Res41 varchar(50),
    NomPrm_Res42 varchar(50),
    NomPrm_Res43 varchar(50),
    NomPrm_Res44 varchar(50),
    NomPrm_Res45 varchar(50),
    NomPrm_Res46 varchar(50),
    NomPrm_Res47 varchar(50),
    NomPrm_Res48 varchar(50),
    NomPrm_Res49 varchar(50),
    NomPrm_Res50 varchar(50),
    NomPrm_Res51 varchar(50),
    NomPrm_Res52 varchar(50),
    NomPrm_Res53 varchar(50),
    NomPrm_Res54 varchar(50),
    NomPrm_Res55 varchar(50),
    NomPrm_Res56 varchar(50),
    NomPrm_Res57 varchar(50),
    NomPrm_Res58 varchar(50),
    NomPrm_Res59 varchar(50),
    NomPrm_Res60 varchar(50),
    NomPrm_Res61 varchar(50),
    NomPrm_Res62 varchar(50),
    NomPrm_Res63 varchar(50),
    NomPrm_Res64 varchar(50),
    NomPrm_Res65 varchar(50),
    NomPrm_Res66 varchar(50),
    NomPrm_Res67 varchar(50),
    NomPrm_Res68 varchar(50),
    NomPrm_Res69 varchar(50),
    NomPrm_Res70 varchar(50),
    NomPrm_Res71 varchar(50),
    NomPrm_Res72 varchar(50),
    NomPrm_Res73 varchar(50),
    NomPrm_Res74 varchar(50),
    NomPrm_Res75 varchar(50),
    NomPrm_Res76 varchar(50),
    NomPrm_MaxHrsTrab decimal(8,2)
)
GO

INSERT INTO NomPrm (NomPrm_Cve, NomPrm_VecEys, NomPrm_MaxHrsTrab) VALUES ('0001', '000000000000000000000000000000', 0)
GO

CREATE TABLE NomFgr (
    NomFgr_Num int PRIMARY KEY,
    NomFgr_Dedo01 image,
    NomFgr_Dedo02 image,
    NomFgr_Dedo03 image,
    NomFgr_Dedo04 image,
    NomFgr_Dedo05 image,
    NomFgr_Dedo06 image,
    NomFgr_Dedo07 image,
    NomFgr_Dedo08 image,
    NomFgr_Dedo09 image,
    NomFgr_Dedo10 image
)
GO

CREATE TABLE NomRep (
    NomRep_Cve char(1) PRIMARY KEY,
    NomRep_Tit varchar(60),
    NomRep_VecCol varchar(20)
)
GO

CREATE VIEW vwEys AS SELECT NomEys_Dia AS aDia, NomEys_Num AS aNum, '.' AS aNom, NomEys_Pue AS aPue, NomPue_Des AS aDpu, NomEys_Tip AS aTip, NomEys_Fec AS aFec, NomEys_Fen AS aFen, NomEys_Fsa AS aFsa, NomEys_Hen AS aHen, NomEys_Hsa AS aHsa, NomEys_Htr AS aHtr, 0 AS aHor, 0 AS aMin, 0.0000 AS aHrs, NomEys_HorExt AS aHorExt, NomEys_Loc AS aLoc FROM    NomEys LEFT OUTER JOIN NomPue ON NomEys.NomEys_Pue = NomPue.NomPue_Cve
GO
