-- Tables that H0209QF reads and writes (PostgreSQL form of the Oracle schema).
CREATE TABLE HACYU (
  KAISYA numeric NOT NULL, S_DATE numeric NOT NULL, TENPO numeric NOT NULL, KUBN numeric NOT NULL,
  SIIRE numeric NOT NULL, DENP numeric NOT NULL, GYO numeric NOT NULL,
  NDATE numeric, TANTO numeric, ITAK numeric, MAKER numeric, BUMON numeric, JAN numeric,
  TOKUBAI numeric, HAKUBN numeric, HAHOU numeric, TAXKUBN numeric, KOSU numeric, IRISUU numeric,
  UKIN numeric, UKINS numeric, DKIN numeric, DKINS numeric, SIDATE numeric, SIKOSU numeric,
  SIDENP numeric, SENDDATE numeric, MEMO1 varchar(50), MEMO2 varchar(50), SIENDDATE numeric,
  NDATE1 numeric, HINBAN varchar(30), COLONO numeric, SIZENO numeric, KISETU numeric,
  KIKAKCD1 numeric, KIKAKCD2 numeric, KIKAKCD3 numeric, KIKAKCD4 numeric, KIKAKCD5 numeric,
  KIKAKCD6 numeric, HINKUBN1 numeric, HINKUBN2 numeric, GENKA numeric, PRES numeric,
  MGYO numeric, LABELNO numeric, SSIZE varchar(30), COLOR varchar(30), MPOS numeric,
  SIZEPAT numeric, IMPORT_FILE varchar(100), TNMTNO numeric, PGMID varchar(20),
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, TENPO, S_DATE, KUBN, SIIRE, DENP, GYO)
);
CREATE TABLE SYOHN (
  KAISYA numeric NOT NULL, TENPO numeric NOT NULL, CD numeric NOT NULL, NM varchar(100),
  HINBAN varchar(30), COLOR varchar(30), SSIZE varchar(30), TEIKA numeric, SIIRE numeric,
  ITAK numeric, MAKER numeric, BUMON numeric, SIRTAX numeric, IRISUU numeric,
  UKIN numeric, UKINS numeric, DKIN numeric, DKINS numeric, KIKAKCD6 numeric,
  COLONO numeric, SIZENO numeric, KISETU numeric, TANI numeric, HMINSUU numeric, HMAXSUU numeric,
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, TENPO, CD)
);
CREATE TABLE SIIRE (
  KAISYA numeric NOT NULL, CD numeric NOT NULL, NM varchar(60), SOUGAKU numeric,
  TAXKUBN numeric, TAXCOMP numeric, HAKUBN numeric, HAHOU numeric,
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, CD)
);
CREATE TABLE TENPO (
  KAISYA numeric NOT NULL, CD numeric NOT NULL, NM varchar(60),
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, CD)
);
CREATE TABLE TANTO (
  KAISYA numeric NOT NULL, CD numeric NOT NULL, NM varchar(60), LEVEL numeric, PASSWORD numeric,
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, CD)
);
CREATE TABLE BUMON (
  KAISYA numeric NOT NULL, CD numeric NOT NULL, NM varchar(60), SIRTAX numeric,
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, CD)
);
-- Names of small code lists by kind (18 単位, 357 摘要, 359 着時刻).
CREATE TABLE SNAME (
  KAISYA numeric NOT NULL, KBN numeric NOT NULL, CD numeric NOT NULL, NM varchar(60),
  DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, KBN, CD)
);
-- Receipt lines linked to order slips (HADENP).
CREATE TABLE JYTZM (
  KAISYA numeric NOT NULL, DENP numeric NOT NULL, GYO numeric NOT NULL, JAN numeric,
  HADENP numeric, DELDATE numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, DENP, GYO)
);
CREATE TABLE SYSTM (
  KAISYA numeric NOT NULL PRIMARY KEY, GENGONM varchar(10), HOSEI numeric
);
-- Tax rate from SDATE on; BUMON 0 is the rate for every department without its own row.
CREATE TABLE TAXMF (
  KAISYA numeric NOT NULL, BUMON numeric NOT NULL, SDATE numeric NOT NULL, RATE numeric NOT NULL,
  PRIMARY KEY (KAISYA, BUMON, SDATE)
);
CREATE SEQUENCE HACYU_SEQ_999 MINVALUE 1 MAXVALUE 99999999 CYCLE;
CREATE SEQUENCE HACYU_SEQ_888 MINVALUE 1 MAXVALUE 99999999 CYCLE;
