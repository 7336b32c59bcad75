-- H0501MT database (PostgreSQL standing in for the Oracle server): the tables that the program's
-- SQL and the maker's libraries read and write. Dates are yyyymmdd and times hhmmss integers;
-- DELDATE is 0 for a live row and the deletion date otherwise.

CREATE SEQUENCE SEQ_PRINT_999;

CREATE TABLE SYSTM (
    KAISYA integer PRIMARY KEY, NM varchar(60), ZIPCD varchar(10), ADDR1 varchar(60), ADDR2 varchar(60),
    TEL varchar(20), HASU integer DEFAULT 0, URDENGYO integer DEFAULT 0, URILOCK integer DEFAULT 0,
    MULTITAX integer DEFAULT 0);

-- その他名: settings (MAIN 999, 460, 616, 871) and name lists (MAIN 20-25, 91-93)
CREATE TABLE SNAME (
    KAISYA integer, MAIN integer, SUB bigint, NM varchar(60), NM2 varchar(200),
    VALUE1 numeric(15,4) DEFAULT 0, VALUE2 numeric(15,4) DEFAULT 0, PRIMARY KEY (KAISYA, MAIN, SUB));

CREATE TABLE TENPO (
    KAISYA integer, CD integer, NM varchar(60), ZIPCD varchar(10), ADDR1 varchar(60), ADDR2 varchar(60),
    TEL varchar(20), DELDATE integer DEFAULT 0, PRIMARY KEY (KAISYA, CD));

CREATE TABLE TANTO (
    KAISYA integer, CD bigint, NM varchar(40), TENPO integer DEFAULT 0, PASSWORD integer DEFAULT 0,
    LVL integer DEFAULT 0, DELDATE integer DEFAULT 0, PRIMARY KEY (KAISYA, CD));

-- URITAX: 0 外税 1 内税 2 非課税; TAXNO1/2/D: tax master numbers (normal, second rate, cost)
CREATE TABLE BUMON (
    KAISYA integer, CD integer, NM varchar(40), GENKARITU numeric(7,2) DEFAULT 0, URITAX integer DEFAULT 0,
    NKUBN2 integer DEFAULT 0, IKUBN integer DEFAULT 0, TAXNO1 integer DEFAULT 0, TAXNO2 integer DEFAULT 0,
    TAXNOD integer DEFAULT 0, DELDATE integer DEFAULT 0, PRIMARY KEY (KAISYA, CD));

CREATE TABLE TAXMF (
    CD integer, STRDATE integer, ENDDATE integer, RITU numeric(5,2), SETUMEI varchar(60), REC_MARK varchar(4),
    PRIMARY KEY (CD, STRDATE));

-- URITAX 9: the department's tax kind; SETKUB 1: set product (SETMF holds its components)
CREATE TABLE SYOHN (
    KAISYA integer, TENPO integer, CD bigint, NM varchar(60), TANI integer DEFAULT 0, SETKUB integer DEFAULT 0,
    BUMON integer DEFAULT 0, URITAX integer DEFAULT 9, HINKUBN2 integer DEFAULT 0, ITAK integer DEFAULT 0,
    SIIRE integer DEFAULT 0, MAKER integer DEFAULT 0, NBRITU integer DEFAULT 0, CLASS integer DEFAULT 0,
    KIKAKCD1 integer DEFAULT 0, KIKAKCD2 integer DEFAULT 0, KIKAKCD3 integer DEFAULT 0,
    KIKAKCD4 integer DEFAULT 0, KIKAKCD5 integer DEFAULT 0, KIKAKCD6 integer DEFAULT 0,
    CROSSMALL integer DEFAULT 0, UKIN numeric(13,2) DEFAULT 0, UKINS numeric(13,2) DEFAULT 0,
    UKIN_K2 numeric(13,2) DEFAULT 0, UKINS_K2 numeric(13,2) DEFAULT 0, DKIN numeric(13,2) DEFAULT 0,
    DKINS numeric(13,2) DEFAULT 0, TAXNO1 integer DEFAULT 0, TAXNO2 integer DEFAULT 0, TAXNOD integer DEFAULT 0,
    PGMID varchar(20), DELDATE integer DEFAULT 0, PRIMARY KEY (KAISYA, TENPO, CD));

CREATE TABLE SETMF (
    KAISYA integer, TENPO integer, CD bigint, GYO integer, JAN bigint, KOSU numeric(11,2),
    DKIN numeric(13,2) DEFAULT 0, DKINS numeric(13,2) DEFAULT 0, UKIN numeric(13,2) DEFAULT 0,
    UKINS numeric(13,2) DEFAULT 0, PRIMARY KEY (KAISYA, TENPO, CD, GYO));

CREATE TABLE EOSCD (
    KAISYA integer, TENPO integer, EOS bigint, JAN bigint, PRIMARY KEY (KAISYA, TENPO, EOS, JAN));

-- CD: internal key; CCD: the customer code the user types; NBRITU: discount rate (%)
CREATE TABLE KMF (
    KAISYA integer, CD bigint, CCD bigint, NM varchar(60), ZIPCD varchar(10), ADDR1 varchar(60),
    ADDR2 varchar(60), TEL varchar(20), SKUBN1 integer DEFAULT 0, SKUBN2 integer DEFAULT 0,
    SKUBN3 integer DEFAULT 0, TAXCOMP integer DEFAULT 0, NBRITU numeric(5,2) DEFAULT 0, BIKO varchar(100),
    URIZAN numeric(15,2) DEFAULT 0, TNMTNO integer DEFAULT 0, PGMID varchar(20), DELDATE integer DEFAULT 0,
    PRIMARY KEY (KAISYA, CD));

-- KMF送信: customers changed here, waiting to be sent to the registers
CREATE TABLE KMFSEND (KAISYA integer, CD bigint, MODE integer, PRIMARY KEY (KAISYA, CD));

-- sales count of each product for each customer
CREATE TABLE KMFSUB (
    KAISYA integer, KYAKU bigint, JAN bigint, VALUE1 numeric(13,2) DEFAULT 0, PRIMARY KEY (KAISYA, KYAKU, JAN));

CREATE TABLE tanka (
    kaisya integer, tenpo integer, kyaku bigint, jan bigint, btanka1 numeric(13,2), ctanka1 numeric(13,2),
    PRIMARY KEY (kaisya, tenpo, kyaku, jan));

CREATE TABLE TOKBI (
    KAISYA integer, TENPO integer, JAN bigint, STRDATE integer, ENDDATE integer, STRTIME integer,
    ENDTIME integer, TAISYO integer DEFAULT 0, UKIN numeric(13,2), DKIN numeric(13,2), UKINS numeric(13,2),
    DKINS numeric(13,2));

-- 仕入 and 移動 lines (cost rate of a department)
CREATE TABLE SITZM (
    KAISYA integer, TENPO integer, BUMON integer, S_DATE integer, KUBN integer, MKUBN integer DEFAULT 0,
    BGYO integer DEFAULT 0, TOKUBAI integer DEFAULT 0, DKEI numeric(15,2), UKEI numeric(15,2),
    DELDATE integer DEFAULT 0);
CREATE TABLE IDOTZ (
    KAISYA integer, TENPO integer, BUMON integer, S_DATE integer, KUBN integer, MKUBN integer DEFAULT 0,
    BGYO integer DEFAULT 0, DKEI numeric(15,2), UKEI numeric(15,2), DELDATE integer DEFAULT 0);

-- Sales slips: the key is KAISYA, S_DATE, TENPO, REGNO, KUBN (1 売上, 2 返品), KYAKU, DDATE, DENP.
-- URTZT: the slip's total rows by DKUBN (0 totals, 1-3 payment, 81, 83, 101 per tax rate, ...)
CREATE TABLE URTZT (
    KAISYA integer, S_DATE integer, TENPO integer, REGNO integer, KUBN integer, KYAKU bigint,
    CCD bigint DEFAULT 0, DDATE integer, DENP integer, GYO integer, DKUBN integer, TANTO bigint DEFAULT 0,
    KYKSO integer DEFAULT 0, UTIME integer DEFAULT 0,
    DATA1 numeric(15,2) DEFAULT 0, DATA2 numeric(15,2) DEFAULT 0, DATA3 numeric(15,2) DEFAULT 0,
    DATA4 numeric(15,2) DEFAULT 0, DATA5 numeric(15,2) DEFAULT 0, DATA6 numeric(15,2) DEFAULT 0,
    DATA7 numeric(15,2) DEFAULT 0, DATA8 numeric(15,2) DEFAULT 0, DATA9 numeric(15,2) DEFAULT 0,
    DATA10 numeric(15,2) DEFAULT 0, DATA11 numeric(15,2) DEFAULT 0, DATA12 numeric(15,2) DEFAULT 0,
    DATA13 numeric(15,2) DEFAULT 0, MEMO1 varchar(200), MEMO2 varchar(200), TNMTNO integer DEFAULT 0,
    PGMID varchar(20), DELDATE integer DEFAULT 0);
CREATE INDEX URTZT_KEY ON URTZT (KAISYA, S_DATE, TENPO, DENP);

-- URTZM: the slip's lines (BGYO > 0: the components of a set line)
CREATE TABLE URTZM (
    KAISYA integer, S_DATE integer, TENPO integer, REGNO integer, KUBN integer, KYAKU bigint,
    CCD bigint DEFAULT 0, DDATE integer, DENP integer, GYO integer, LINE integer DEFAULT 0,
    MKUBN integer DEFAULT 0, BGYO integer DEFAULT 0, TANTO bigint DEFAULT 0, SIIRE integer DEFAULT 0,
    MAKER integer DEFAULT 0, BUMON integer DEFAULT 0, KYKSU integer DEFAULT 0, JAN bigint DEFAULT 0,
    MIX integer DEFAULT 0, ITAK integer DEFAULT 0, TOKUBAI integer DEFAULT 0, TAXKUBN integer DEFAULT 0,
    NKUBN integer DEFAULT 0, KOSU numeric(11,2) DEFAULT 0,
    DKIN numeric(13,2) DEFAULT 0, DKINS numeric(13,2) DEFAULT 0, UKIN numeric(13,2) DEFAULT 0,
    UKINS numeric(13,2) DEFAULT 0, URKIN numeric(13,2) DEFAULT 0, URKINS numeric(13,2) DEFAULT 0,
    DKEI numeric(15,2) DEFAULT 0, DKEIS numeric(15,2) DEFAULT 0, UKEI numeric(15,2) DEFAULT 0,
    UKEIS numeric(15,2) DEFAULT 0, URKEI numeric(15,2) DEFAULT 0, URKEIS numeric(15,2) DEFAULT 0,
    NEBK numeric(15,2) DEFAULT 0, NEBKS numeric(15,2) DEFAULT 0, SKEIANBN numeric(15,2) DEFAULT 0,
    MIXANBN numeric(15,2) DEFAULT 0, TAXANBN numeric(15,2) DEFAULT 0, KYKSO integer DEFAULT 0,
    KYKSO1 integer DEFAULT 0, UTIME integer DEFAULT 0, ZKOSIN integer DEFAULT 0,
    KIKAKCD1 integer DEFAULT 0, KIKAKCD2 integer DEFAULT 0, KIKAKCD3 integer DEFAULT 0,
    KIKAKCD4 integer DEFAULT 0, KIKAKCD5 integer DEFAULT 0, KIKAKCD6 integer DEFAULT 0,
    CLASS integer DEFAULT 0, HINKUBN2 integer DEFAULT 0, TAXNO integer DEFAULT 0, TAXNO_D integer DEFAULT 0,
    TAXRATE numeric(5,2) DEFAULT 0, TAXRATE_D numeric(5,2) DEFAULT 0, TAXSWITCHFLAG integer DEFAULT 0,
    TNMTNO integer DEFAULT 0, PGMID varchar(20), DELDATE integer DEFAULT 0);
CREATE INDEX URTZM_KEY ON URTZM (KAISYA, S_DATE, TENPO, DENP);
