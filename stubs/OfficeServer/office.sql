-- Office SQL Server tables for the stand-in (OfficeServer.vb), loaded into a new database file.
-- The columns are those the program reads (자료 수신, PdaRecvFrm*.vb) and writes (자료 전송, PdaSendFrm.vb;
-- 상품 수량 입력's 메인 전송, GdsAmntFrm.SendToOffice.vb); text is what it reads with GetString, numbers what it reads
-- with GetValue. Keys follow the receive's Order By. Only the plain table names (WelderixMultiTable 0).
Create Table ComCode (
  ComNo numeric(18,0), ComName nvarchar(100), ComPsn nvarchar(100), ComSaupNo nvarchar(100),
  ComUptae nvarchar(100), ComJongmok nvarchar(100), ComGubun nvarchar(100), ComPost nvarchar(100),
  ComAddr nvarchar(100), ComTel nvarchar(100), ComFax nvarchar(100), ComHomePage nvarchar(100),
  ComEMail nvarchar(100), ComHp nvarchar(100), ComBank nvarchar(100), ComBankNo nvarchar(100),
  ComBankPsn nvarchar(100), Constraint PK_ComCode Primary Key (ComNo));
Create Table LogOn (
  LogID nvarchar(100), LogPWD nvarchar(100), LogPsnKey numeric(18,0), LogBigo nvarchar(100),
  LogSel1 nvarchar(100), LogSel2 nvarchar(100), LogSel3 nvarchar(100), LogSel4 nvarchar(100),
  LogSel5 nvarchar(100), LogSel6 nvarchar(100), LogSel7 nvarchar(100), LogSel8 nvarchar(100),
  LogSel9 nvarchar(100), LogSel10 nvarchar(100), Constraint PK_LogOn Primary Key (LogID));
Create Table LogOns (
  LgsPsnKey numeric(18,0), LgsPWD nvarchar(100), LgsSel1 nvarchar(100), LgsSel2 nvarchar(100),
  LgsSel3 nvarchar(100), LgsSel4 nvarchar(100), LgsSel5 nvarchar(100),
  Constraint PK_LogOns Primary Key (LgsPsnKey));
Create Table Manage (
  MngPsnKey numeric(18,0), MngMnuID nvarchar(100), MngMnuName nvarchar(100), MngMnuAll nvarchar(100),
  MngMnuView nvarchar(100), MngKyolje nvarchar(100), MngPrint nvarchar(100), MngSel1 nvarchar(100),
  MngSel2 nvarchar(100), MngSel3 nvarchar(100), MngSel4 nvarchar(100), MngSel5 nvarchar(100),
  MngSel6 nvarchar(100), MngSel7 nvarchar(100), MngSel8 nvarchar(100), MngSel9 nvarchar(100),
  MngSel10 nvarchar(100), Constraint PK_Manage Primary Key (MngPsnKey, MngMnuID));
Create Table WelderixRegistry (
  RegKey nvarchar(100), RegInt bigint, RegChar nvarchar(100), RegText nvarchar(100), RegBigo nvarchar(100),
  RegSss1 bigint, RegSss2 bigint, RegSss3 bigint, RegSss4 bigint, RegSss5 bigint,
  Constraint PK_WelderixRegistry Primary Key (RegKey));
Create Table WelderixEnvironment (
  EnvID nvarchar(100), EnvKey nvarchar(100), EnvInt bigint, EnvChar nvarchar(100), EnvText nvarchar(100),
  EnvBigo nvarchar(100), EnvSss1 bigint, EnvSss2 bigint, EnvSss3 bigint, EnvSss4 bigint, EnvSss5 bigint,
  Constraint PK_WelderixEnvironment Primary Key (EnvID, EnvKey));
Create Table GdsCode (
  GcdKey numeric(18,0), GcdNo numeric(18,0), GcdName nvarchar(100), GcdKyg nvarchar(100),
  GcdDanwi nvarchar(100), GcdJung numeric(18,4), GcdLabel nvarchar(100), GcdBarcode nvarchar(100),
  GcdBoxBarcode nvarchar(100), GcdMboxBarcode nvarchar(100), GcdBboxBarcode nvarchar(100),
  GcdBoxSu numeric(18,4), GcdMboxSu numeric(18,4), GcdBboxSu numeric(18,4), GcdCompNo nvarchar(100),
  GcdPBoxNo nvarchar(100), GcdPBoxSel numeric(18,4), GcdMeip numeric(18,4), GcdDanga numeric(18,4),
  GcdMeip2 numeric(18,4), GcdDanga2 numeric(18,4), GcdMeip3 numeric(18,4), GcdDanga3 numeric(18,4),
  GcdBoxDanga numeric(18,4), GcdMboxDanga numeric(18,4), GcdBboxDanga numeric(18,4), GcdTax numeric(18,4),
  GcdZtax numeric(18,4), GcdYsIrt numeric(18,4), GcdMech numeric(18,4), GcdMech2 numeric(18,4),
  GcdMech3 numeric(18,4), GcdBoxMech numeric(18,4), GcdMboxMech numeric(18,4), GcdBboxMech numeric(18,4),
  GcdSpMech numeric(18,4), GcdSpMech2 numeric(18,4), GcdSpMech3 numeric(18,4), GcdSome numeric(18,4),
  GcdSome2 numeric(18,4), GcdSel1 numeric(18,4), GcdSel2 numeric(18,4), GcdSel3 numeric(18,4),
  GcdPSel1 numeric(18,4), GcdPSel2 numeric(18,4), GcdPSel3 numeric(18,4), GcdPSel4 numeric(18,4),
  GcdMulryu numeric(18,4), GcdAvJego numeric(18,4), GcdAvBank numeric(18,4), GcdAvMejang numeric(18,4),
  GcdMeipKey numeric(18,0), GcdJejoKey numeric(18,0), GcdBmn1Key numeric(18,0), GcdBmn2Key numeric(18,0),
  GcdBmn3Key numeric(18,0), GcdLocateKey numeric(18,0), GcdManageKey numeric(18,0), GcdBankKey numeric(18,0),
  GcdStDate nvarchar(100), GcdEdDate nvarchar(100), GcdInDate nvarchar(100), GcdUpDate nvarchar(100),
  GcdBigo1 nvarchar(100), GcdFirstIn nvarchar(100), GcdFirstOut nvarchar(100), GcdLastIn nvarchar(100),
  GcdLastOut nvarchar(100), GcdLastMiChg nvarchar(100), GcdLastMcChg nvarchar(100), GcdBigo2 nvarchar(100),
  GcdWrtDate nvarchar(100), GcdWrtTime nvarchar(100), GcdSss1 bigint, GcdSss2 bigint, GcdSss3 bigint,
  GcdSss4 bigint, GcdSss5 bigint, GcdSss6 bigint, GcdSss7 bigint, GcdSss8 bigint, GcdSss9 bigint,
  GcdSss10 bigint, Constraint PK_GdsCode Primary Key (GcdKey));
Create Table GdsAbcd (
  GabKey numeric(18,0), GabDegree nvarchar(100), GabOdr1 numeric(18,4), GabOdr2 numeric(18,4),
  GabPsu numeric(18,4), GabPgum numeric(18,4), GabPiik numeric(18,4), GabSss1 bigint, GabSss2 bigint,
  GabSss3 bigint, GabSss4 bigint, GabSss5 bigint, Constraint PK_GdsAbcd Primary Key (GabKey));
Create Table TrsCode (
  TcdKey numeric(18,0), TcdIO int, TcdNo numeric(18,0), TcdName nvarchar(100), TcdPsn nvarchar(100),
  TcdHanja nvarchar(100), TcdJumin nvarchar(100), TcdDepyo nvarchar(100), TcdHomePage nvarchar(100),
  TcdEmail nvarchar(100), TcdUpjong nvarchar(100), TcdTax numeric(18,4), TcdBirthSel nvarchar(100),
  TcdBirth nvarchar(100), TcdSaupNo nvarchar(100), TcdUpte nvarchar(100), TcdJongmok nvarchar(100),
  TcdPost nvarchar(100), TcdJuso nvarchar(100), TcdTele1 nvarchar(100), TcdTele2 nvarchar(100),
  TcdMbTele nvarchar(100), TcdFax nvarchar(100), TcdHpost nvarchar(100), TcdHjuso nvarchar(100),
  TcdHtele1 nvarchar(100), TcdHtele2 nvarchar(100), TcdDamdang nvarchar(100), TcdDamTele nvarchar(100),
  TcdCompNo nvarchar(100), TcdJangbi nvarchar(100), TcdDegree numeric(18,4), TcdPanme numeric(18,4),
  TcdPrisKey numeric(18,0), TcdKyoljeKey numeric(18,0), TcdBank nvarchar(100), TcdBankNo nvarchar(100),
  TcdBankPsn nvarchar(100), TcdKyolSel nvarchar(100), TcdJangryo nvarchar(100), TcdSugumDay int,
  TcdSugumDcGbn numeric(18,4), TcdSugumDc numeric(18,4), TcdSel1 numeric(18,4), TcdSel2 numeric(18,4),
  TcdSel3 numeric(18,4), TcdPsnKey numeric(18,0), TcdGrubKey numeric(18,0), TcdJiyokKey numeric(18,0),
  TcdUpjongKey numeric(18,0), TcdBonusKey numeric(18,0), TcdBuru1Key numeric(18,0),
  TcdBuru2Key numeric(18,0), TcdBuru3Key numeric(18,0), TcdStDate nvarchar(100), TcdEdDate nvarchar(100),
  TcdFirst nvarchar(100), TcdLast nvarchar(100), TcdInDate nvarchar(100), TcdUpDate nvarchar(100),
  TcdBigo1 nvarchar(100), TcdBigo2 nvarchar(100), TcdWrtDate nvarchar(100), TcdWrtTime nvarchar(100),
  TcdSss1 bigint, TcdSss2 bigint, TcdSss3 bigint, TcdSss4 bigint, TcdSss5 bigint, TcdSss6 bigint,
  TcdSss7 bigint, TcdSss8 bigint, TcdSss9 bigint, TcdSss10 bigint,
  Constraint PK_TrsCode Primary Key (TcdKey));
Create Table PsnCode (
  PcdKey numeric(18,0), PcdNo numeric(18,0), PcdName nvarchar(100), PcdHanja nvarchar(100),
  PcdJumin nvarchar(100), PcdEmail nvarchar(100), PcdBirthSel nvarchar(100), PcdBirth nvarchar(100),
  PcdWife nvarchar(100), PcdWifeBirthSel nvarchar(100), PcdWifeBirth nvarchar(100),
  PcdMarryDate nvarchar(100), PcdBuseo nvarchar(100), PcdJickcheck nvarchar(100), PcdPost nvarchar(100),
  PcdJuso nvarchar(100), PcdOrgJuso nvarchar(100), PcdTele1 nvarchar(100), PcdTele2 nvarchar(100),
  PcdMbTele nvarchar(100), PcdYcomp nvarchar(100), PcdHakryuk nvarchar(100), PcdJungong nvarchar(100),
  PcdMyonho nvarchar(100), PcdBlood nvarchar(100), PcdLive nvarchar(100), PcdFamily numeric(18,4),
  PcdCarNumber nvarchar(100), PcdSangcha numeric(18,4), PcdBank nvarchar(100), PcdBankNo nvarchar(100),
  PcdBankPsn nvarchar(100), PcdSel1 numeric(18,4), PcdSel2 numeric(18,4), PcdSel3 numeric(18,4),
  PcdGrubKey numeric(18,0), PcdBuru1Key numeric(18,0), PcdBuru2Key numeric(18,0), PcdBuru3Key numeric(18,0),
  PcdStDate nvarchar(100), PcdEdDate nvarchar(100), PcdOutBigo nvarchar(100), PcdInDate nvarchar(100),
  PcdUpDate nvarchar(100), PcdBigo1 nvarchar(100), PcdBigo2 nvarchar(100), PcdWrtDate nvarchar(100),
  PcdWrtTime nvarchar(100), PcdSss1 bigint, PcdSss2 bigint, PcdSss3 bigint, PcdSss4 bigint, PcdSss5 bigint,
  PcdSss6 bigint, PcdSss7 bigint, PcdSss8 bigint, PcdSss9 bigint, PcdSss10 bigint,
  Constraint PK_PsnCode Primary Key (PcdKey));
Create Table ExtCode (
  EcdIO int, EcdKey numeric(18,0), EcdNo numeric(18,0), EcdName nvarchar(100), EcdYsIrt numeric(18,4),
  EcdSusu numeric(18,4), EcdJata numeric(18,4), EcdGrub numeric(18,4), EcdSel1 numeric(18,4),
  EcdSel2 numeric(18,4), EcdSel3 numeric(18,4), EcdBigo nvarchar(100), EcdWrtDate nvarchar(100),
  EcdWrtTime nvarchar(100), EcdSss1 bigint, EcdSss2 bigint, EcdSss3 bigint, EcdSss4 bigint, EcdSss5 bigint,
  EcdSss6 bigint, EcdSss7 bigint, EcdSss8 bigint, EcdSss9 bigint, EcdSss10 bigint,
  Constraint PK_ExtCode Primary Key (EcdIO, EcdKey));
Create Table TrsPris (
  TpsTrsKey numeric(18,0), TpsGdsKey numeric(18,0), TpsMeip1 numeric(18,4), TpsMeip2 numeric(18,4),
  TpsMech1 numeric(18,4), TpsMech2 numeric(18,4), TpsBarcode nvarchar(100),
  Constraint PK_TrsPris Primary Key (TpsTrsKey, TpsGdsKey));
Create Table GdsLmip (
  LmiKey numeric(18,0), LmiTrsKey numeric(18,0), LmiDate nvarchar(100), LmiChtNo numeric(18,0), LmiSeq int,
  LmiDanga numeric(18,4), Constraint PK_GdsLmip Primary Key (LmiKey, LmiTrsKey));
Create Table GdsLmch (
  LmcKey numeric(18,0), LmcTrsKey numeric(18,0), LmcDate nvarchar(100), LmcChtNo numeric(18,0), LmcSeq int,
  LmcDanga numeric(18,4), Constraint PK_GdsLmch Primary Key (LmcKey, LmcTrsKey));
Create Table MipChit (
  MctYear int, MctMon int, MctIO int, MctDay int, MctDate nvarchar(100), MctChtNo numeric(18,0),
  MctGubun numeric(18,4), MctTax numeric(18,4), MctCarBank numeric(18,4), MctPsnKey numeric(18,0),
  MctTrsKey numeric(18,0), MctBankKey numeric(18,0), MctHab numeric(18,4), MctGum numeric(18,4),
  MctBuga numeric(18,4), MctNtx numeric(18,4), MctZtax numeric(18,4), MctDc numeric(18,4),
  MctJikup numeric(18,4), MctMiji numeric(18,4), MctBanpum numeric(18,4), MctPason numeric(18,4),
  MctIik numeric(18,4), MctIrt1 numeric(18,4), MctIrt2 numeric(18,4), MctChaek numeric(18,4),
  MctUnban numeric(18,4), MctSangha numeric(18,4), MctBigo1 nvarchar(100), MctBigo2 nvarchar(100),
  MctWrtDate nvarchar(100), MctWrtTime nvarchar(100), MctSss1 bigint, MctSss2 bigint, MctSss3 bigint,
  MctSss4 bigint, MctSss5 bigint, MctSss6 bigint, MctSss7 bigint, MctSss8 bigint, MctSss9 bigint,
  MctSss10 bigint, Constraint PK_MipChit Primary Key (MctYear, MctMon, MctIO, MctDay, MctChtNo));
Create Table MipGods (
  McgYear int, McgMon int, McgIO int, McgDay int, McgDate nvarchar(100), McgChtNo numeric(18,0), McgSeq int,
  McgGdsKey numeric(18,0), McgSu numeric(18,4), McgDanga numeric(18,4), McgGdanga numeric(18,4),
  McgHab numeric(18,4), McgGum numeric(18,4), McgBuga numeric(18,4), McgNtx numeric(18,4),
  McgZtax numeric(18,4), McgPasonChk numeric(18,4), McgPdanga numeric(18,4), McgIik numeric(18,4),
  McgChaek numeric(18,4), McgChaChk numeric(18,4), McgSss1 bigint, McgSss2 bigint, McgSss3 bigint,
  McgSss4 bigint, McgSss5 bigint,
  Constraint PK_MipGods Primary Key (McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq));
Create Table ExtChit (
  EctYear int, EctMon int, EctIO int, EctDay int, EctDate nvarchar(100), EctChtNo numeric(18,0),
  EctSangHa bit, EctPsnKey numeric(18,0), EctTrsKey numeric(18,0), EctBankKey numeric(18,0),
  EctBank2Key numeric(18,0), EctBigo1 nvarchar(100), EctBigo2 nvarchar(100), EctWrtDate nvarchar(100),
  EctWrtTime nvarchar(100), EctSss1 bigint, EctSss2 bigint, EctSss3 bigint, EctSss4 bigint, EctSss5 bigint,
  EctSss6 bigint, EctSss7 bigint, EctSss8 bigint, EctSss9 bigint, EctSss10 bigint,
  Constraint PK_ExtChit Primary Key (EctYear, EctMon, EctIO, EctDay, EctChtNo));
Create Table ExtGods (
  EcgYear int, EcgMon int, EcgIO int, EcgDay int, EcgDate nvarchar(100), EcgChtNo numeric(18,0), EcgSeq int,
  EcgGdsKey numeric(18,0), EcgSu numeric(18,4), EcgSss1 bigint, EcgSss2 bigint, EcgSss3 bigint,
  EcgSss4 bigint, EcgSss5 bigint,
  Constraint PK_ExtGods Primary Key (EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq));
Create Table GdsMast (
  GmsYear int, GmsMon int, GmsGdsKey numeric(18,0), GmsDay int, GmsDate nvarchar(100), GmsMiSu numeric(18,4),
  GmsMiSuBapu numeric(18,4), GmsMiSuPaso numeric(18,4), GmsMiDanga numeric(18,4), GmsMiGdanga numeric(18,4),
  GmsMiHab numeric(18,4), GmsMiGum numeric(18,4), GmsMiBuga numeric(18,4), GmsMiNtx numeric(18,4),
  GmsMiZtax numeric(18,4), GmsMiBanpum numeric(18,4), GmsMiPason numeric(18,4), GmsMiIik numeric(18,4),
  GmsMiChaek numeric(18,4), GmsMiAvIik numeric(18,4), GmsMcSu numeric(18,4), GmsMcSuBapu numeric(18,4),
  GmsMcSuPaso numeric(18,4), GmsMcDanga numeric(18,4), GmsMcGdanga numeric(18,4), GmsMcHab numeric(18,4),
  GmsMcGum numeric(18,4), GmsMcBuga numeric(18,4), GmsMcNtx numeric(18,4), GmsMcZtax numeric(18,4),
  GmsMcBanpum numeric(18,4), GmsMcPason numeric(18,4), GmsMcIik numeric(18,4), GmsMcChaek numeric(18,4),
  GmsMcAvIik numeric(18,4), Constraint PK_GdsMast Primary Key (GmsYear, GmsMon, GmsGdsKey, GmsDay));
Create Table PsnMast (
  PmsYear int, PmsMon int, PmsPsnKey numeric(18,0), PmsDay int, PmsDate nvarchar(100), PmsMeip numeric(18,4),
  PmsMiGum numeric(18,4), PmsMiBuga numeric(18,4), PmsMiNtx numeric(18,4), PmsMiZtax numeric(18,4),
  PmsMiDc numeric(18,4), PmsMiJikup numeric(18,4), PmsMiMiji numeric(18,4), PmsMiBanpum numeric(18,4),
  PmsMiPason numeric(18,4), PmsMiIik numeric(18,4), PmsMiChaek numeric(18,4), PmsMiAvIik numeric(18,4),
  PmsMiUnban numeric(18,4), PmsMiSangha numeric(18,4), PmsMech numeric(18,4), PmsMcGum numeric(18,4),
  PmsMcBuga numeric(18,4), PmsMcNtx numeric(18,4), PmsMcZtax numeric(18,4), PmsMcDc numeric(18,4),
  PmsMcSugum numeric(18,4), PmsMcMisu numeric(18,4), PmsMcBanpum numeric(18,4), PmsMcPason numeric(18,4),
  PmsMcIik numeric(18,4), PmsMcChaek numeric(18,4), PmsMcAvIik numeric(18,4), PmsMcUnban numeric(18,4),
  PmsMcSangha numeric(18,4), Constraint PK_PsnMast Primary Key (PmsYear, PmsMon, PmsPsnKey, PmsDay));
Create Table PtsList (
  PtlYear int, PtlMon int, PtlSel numeric(18,4), PtlIO int, PtlPtsKey numeric(18,0), PtlDay int,
  PtlDate nvarchar(100), PtlMech numeric(18,4), PtlDc numeric(18,4), PtlPanme numeric(18,4),
  PtlSugum numeric(18,4), PtlMnyPan numeric(18,4), PtlOisPan numeric(18,4), PtlOiWhesu numeric(18,4),
  Constraint PK_PtsList Primary Key (PtlYear, PtlMon, PtlSel, PtlIO, PtlPtsKey, PtlDay));
Create Table TrsMast (
  TmsYear int, TmsMon int, TmsTrsKey numeric(18,0), TmsDay int, TmsDate nvarchar(100), TmsMeip numeric(18,4),
  TmsMiGum numeric(18,4), TmsMiBuga numeric(18,4), TmsMiNtx numeric(18,4), TmsMiZtax numeric(18,4),
  TmsMiDc numeric(18,4), TmsMiJikup numeric(18,4), TmsMiMiji numeric(18,4), TmsMiBanpum numeric(18,4),
  TmsMiPason numeric(18,4), TmsMiIik numeric(18,4), TmsMiChaek numeric(18,4), TmsMiAvIik numeric(18,4),
  TmsMiUnban numeric(18,4), TmsMiSangha numeric(18,4), TmsMech numeric(18,4), TmsMcGum numeric(18,4),
  TmsMcBuga numeric(18,4), TmsMcNtx numeric(18,4), TmsMcZtax numeric(18,4), TmsMcDc numeric(18,4),
  TmsMcSugum numeric(18,4), TmsMcMisu numeric(18,4), TmsMcBanpum numeric(18,4), TmsMcPason numeric(18,4),
  TmsMcIik numeric(18,4), TmsMcChaek numeric(18,4), TmsMcAvIik numeric(18,4), TmsMcUnban numeric(18,4),
  TmsMcSangha numeric(18,4), Constraint PK_TrsMast Primary Key (TmsYear, TmsMon, TmsTrsKey, TmsDay));
Create Table CarMast (
  CmsYear int, CmsMon int, CmsPsnKey numeric(18,0), CmsGdsKey numeric(18,0), CmsDay int,
  CmsDate nvarchar(100), CmsMiSu numeric(18,4), CmsMcSu numeric(18,4), CmsSaSu numeric(18,4),
  CmsHaSu numeric(18,4), Constraint PK_CarMast Primary Key (CmsYear, CmsMon, CmsPsnKey, CmsGdsKey, CmsDay));
Create Table BnkMast (
  BmsYear int, BmsMon int, BmsBankKey numeric(18,0), BmsGdsKey numeric(18,0), BmsDay int,
  BmsDate nvarchar(100), BmsMiSu numeric(18,4), BmsMcSu numeric(18,4), BmsBiSu numeric(18,4),
  BmsBoSu numeric(18,4), BmsSaSu numeric(18,4), BmsHaSu numeric(18,4), BmsMsbSu numeric(18,4),
  BmsMswSu numeric(18,4), BmsMcbSu numeric(18,4), BmsMcwSu numeric(18,4), BmsCibSu numeric(18,4),
  BmsCiwSu numeric(18,4), BmsDybSu numeric(18,4), BmsDywSu numeric(18,4), BmsBpbSu numeric(18,4),
  BmsBpwSu numeric(18,4), BmsPsbSu numeric(18,4), BmsPswSu numeric(18,4), BmsSsbSu numeric(18,4),
  BmsSswSu numeric(18,4), Constraint PK_BnkMast Primary Key (BmsYear, BmsMon, BmsBankKey, BmsGdsKey, BmsDay));
Create Table ExtMast (
  EmsYear int, EmsMon int, EmsIO int, EmsTrsKey numeric(18,0), EmsGdsKey numeric(18,0), EmsDay int,
  EmsDate nvarchar(100), EmsBaSu numeric(18,4), EmsWaSu numeric(18,4),
  Constraint PK_ExtMast Primary Key (EmsYear, EmsMon, EmsIO, EmsTrsKey, EmsGdsKey, EmsDay));
Create Table PdaChtName (
  ChtPdaNo numeric(18,0), ChtTitle nvarchar(100), ChtPdaComNo numeric(18,0), ChtPdaLogin nvarchar(100),
  ChtWrtDate nvarchar(100), ChtWrtTime nvarchar(100), ChtSss1 bigint, ChtSss2 bigint, ChtSss3 bigint,
  ChtSss4 bigint, ChtSss5 bigint, Constraint PK_PdaChtName Primary Key (ChtPdaNo));
Create Table PdaMipChit (
  MctPdaNo numeric(18,0), MctYear int, MctMon int, MctIO int, MctDay int, MctDate nvarchar(100),
  MctChtNo numeric(18,0), MctGubun numeric(18,4), MctTax numeric(18,4), MctCarBank numeric(18,4),
  MctPsnKey numeric(18,0), MctTrsKey numeric(18,0), MctBankKey numeric(18,0), MctHab numeric(18,4),
  MctGum numeric(18,4), MctBuga numeric(18,4), MctNtx numeric(18,4), MctZtax numeric(18,4),
  MctDc numeric(18,4), MctJikup numeric(18,4), MctMiji numeric(18,4), MctBanpum numeric(18,4),
  MctPason numeric(18,4), MctIik numeric(18,4), MctIrt1 numeric(18,4), MctIrt2 numeric(18,4),
  MctChaek numeric(18,4), MctUnban numeric(18,4), MctSangha numeric(18,4), MctBigo1 nvarchar(100),
  MctBigo2 nvarchar(100), MctWrtDate nvarchar(100), MctWrtTime nvarchar(100), MctSss1 bigint, MctSss2 bigint,
  MctSss3 bigint, MctSss4 bigint, MctSss5 bigint, MctSss6 bigint, MctSss7 bigint, MctSss8 bigint,
  MctSss9 bigint, MctSss10 bigint,
  Constraint PK_PdaMipChit Primary Key (MctPdaNo, MctYear, MctMon, MctIO, MctDay, MctChtNo));
Create Table PdaMipGods (
  McgPdaNo numeric(18,0), McgYear int, McgMon int, McgIO int, McgDay int, McgDate nvarchar(100),
  McgChtNo numeric(18,0), McgSeq int, McgGdsKey numeric(18,0), McgSu numeric(18,4), McgDanga numeric(18,4),
  McgGdanga numeric(18,4), McgHab numeric(18,4), McgGum numeric(18,4), McgBuga numeric(18,4),
  McgNtx numeric(18,4), McgZtax numeric(18,4), McgPasonChk numeric(18,4), McgPdanga numeric(18,4),
  McgIik numeric(18,4), McgChaek numeric(18,4), McgChaChk numeric(18,4), McgSss1 bigint, McgSss2 bigint,
  McgSss3 bigint, McgSss4 bigint, McgSss5 bigint,
  Constraint PK_PdaMipGods Primary Key (McgPdaNo, McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq));
Create Table PdaExtChit (
  EctPdaNo numeric(18,0), EctYear int, EctMon int, EctIO int, EctDay int, EctDate nvarchar(100),
  EctChtNo numeric(18,0), EctSangHa bit, EctPsnKey numeric(18,0), EctTrsKey numeric(18,0),
  EctBankKey numeric(18,0), EctBank2Key numeric(18,0), EctBigo1 nvarchar(100), EctBigo2 nvarchar(100),
  EctWrtDate nvarchar(100), EctWrtTime nvarchar(100), EctSss1 bigint, EctSss2 bigint, EctSss3 bigint,
  EctSss4 bigint, EctSss5 bigint, EctSss6 bigint, EctSss7 bigint, EctSss8 bigint, EctSss9 bigint,
  EctSss10 bigint, Constraint PK_PdaExtChit Primary Key (EctPdaNo, EctYear, EctMon, EctIO, EctDay, EctChtNo));
Create Table PdaExtGods (
  EcgPdaNo numeric(18,0), EcgYear int, EcgMon int, EcgIO int, EcgDay int, EcgDate nvarchar(100),
  EcgChtNo numeric(18,0), EcgSeq int, EcgGdsKey numeric(18,0), EcgSu numeric(18,4), EcgSss1 bigint,
  EcgSss2 bigint, EcgSss3 bigint, EcgSss4 bigint, EcgSss5 bigint,
  Constraint PK_PdaExtGods Primary Key (EcgPdaNo, EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq));
Create Table PdaChtLogs (
  ClgPdaNo numeric(18,0), ClgYear int, ClgMon int, ClgIO int, ClgDay int, ClgDate nvarchar(100),
  ClgChtNo numeric(18,0), ClgSeq int, ClgGubun numeric(18,4), ClgOrgYear int, ClgOrgMon int, ClgOrgDay int,
  ClgOrgChtNo numeric(18,0), ClgText1 nvarchar(100), ClgText2 nvarchar(100), ClgText3 nvarchar(100),
  ClgWrtDate nvarchar(100), ClgWrtTime nvarchar(100), ClgCom numeric(18,4), ClgPsn nvarchar(100),
  ClgID nvarchar(100), ClgSss1 bigint, ClgSss2 bigint, ClgSss3 bigint, ClgSss4 bigint, ClgSss5 bigint,
  Constraint PK_PdaChtLogs Primary Key (ClgPdaNo, ClgYear, ClgMon, ClgIO, ClgDay, ClgChtNo, ClgSeq));
Create Table HanMeip (
  HscNos bigint, HscNo numeric(18,0), HscBarcode nvarchar(100), HscBarcdchk nvarchar(100),
  HscGdsKey numeric(18,0), HscGdsNo numeric(18,0), HscGdsName nvarchar(100), HscGdsKyg nvarchar(100),
  HscGdsTax numeric(18,4), HscGdsBoxsu numeric(18,4), HscGdsMeip numeric(18,4), HscGdsDanga numeric(18,4),
  HscGdsMeip2 numeric(18,4), HscGdsDanga2 numeric(18,4), HscGdsMech numeric(18,4), HscGdsMech2 numeric(18,4),
  HscBox numeric(18,4), HscEa numeric(18,4), HscSu numeric(18,4), HscDanga numeric(18,4),
  HscGdanga numeric(18,4), HscHab numeric(18,4), HscGum numeric(18,4), HscBuga numeric(18,4),
  HscBpsss numeric(18,4), HscDcsss numeric(18,4), HscDel numeric(18,4), HscSss1 bigint, HscSss2 bigint,
  HscSss3 bigint, HscSss4 bigint, HscSss5 bigint, Constraint PK_HanMeip Primary Key (HscNos, HscNo));
