-- Stand-in only: sample rows so that H0209QF can be started and tried (company 1).
INSERT INTO SYSTM (KAISYA, GENGONM, HOSEI) VALUES (1, '令和', -2018);
INSERT INTO TAXMF (KAISYA, BUMON, SDATE, RATE) VALUES (1, 0, 20191001, 10);
INSERT INTO TENPO (KAISYA, CD, NM) VALUES (1, 1, '本店'), (1, 2, '駅前店');
-- PASSWORD 0: none
INSERT INTO TANTO (KAISYA, CD, NM, LEVEL, PASSWORD) VALUES (1, 1, '山田', 1, 0), (1, 2, '佐藤', 2, 1234);
-- SOUGAKU 1: 内税
INSERT INTO SIIRE (KAISYA, CD, NM, SOUGAKU, TAXKUBN, TAXCOMP, HAKUBN, HAHOU) VALUES
  (1, 1001, '東京食品', 0, 0, 0, 1, 1), (1, 1002, '大阪商事', 1, 0, 0, 1, 1);
INSERT INTO BUMON (KAISYA, CD, NM, SIRTAX) VALUES (1, 10, '食品', 0), (1, 20, '雑貨', 1), (1, 90, '値引', 0), (1, 91, '送料', 0);
-- KBN 18 単位, 359 着時刻, 357 摘要
INSERT INTO SNAME (KAISYA, KBN, CD, NM) VALUES (1, 18, 1, '個'), (1, 18, 2, '箱'), (1, 359, 1, '午前'), (1, 359, 2, '午後'),
  (1, 357, 1, '至急'), (1, 357, 2, '定期');
-- Products, each for store 1 and store 0 (read when 商品店舗Lock is 1). DKINS/UKINS: with 10% tax.
-- 4901234000018 plain; 4901234000025 of supplier 1002; 4901234000032 order range 2-10;
-- 4901234000049 and 4901234000056 share 品番 AB-100; 4901234000063 SIRTAX 9 (department's tax: 20 雑貨).
INSERT INTO SYOHN (KAISYA, TENPO, CD, NM, HINBAN, COLOR, SSIZE, TEIKA, SIIRE, ITAK, MAKER, BUMON, SIRTAX, IRISUU,
  UKIN, UKINS, DKIN, DKINS, KIKAKCD6, COLONO, SIZENO, KISETU, TANI, HMINSUU, HMAXSUU)
SELECT 1, T.TENPO, P.* FROM (VALUES (0), (1)) T(TENPO), (VALUES
  (4901234000018, 'りんごジュース', 'JC-001', NULL, NULL, 165, 1001, 0, 0, 10, 0, 12, 150, 165, 100, 110, 0, 0, 0, 0, 1, 0, 0),
  (4901234000025, '醤油せんべい', 'SB-200', NULL, NULL, 132, 1002, 0, 0, 10, 0, 24, 120, 132, 80, 88, 0, 0, 0, 0, 1, 0, 0),
  (4901234000032, 'ミネラルウォーター', 'MW-500', NULL, NULL, 107, 1001, 0, 0, 10, 0, 6, 98, 107, 60, 66, 0, 0, 0, 0, 2, 2, 10),
  (4901234000049, 'タオル 白', 'AB-100', '白', 'M', 550, 1001, 0, 0, 20, 0, 10, 500, 550, 300, 330, 0, 1, 1, 0, 1, 0, 0),
  (4901234000056, 'タオル 青', 'AB-100', '青', 'M', 550, 1001, 0, 0, 20, 0, 10, 500, 550, 300, 330, 0, 2, 1, 0, 1, 0, 0),
  (4901234000063, 'ハンドソープ', 'HS-300', NULL, NULL, 327, 1001, 0, 0, 20, 9, 20, 298, 327, 200, 220, 0, 0, 0, 0, 1, 0, 0)
) P;
