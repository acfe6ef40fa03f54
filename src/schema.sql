-- Tables of the budget master output screen, as Oracle DDL (MariaDB runs it in sql_mode ORACLE).
-- Running it again keeps the rows.

-- 予算マスタ: YMD is the date as the number yyyymmdd.
CREATE TABLE IF NOT EXISTS YOSAN (
    KAISYA  NUMBER(3)    NOT NULL,
    TENPO   NUMBER(5),
    KUBN    NUMBER(2),
    CD      NUMBER(8),
    YMD     NUMBER(8),
    KISETU  NUMBER(2),
    URIAGE  NUMBER(10),
    SIIRE   NUMBER(10),
    ARARI   NUMBER(10),
    ZAIKO   NUMBER(10),
    ARITU   NUMBER(5,1)
);

-- 店舗マスタ
CREATE TABLE IF NOT EXISTS TENPO (
    KAISYA  NUMBER(3)    NOT NULL,
    CD      NUMBER(5)    NOT NULL,
    NM      VARCHAR2(40),
    PRIMARY KEY (KAISYA, CD)
);

-- 名称マスタ: MAIN 3 holds the seasons.
CREATE TABLE IF NOT EXISTS SNAME (
    KAISYA  NUMBER(3)    NOT NULL,
    MAIN    NUMBER(3)    NOT NULL,
    SUB     NUMBER(5)    NOT NULL,
    NM      VARCHAR2(40),
    PRIMARY KEY (KAISYA, MAIN, SUB)
);

-- メッセージマスタ
CREATE TABLE IF NOT EXISTS MSG (
    MAIN    NUMBER(3)    NOT NULL,
    SUB     NUMBER(3)    NOT NULL,
    MSG_1   VARCHAR2(200),
    PRIMARY KEY (MAIN, SUB)
);

INSERT INTO MSG (MAIN, SUB, MSG_1)
    SELECT 16, 16, '開始が終了より大きくなっています。' FROM DUAL
    WHERE NOT EXISTS (SELECT 1 FROM MSG WHERE MAIN = 16 AND SUB = 16);
