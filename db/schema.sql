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

-- SKYHI020 週間献立予定表
-- 献立試案（SKYM170 と共用）の月ごとの試案と、試案の昼の献立（日・料理・食品の行）。
-- 対象区分は対象コード 1～4（FDPARAF.PARTAISYORYAK1～4）。名前は漢字とひらがなの両方を持つ。
CREATE TABLE 週間献立明細 (
    SIACODE INT NOT NULL,
    対象区分 INT NOT NULL,
    献立日 DATE NOT NULL,
    料理順 INT NOT NULL,
    料理名 VARCHAR(40) NOT NULL DEFAULT '',
    料理名かな VARCHAR(40) NOT NULL DEFAULT '',
    食品順 INT NOT NULL,
    略名 VARCHAR(40) NOT NULL DEFAULT '',
    略名かな VARCHAR(40) NOT NULL DEFAULT '',
    食品名 VARCHAR(60) NOT NULL DEFAULT '',
    食品名かな VARCHAR(60) NOT NULL DEFAULT '',
    発注用食品名 VARCHAR(60) NOT NULL DEFAULT '',
    発注用食品名かな VARCHAR(60) NOT NULL DEFAULT '',
    購入先 VARCHAR(40) NOT NULL DEFAULT '',
    PRIMARY KEY (SIACODE, 対象区分, 献立日, 料理順, 食品順)
);

DELIMITER //

-- その月の既定の試案（試案コードの小さい順）
CREATE PROCEDURE SKYHI020S000Get試案コード(IN i年月 VARCHAR(6))
BEGIN
    SELECT SIACODE FROM 献立試案 WHERE SIAYM = i年月 ORDER BY SIACODE;
END //

-- 試案がその月のものか（SIAYMD はその月の初日）
CREATE PROCEDURE SKYHI020S100Check試案コード(IN i試案コード INT, IN i年月 VARCHAR(6))
BEGIN
    SELECT SIACODE, SIANAME, STR_TO_DATE(CONCAT(SIAYM, '01'), '%Y%m%d') AS SIAYMD FROM 献立試案
    WHERE SIACODE = i試案コード AND SIAYM = i年月;
END //

-- 試案の、その月の献立のある日（日付順）。SDKCODE は試案コード。s件数は日数
CREATE PROCEDURE SKYHI020S200Get対象データ(IN i試案コード INT, IN i年月 VARCHAR(6), IN i対応区分 INT, OUT s件数 INT)
BEGIN
    SELECT COUNT(DISTINCT 献立日) INTO s件数 FROM 週間献立明細
    WHERE SIACODE = i試案コード AND 対象区分 = i対応区分 AND DATE_FORMAT(献立日, '%Y%m') = i年月;
    SELECT DISTINCT SIACODE AS SDKCODE, 献立日 FROM 週間献立明細
    WHERE SIACODE = i試案コード AND 対象区分 = i対応区分 AND DATE_FORMAT(献立日, '%Y%m') = i年月
    ORDER BY 献立日;
END //

-- その日々の料理と食品（日付・料理順・食品順）。i学校コードは S200 の SDKCODE（試案コード）
CREATE PROCEDURE SKYHI020S300Get対象データ_詳細(IN i試案コード INT, IN i年月 VARCHAR(6), IN i対応区分 INT, IN i学校コード INT)
BEGIN
    SELECT 献立日, 料理順, 料理名, 料理名かな, 食品順, 略名, 略名かな, 食品名, 食品名かな, 発注用食品名, 発注用食品名かな, 購入先
    FROM 週間献立明細
    WHERE SIACODE = i学校コード AND 対象区分 = i対応区分 AND DATE_FORMAT(献立日, '%Y%m') = i年月
    ORDER BY 献立日, 料理順, 食品順;
END //

DELIMITER ;

-- NGSNA010 長崎県学校給食会用「注文書」: the orders (FDORDERFI) and the two procedures that read them
-- 注文書種類 1:常温食品 2:冷凍･冷蔵食品 3:根菜･果実. 学校コード is the code ordered for (a school code, or
-- a group code when orders are placed per group); 学校名共同調理場名 is its name.
CREATE TABLE FDORDERFI (
    対象年月度 DATE NOT NULL,
    給食会コード INT NOT NULL,
    学校コード INT NOT NULL,
    学校名共同調理場名 VARCHAR(40) NOT NULL DEFAULT '',
    注文書種類 INT NOT NULL,
    分類コード INT NOT NULL,
    分類名 VARCHAR(40) NOT NULL DEFAULT '',
    物資コード INT NOT NULL,
    品名 VARCHAR(40) NOT NULL DEFAULT '',
    規格名 VARCHAR(40) NOT NULL DEFAULT '',
    使用日 DATE NOT NULL,
    数量_整数部 INT NOT NULL DEFAULT 0,
    数量_小数部 INT NOT NULL DEFAULT 0,
    単位 VARCHAR(10) NOT NULL DEFAULT '',
    PRIMARY KEY (対象年月度, 給食会コード, 学校コード, 注文書種類, 分類コード, 物資コード, 使用日)
);

DELIMITER //

-- 常温食品と冷凍･冷蔵食品 (注文書種類 1, 2) of the month; コード 0 = every code. In 分類 order (a page per 分類).
CREATE PROCEDURE NGSNA010S000Get給食会物資注文書(IN i対象年月 DATETIME, IN i給食会コード INT, IN iコード INT)
BEGIN
    SELECT 対象年月度, 学校コード, 学校名共同調理場名, 分類コード, 分類名, 物資コード, 品名, 規格名,
           DATE_FORMAT(使用日, '%c/%e') AS 使用日, 数量_整数部, 数量_小数部, 単位
    FROM FDORDERFI
    WHERE DATE_FORMAT(対象年月度, '%Y%m') = DATE_FORMAT(i対象年月, '%Y%m') AND 給食会コード = i給食会コード AND (iコード = 0 OR 学校コード = iコード)
      AND 注文書種類 IN (1, 2)
    ORDER BY 分類コード, 物資コード, FDORDERFI.使用日, 学校コード;
END //

-- 根菜･果実 (注文書種類 3) of the month; コード 0 = every code. In 分類, 物資 order (a page per 物資).
CREATE PROCEDURE NGSNA010S100Get給食会物資注文書_根菜(IN i対象年月 DATETIME, IN i給食会コード INT, IN iコード INT)
BEGIN
    SELECT 対象年月度, 学校コード, 学校名共同調理場名, 分類コード, 分類名, 物資コード, 品名, 規格名,
           DATE_FORMAT(使用日, '%c/%e') AS 使用日, 数量_整数部, 数量_小数部, 単位
    FROM FDORDERFI
    WHERE DATE_FORMAT(対象年月度, '%Y%m') = DATE_FORMAT(i対象年月, '%Y%m') AND 給食会コード = i給食会コード AND (iコード = 0 OR 学校コード = iコード)
      AND 注文書種類 = 3
    ORDER BY 分類コード, 物資コード, FDORDERFI.使用日, 学校コード;
END //

DELIMITER ;
