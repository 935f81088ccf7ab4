-- 01_masters.sql : master tables that only the libraries (Common) read.
-- Owner: Common. Rows are filled by the data scripts (db/10_*.sql ...), except the single
-- option row and the version row below.
--
-- Tables created here:
--   GMN_NAME_MST   screen item names. LANG_CD "1" Japanese / "2" English; GMN_CD screen code
--                  (CCA001 ... PRD010, "SYSTEM" for captions); CTL_ID control Name or key string;
--                  KBN_CD "0" plain text, other codes = constants of the calling file;
--                  CLASS_CD = GHS class code (CODE_MST SYURUI "3") for GHS class combos/buttons;
--                  SORT_NO order. Read by LanguageData.GetGmnName / GetKoumokuData /
--                  GetKbnData(lang, gmn, ctl, kbn) / GetGhsClassList (rows with CLASS_CD).
--   MESSAGE_MST    messages: MSG_KBN "E"/"W"/"I"/"Q", MSG_CD "0001"..., LANG_CD "1"/"2".
--                  Read by MessageManager.GetMessage(kind, code, lang); the form with a
--                  List(Of String) replaces {0}, {1} ... in MSG_TEXT by its items.
--                  Required row in GMN_NAME_MST: ('1'/'2', 'SYSTEM', 'Caption', '0', <dialog title>)
--                  (both programs read it at start and fail without it).
--   OPTION_MST     exactly one row: LANG_CD the start language, ATTENTION_LEVEL the default
--                  attention level (CODE_MST SYURUI "15"), UPD_DATE last change.
--                  Read by OptionManager.GetOptionData, written by OptionManager.UpdateLangCd.
--   VERSION_MST    exactly one row: VERSION the data version written to/checked in TSV files
--                  (VersionMst.GetVersion / ChkVersion).
--   GHS_KBN_MST    GHS classes and their categories: one row per (CLASS_CD, KBN_CD),
--                  HYOUJI display order within the class. CLASS_CD = CODE_MST SYURUI "3" code,
--                  KBN_CD = CODE_MST SYURUI "4" code (the names come from CODE_MST).
--                  The program SQL also reads CLASS_CD from it. Read by GhsKbnManager and
--                  LanguageData.GetGhsKbnList.
--   FRM_NAME_MST   labels of export files (LanguageData.GetFrmNameList(lang, frmId, kbnId, grpId)
--                  ordered by KMK_ID; ChemicalModule uses FRM_ID "2", KBN_ID "3", GRP_ID "2",
--                  KMK_ID "1".."15" for the toxicity block of the chemical TSV export).
--
-- Tables the libraries also read but that the program SQL owns (db/00_schema.sql), columns read:
--   CODE_MST(SYURUI, CODE, LANG_CD, NAME) ordered by CODE: LanguageData.GetKbnData(lang, syurui),
--     GetKbnDataList, GetKbnValue (by NAME), GetCodeData (by CODE), GetGhsKbnName (SYURUI "3",
--     class names by class code), GetGhsKbnList (category names, SYURUI "4", by KBN_CD).
--     SYURUI values the programs pass (2nd argument of GetKbnData/GetKbnDataList/GetKbnValue/
--     GetCodeData): 1 2 3 4 6 7 8 9 10 11 12 13 15 16 17 18 21 22 24; e.g. "1" physical state,
--     "2" languages (language menu), "3" GHS classes, "4" GHS categories, "6" signal words,
--     "7" target organs, "8" exposure routes, "15" attention levels, "16" search conditions,
--     "17" JIS hazard classes, "18" content above/below, "21"/"22"/"24" substance data combos.
--   SYUTEN_MST(SYUTEN_CD, SYSTEM_FLAG, HYOUJI), SYUTEN_NAME_MST(SYUTEN_CD, LANG_CD, SYUTEN_NAME):
--     LanguageData.GetSyuten* ordered by HYOUJI, SYUTEN_CD; SYSTEM_FLAG 1 = system office,
--     0 = user office (write 0, not NULL: user lists test SYSTEM_FLAG <> 1 as the program SQL does).
--   BST_GHS_MST(BST_NO, SYUTEN_CD): LanguageData.GetSyutenSystemList / GetSyutenCount.
--   *_TBL draft tables (BST_*_TBL, SIHN_*_TBL): TemporaryManager.

CREATE TABLE GMN_NAME_MST (
    LANG_CD VARCHAR(2) NOT NULL,
    GMN_CD VARCHAR(10) NOT NULL,
    CTL_ID VARCHAR(100) NOT NULL,
    KBN_CD VARCHAR(10) NOT NULL,
    KMK_NAME NVARCHAR(1000),
    CLASS_CD VARCHAR(10) NULL,
    SORT_NO INT NULL,
    PRIMARY KEY (LANG_CD, GMN_CD, CTL_ID, KBN_CD)
);

CREATE TABLE MESSAGE_MST (
    MSG_KBN VARCHAR(1) NOT NULL,
    MSG_CD VARCHAR(4) NOT NULL,
    LANG_CD VARCHAR(2) NOT NULL,
    MSG_TEXT NVARCHAR(1000),
    PRIMARY KEY (MSG_KBN, MSG_CD, LANG_CD)
);

CREATE TABLE OPTION_MST (
    LANG_CD VARCHAR(2) NOT NULL,
    ATTENTION_LEVEL VARCHAR(2) NULL,
    UPD_DATE DATETIME NULL
);

CREATE TABLE VERSION_MST (
    VERSION VARCHAR(20) NOT NULL
);

CREATE TABLE GHS_KBN_MST (
    CLASS_CD VARCHAR(10) NOT NULL,
    KBN_CD VARCHAR(10) NOT NULL,
    HYOUJI INT NULL,
    PRIMARY KEY (CLASS_CD, KBN_CD)
);

CREATE TABLE FRM_NAME_MST (
    LANG_CD VARCHAR(2) NOT NULL,
    FRM_ID VARCHAR(10) NOT NULL,
    KBN_ID VARCHAR(10) NOT NULL,
    GRP_ID VARCHAR(10) NOT NULL,
    KMK_ID INT NOT NULL,
    KMK_NAME NVARCHAR(1000),
    PRIMARY KEY (LANG_CD, FRM_ID, KBN_ID, GRP_ID, KMK_ID)
);

INSERT INTO OPTION_MST (LANG_CD, ATTENTION_LEVEL, UPD_DATE) VALUES ('1', '4', NULL);

INSERT INTO VERSION_MST (VERSION) VALUES ('1.0');
