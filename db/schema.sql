-- Database of the school-lunch programs (MariaDB in place of SQL Server).
-- Tables, stored procedures, and the rows the program itself needs to run.

-- パラメータ（管理情報）: one row
CREATE TABLE FDPARAF (
    PARYY1 INT NOT NULL DEFAULT 0,
    PARMM1 INT NOT NULL DEFAULT 0,
    PARYY2 INT NOT NULL DEFAULT 0,
    PARMM2 INT NOT NULL DEFAULT 0,
    PARHACPTN INT NOT NULL DEFAULT 1,
    PARCTL VARCHAR(1) NOT NULL DEFAULT '0',
    PARKENKYUCD INT NOT NULL DEFAULT 0,
    PARCNAME VARCHAR(40) NOT NULL DEFAULT '',
    PARCKUBUN INT NOT NULL DEFAULT 0,
    PARTAISYOKBN INT NOT NULL DEFAULT 0,
    PARSZEIRITU DECIMAL(5,2) NOT NULL DEFAULT 0,
    PARTAISYORYAK1 VARCHAR(10) NOT NULL DEFAULT '',
    PARTAISYORYAK2 VARCHAR(10) NOT NULL DEFAULT '',
    PARTAISYORYAK3 VARCHAR(10) NOT NULL DEFAULT '',
    PARTAISYORYAK4 VARCHAR(10) NOT NULL DEFAULT ''
);
INSERT INTO FDPARAF VALUES (2026, 12, 2027, 1, 1, '1', 1, '給食センター', 0, 0, 10, '幼児', '児童', '生徒', '成人');

-- 学校
CREATE TABLE FDSCHOOLHD (
    SCHCODE INT NOT NULL PRIMARY KEY,
    SCHSCHNM VARCHAR(40) NOT NULL DEFAULT ''
);

-- 報告書区分（42: グループ）
CREATE TABLE FDHOUKOK (
    HOUKBN INT NOT NULL,
    HOUCODE INT NOT NULL,
    HOUNAME VARCHAR(40) NOT NULL DEFAULT '',
    PRIMARY KEY (HOUKBN, HOUCODE)
);

-- 仕入先
CREATE TABLE FDSIRMST (
    SIRCODE INT NOT NULL PRIMARY KEY,
    SIRSIRNM VARCHAR(40) NOT NULL DEFAULT ''
);

-- 献立試案
CREATE TABLE 献立試案 (
    SIACODE INT NOT NULL PRIMARY KEY,
    SIANAME VARCHAR(40) NOT NULL DEFAULT '',
    SIAYM CHAR(6) NOT NULL
);

-- メッセージ（MSGBUTTON 0:OK 1:OK/キャンセル、MSGICON は MessageBoxIcon の値）
CREATE TABLE SYSMSG (
    MSGID INT NOT NULL PRIMARY KEY,
    MSGTEXT VARCHAR(200) NOT NULL,
    MSGBUTTON INT NOT NULL DEFAULT 0,
    MSGICON INT NOT NULL DEFAULT 64
);
INSERT INTO SYSMSG VALUES
    (1002, 'ファイルを確認してください。{0}', 0, 48),
    (1006, '{0}', 0, 48),
    (1007, '例外が発生しました。{0}', 0, 16),
    (1902, '{0}を入力してください。', 0, 48),
    (1903, '該当するデータがありません。', 0, 64),
    (1904, '{0}です。入力内容を確認してください。', 0, 48),
    (1905, '運用パターンが違います。管理情報を確認してください。', 0, 16),
    (1910, '日付が正しくありません。', 0, 48),
    (1912, '{0}が登録されていません。', 0, 48),
    (1913, '範囲の指定が正しくありません（開始が終了より後です）。', 0, 48),
    (2013, '{0}に失敗しました。', 0, 16),
    (2014, 'システム環境エラーです。{0}', 0, 16),
    (3905, '{0}', 1, 32),
    (5901, '{0}', 0, 48);

DELIMITER //

CREATE PROCEDURE SysMsgGetMessage(IN iMSGID INT)
BEGIN
    SELECT MSGTEXT, MSGBUTTON, MSGICON FROM SYSMSG WHERE MSGID = iMSGID;
END //

CREATE PROCEDURE MasterGetFDPARAF()
BEGIN
    SELECT * FROM FDPARAF LIMIT 1;
END //

CREATE PROCEDURE MasterGetFDSCHOOLHD(IN iSCHCODE INT)
BEGIN
    SELECT SCHCODE, SCHSCHNM FROM FDSCHOOLHD WHERE SCHCODE = iSCHCODE;
END //

CREATE PROCEDURE MasterGetFDHOUKOK(IN iHOUKBN INT, IN iHOUCODE INT)
BEGIN
    SELECT HOUKBN, HOUCODE, HOUNAME FROM FDHOUKOK WHERE HOUKBN = iHOUKBN AND HOUCODE = iHOUCODE;
END //

CREATE PROCEDURE MasterGetFDSIRMST(IN iSIRCODE INT)
BEGIN
    SELECT SIRCODE, SIRSIRNM FROM FDSIRMST WHERE SIRCODE = iSIRCODE;
END //

CREATE PROCEDURE SearchGetFDSCHOOLHD()
BEGIN
    SELECT SCHCODE, SCHSCHNM FROM FDSCHOOLHD ORDER BY SCHCODE;
END //

CREATE PROCEDURE SearchGetFDHOUKOK(IN iHOUKBN INT)
BEGIN
    SELECT HOUCODE, HOUNAME FROM FDHOUKOK WHERE HOUKBN = iHOUKBN ORDER BY HOUCODE;
END //

CREATE PROCEDURE SearchGetFDSIRMST()
BEGIN
    SELECT SIRCODE, SIRSIRNM FROM FDSIRMST ORDER BY SIRCODE;
END //

-- 年・月が 0 のときは全件
CREATE PROCEDURE SearchGet献立試案(IN i年 INT, IN i月 INT)
BEGIN
    SELECT SIACODE, SIANAME, SIAYM FROM 献立試案
    WHERE i年 = 0 OR SIAYM = CONCAT(LPAD(i年, 4, '0'), LPAD(i月, 2, '0'))
    ORDER BY SIACODE;
END //

DELIMITER ;

-- NGSNA110 給食用物資発注書
-- 給食用物資の発注明細: 発注対象（コード: 学校・グループ、対象が無いときは 0）ごと、使用日ごと、業者ごとの品目と数量。
-- 品名は正式名、品名略名は略名（食品名表示 1 のとき）。
CREATE TABLE 給食用物資発注 (
    明細番号 INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    コード INT NOT NULL DEFAULT 0,
    対象年月度 DATE NOT NULL,
    使用日付 DATE NOT NULL,
    業者コード INT NOT NULL,
    品名 VARCHAR(60) NOT NULL DEFAULT '',
    品名略名 VARCHAR(30) NOT NULL DEFAULT '',
    規格名 VARCHAR(40) NOT NULL DEFAULT '',
    小学校数量_整数部 INT NOT NULL DEFAULT 0,
    小学校数量_小数部 INT NOT NULL DEFAULT 0,
    中学校数量_整数部 INT NOT NULL DEFAULT 0,
    中学校数量_小数部 INT NOT NULL DEFAULT 0,
    合計数量_整数部 INT NOT NULL DEFAULT 0,
    合計数量_小数部 INT NOT NULL DEFAULT 0,
    単位 VARCHAR(10) NOT NULL DEFAULT '',
    KEY (コード, 対象年月度, 業者コード, 使用日付)
);

DELIMITER //

-- 発注書の明細。業者コード順（業者ごとにページを分ける）、使用日付順。
-- 業者名は仕入先、センター名はパラメータ、学校名共同調理場名は発注対象区分により学校・グループ、無ければセンター。
CREATE PROCEDURE NGSNA110S000Get給食用物資発注書(IN iコード INT, IN i対象年月 DATE, IN i作成日付FR DATE, IN i作成日付TO DATE,
    IN i対象業者コードFR INT, IN i対象業者コードTO INT, IN i食品名表示 INT)
BEGIN
    SELECT d.業者コード, COALESCE(s.SIRSIRNM, '') AS 業者名, d.対象年月度,
           p.PARCNAME AS センター名, COALESCE(sc.SCHSCHNM, h.HOUNAME, p.PARCNAME) AS 学校名共同調理場名,
           MONTH(d.使用日付) AS 使用日付_月, DAY(d.使用日付) AS 使用日付_日,
           ELT(DAYOFWEEK(d.使用日付), '日', '月', '火', '水', '木', '金', '土') AS 使用日付_曜日,
           IF(i食品名表示 = 1, d.品名略名, d.品名) AS 品名, d.規格名,
           d.小学校数量_整数部, d.小学校数量_小数部, d.中学校数量_整数部, d.中学校数量_小数部,
           d.合計数量_整数部, d.合計数量_小数部, d.単位
    FROM 給食用物資発注 d
    CROSS JOIN (SELECT PARHACPTN, PARCNAME FROM FDPARAF LIMIT 1) p
    LEFT JOIN FDSIRMST s ON s.SIRCODE = d.業者コード
    LEFT JOIN FDSCHOOLHD sc ON p.PARHACPTN = 1 AND sc.SCHCODE = d.コード
    LEFT JOIN FDHOUKOK h ON p.PARHACPTN = 2 AND h.HOUKBN = 42 AND h.HOUCODE = d.コード
    WHERE d.コード = iコード AND d.対象年月度 = i対象年月
      AND d.使用日付 BETWEEN i作成日付FR AND i作成日付TO
      AND d.業者コード BETWEEN i対象業者コードFR AND i対象業者コードTO
    ORDER BY d.業者コード, d.使用日付, d.明細番号;
END //

DELIMITER ;
