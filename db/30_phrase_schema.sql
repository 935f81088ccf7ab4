-- 30_phrase_schema.sql : label phrase masters that only the Phrase library reads
-- (Phrase.PhraseManager through Phrase.PhraseSelect). Owner: Phrase.
--
-- The phrase TEXTS are code master rows (CODE_MST, see 31_phrase_rows.sql), because PRD006 reads
-- them there: SYURUI "6" signal words, "9" hazard statements (H codes), "10" to "13"
-- precautionary statements (P codes) of the sections prevention, response, storage, disposal,
-- "15" precautionary statement levels. The tables below say which elements the GHS assigns to a
-- class (CODE_MST SYURUI "3", GhsConst.GHS_BNRI_*) and category (SYURUI "4",
-- GhsConst.CODE_KBN_CATEGORY_*).
--
-- ZOUKI_CD: '' = any; otherwise the row holds only for a target organ entry (product THZ rows,
-- classes 214/215) with that organ (CODE_MST SYURUI "7"); used for STOT SE category 3
-- (organ "1" respiratory tract irritation -> H335, organ "2" narcotic effects -> H336).
--
-- PHRASE_COMMON_MST     pictograms (SYMBOL_CD1, SYMBOL_CD2: "GHS01" .. "GHS09", '' = none) and
--                       signal word (ATTENTION_WORD_CD: "1" Danger, "2" Warning, '' = none).
-- PHRASE_HZARD_MST      hazard statement codes (CODE_MST SYURUI "9").
-- PHRASE_ATTENTION_MST  precautionary statement codes, ATTENTION_KBN the section ("1" prevention
--                       SYURUI "10", "2" response "11", "3" storage "12", "4" disposal "13") and
--                       ATTENTION_LEVEL: a statement is put on the label when its level is not
--                       above the level chosen (SYURUI "15": 1 key statements only, 2 prevention
--                       and response, 3 with storage, 4 all with disposal).
-- PHRASE_PRIORITY_MST   GHS precedence: PHRASE_KBN "S" pictogram, "H" hazard statement,
--                       "P" precautionary statement. PHRASE_CD is left off the label when
--                       COVER_CD is on it; CLASS_CD / COVER_CLASS_CD ('' = any) restrict the rule
--                       to the class that gave the element (pictograms only).

CREATE TABLE PHRASE_COMMON_MST (
    CLASS_CD VARCHAR(10) NOT NULL,
    KBN_CD VARCHAR(10) NOT NULL,
    ZOUKI_CD VARCHAR(10) NOT NULL,
    SYMBOL_CD1 VARCHAR(10) NOT NULL,
    SYMBOL_CD2 VARCHAR(10) NOT NULL,
    ATTENTION_WORD_CD VARCHAR(2) NOT NULL,
    PRIMARY KEY (CLASS_CD, KBN_CD, ZOUKI_CD)
);

CREATE TABLE PHRASE_HZARD_MST (
    CLASS_CD VARCHAR(10) NOT NULL,
    KBN_CD VARCHAR(10) NOT NULL,
    ZOUKI_CD VARCHAR(10) NOT NULL,
    HAZARD_CD VARCHAR(20) NOT NULL,
    PRIMARY KEY (CLASS_CD, KBN_CD, ZOUKI_CD, HAZARD_CD)
);

CREATE TABLE PHRASE_ATTENTION_MST (
    CLASS_CD VARCHAR(10) NOT NULL,
    KBN_CD VARCHAR(10) NOT NULL,
    ZOUKI_CD VARCHAR(10) NOT NULL,
    ATTENTION_KBN VARCHAR(2) NOT NULL,
    ATTENTION_CD VARCHAR(20) NOT NULL,
    ATTENTION_LEVEL INT NOT NULL,
    PRIMARY KEY (CLASS_CD, KBN_CD, ZOUKI_CD, ATTENTION_CD)
);

CREATE TABLE PHRASE_PRIORITY_MST (
    PHRASE_KBN VARCHAR(2) NOT NULL,
    PHRASE_CD VARCHAR(20) NOT NULL,
    CLASS_CD VARCHAR(10) NOT NULL,
    COVER_CD VARCHAR(20) NOT NULL,
    COVER_CLASS_CD VARCHAR(10) NOT NULL,
    PRIMARY KEY (PHRASE_KBN, PHRASE_CD, CLASS_CD, COVER_CD, COVER_CLASS_CD)
);
