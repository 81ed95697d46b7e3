-- customer2.sql: the schema and initial rows of customer2.mdb (an SQLite file); the start creates the database from it where missing.
-- Conventions: dates are DATETIME columns holding text 'yyyy-MM-dd HH:mm:ss' ('1900-01-01 12:00:00' = no date);
-- codes, keys, counts and currency are DECIMAL, measures DOUBLE; autonumbers are INTEGER PRIMARY KEY AUTOINCREMENT
-- (explicit values are accepted too); text is TEXT COLLATE NOCASE (Jet compares text without case); Yes/No is BIT.
-- Column order is the physical order that "select *" readers use by ordinal.
-- *_NAME columns of the V_* views are M_PROPERTY.P_VAL looked up by (CATEGORY_NO, INNER_NO).

-- 顧客 (select * read by ordinal: SqlCustomer.GetItemByKey)
CREATE TABLE M_CUSTOMER (
    C_ID            INTEGER PRIMARY KEY AUTOINCREMENT,
    C_KUBUN1        DECIMAL DEFAULT 0,
    C_KUBUN2        DECIMAL DEFAULT 0,
    C_KUBUN3        DECIMAL DEFAULT 0,
    C_BUNRUI1       DECIMAL DEFAULT 0,
    C_BUNRUI2       DECIMAL DEFAULT 0,
    C_BUNRUI3       DECIMAL DEFAULT 0,
    C_STATUS        DECIMAL DEFAULT 0,
    C_NAME          TEXT COLLATE NOCASE,
    C_NAME_KANA     TEXT COLLATE NOCASE,
    C_POSTAL_CODE   TEXT COLLATE NOCASE,
    C_ADDR          TEXT COLLATE NOCASE,
    C_ADDR_KANA     TEXT COLLATE NOCASE,
    C_PHONE         TEXT COLLATE NOCASE,
    C_FAX           TEXT COLLATE NOCASE,
    C_EMAIL         TEXT COLLATE NOCASE,
    C_TANTOU        TEXT COLLATE NOCASE,
    C_TANTOU_ADDR   TEXT COLLATE NOCASE,
    C_REGDATE       DATETIME,
    C_DELDATE       DATETIME,
    C_SUPPORT_MAN   DECIMAL,
    C_DELETE        DECIMAL,
    C_ACTION        DECIMAL,
    C_SHOW          DECIMAL,
    C_CANEMAIL      DECIMAL DEFAULT 0,
    C_UPDATE        DATETIME,
    WORDTYPE        DECIMAL
);

-- 販促活動履歴
CREATE TABLE T_ACTION (
    LOG_ID      INTEGER PRIMARY KEY AUTOINCREMENT,
    C_ID        DECIMAL,
    SALES_ACT   DECIMAL,
    EVENT_ID    DECIMAL,
    ACT_DATE    DATETIME,
    RESPONSE    DECIMAL,
    EMPLOYEE    DECIMAL,
    MEMOS       TEXT COLLATE NOCASE,
    C_UPDATE    DATETIME
);

-- 交渉履歴
CREATE TABLE T_BUSINESSLOG (
    LOG_ID      INTEGER PRIMARY KEY AUTOINCREMENT,
    C_ID        DECIMAL,
    B_STATUS    DECIMAL,
    B_DATE      DATETIME,
    B_NAME      TEXT COLLATE NOCASE,
    B_MEMO      TEXT COLLATE NOCASE,
    B_JUCHU     DECIMAL,
    EMPLOYEE    DECIMAL,
    C_UPDATE    DATETIME
);

-- 問い合わせ履歴
CREATE TABLE T_CALL (
    LOG_ID      INTEGER PRIMARY KEY AUTOINCREMENT,
    C_ID        DECIMAL,
    CALL_KUBUN  DECIMAL,
    CALL_DATE   DATETIME,
    CALL_VAL    DECIMAL,
    RECV        DECIMAL,
    EMPLOYEE    DECIMAL,
    MEMOS       TEXT COLLATE NOCASE,
    SOLUTE      DECIMAL,
    SOL_DATE    DATETIME,
    C_UPDATE    DATETIME
);

-- 来訪履歴
CREATE TABLE T_VISITLOG (
    LOG_ID      INTEGER PRIMARY KEY AUTOINCREMENT,
    C_ID        DECIMAL,
    V_MOTIVE    DECIMAL,
    V_DATE      DATETIME,
    V_MEMO      TEXT COLLATE NOCASE,
    EMPLOYEE    DECIMAL,
    C_UPDATE    DATETIME
);

-- 案内 (select * read by ordinal: SqlDmevent.GetItemByKey)
CREATE TABLE M_DMEVENT (
    EVENT_ID        INTEGER PRIMARY KEY AUTOINCREMENT,
    EVENT_NAME      TEXT COLLATE NOCASE,
    EVENT_NOTICE    DECIMAL,
    EVENT_DATE      DATETIME,
    MEMOS           TEXT COLLATE NOCASE,
    C_UPDATE        DATETIME
);

-- 従業員 (AUTHORITY: 10 flags '0'/'1')
CREATE TABLE M_EMPLOYEE (
    EMP_ID      INTEGER PRIMARY KEY AUTOINCREMENT,
    BELONG      DECIMAL,
    EMP_NAME    TEXT COLLATE NOCASE,
    STATUS      DECIMAL,
    E_MAIL      TEXT COLLATE NOCASE,
    TEL         TEXT COLLATE NOCASE,
    AUTHORITY   TEXT COLLATE NOCASE,
    PWD         TEXT COLLATE NOCASE,
    C_UPDATE    DATETIME,
    WORDTYPE    DECIMAL
);

-- 商品 (ITEM_NO comes from the M_SYSTEM counter system_product_item_no)
CREATE TABLE M_PRODUCT (
    ITEM_NO         TEXT COLLATE NOCASE PRIMARY KEY,
    ITEM_CATEGORY1  DECIMAL,
    ITEM_CATEGORY2  DECIMAL,
    ITEM_CATEGORY3  DECIMAL,
    ITEM_NAME       TEXT COLLATE NOCASE,
    GENKA           DECIMAL DEFAULT 0,
    TEIKA           DECIMAL DEFAULT 0,
    BAIKA           DECIMAL DEFAULT 0,
    SURYO           DECIMAL DEFAULT 0,
    TANI            DECIMAL DEFAULT 0,
    KAKE            DOUBLE DEFAULT 0,
    FRACTIONS       DECIMAL DEFAULT 0,
    TAXUSE          DECIMAL DEFAULT 0,
    C_UPDATE        DATETIME
);

-- プロパティ (選択肢のマスタ; INNER_NO 99 = 初期値, never deleted)
CREATE TABLE M_PROPERTY (
    CATEGORY_NO DECIMAL NOT NULL,
    CATEGORY    TEXT COLLATE NOCASE,
    INNER_NO    DECIMAL NOT NULL,
    SORT_NO     DECIMAL,
    P_VAL       TEXT COLLATE NOCASE,
    DISP_FLG    BIT NOT NULL DEFAULT 1,
    C_UPDATE    DATETIME,
    PRIMARY KEY (CATEGORY_NO, INNER_NO)
);

-- システム設定 (SYSTE_ID sic)
CREATE TABLE M_SYSTEM (
    SYSTE_ID        TEXT COLLATE NOCASE PRIMARY KEY,
    SYSTEM_NAME     TEXT COLLATE NOCASE,
    SYSTEM_VALUE    TEXT COLLATE NOCASE,
    C_UPDATE        DATETIME
);

-- ライセンス登録 (privateip = MAC address)
CREATE TABLE M_IP (
    privateip           TEXT COLLATE NOCASE,
    email               TEXT COLLATE NOCASE,
    license_filename    TEXT COLLATE NOCASE,
    Computer_name       TEXT COLLATE NOCASE,
    PRIMARY KEY (privateip, email)
);

-- 印刷ラベル (each size in mm and in inch)
CREATE TABLE M_LABEL (
    LABEL_NO        INTEGER PRIMARY KEY AUTOINCREMENT,
    LABEL_NAME      TEXT COLLATE NOCASE,
    UPMARGIN_MM     DOUBLE,
    UPMARGIN_INCH   DOUBLE,
    BTMARGIN_MM     DOUBLE,
    BTMARGIN_INCH   DOUBLE,
    LFMARGIN_MM     DOUBLE,
    LFMARGIN_INCH   DOUBLE,
    RTMARGIN_MM     DOUBLE,
    RTMARGIN_INCH   DOUBLE,
    YOKOMARGIN_MM   DOUBLE,
    YOKOMARGIN_INCH DOUBLE,
    TATEMARGIN_MM   DOUBLE,
    TATEMARGIN_INCH DOUBLE,
    LBLHEIGHT_MM    DOUBLE,
    LBLHEIGHT_INCH  DOUBLE,
    LBLWIDTH_MM     DOUBLE,
    LBLWIDTH_INCH   DOUBLE,
    POSX_MM         DOUBLE,
    POSX_INCH       DOUBLE,
    POSY_MM         DOUBLE,
    POSY_INCH       DOUBLE,
    TATE_COUNT      DOUBLE,
    YOKO_COUNT      DOUBLE,
    C_UPDATE        DATETIME
);

-- 印刷ラベルの項目
CREATE TABLE M_LABEL_M (
    LABEL_NO    DECIMAL NOT NULL,
    FILD_NAME   TEXT COLLATE NOCASE NOT NULL,
    LEFT_MM     DOUBLE,
    LEFT_INC    DOUBLE,
    RINGHT_MM   DOUBLE,
    RINGHT_INC  DOUBLE,
    TOP_MM      DOUBLE,
    TOP_INC     DOUBLE,
    GAP_MM      DOUBLE,
    GAP_INC     DOUBLE,
    FILD_VALUE  TEXT COLLATE NOCASE,
    SORT_NO     DECIMAL,
    PRIMARY KEY (LABEL_NO, FILD_NAME)
);

-- 郵便番号 (select * read by ordinal: SqlPref; POSTAL_CODE is not unique)
CREATE TABLE M_PREF (
    POSTAL_CODE TEXT COLLATE NOCASE,
    ADDR1       TEXT COLLATE NOCASE,
    ADDR2       TEXT COLLATE NOCASE,
    ADDR3       TEXT COLLATE NOCASE,
    ADDR_KANA1  TEXT COLLATE NOCASE,
    ADDR_KANA2  TEXT COLLATE NOCASE,
    ADDR_KANA3  TEXT COLLATE NOCASE,
    C_UPDATE    DATETIME
);

-- 税率 (TAX in percent, e.g. 10)
CREATE TABLE M_TAX (
    TAX_ID      INTEGER PRIMARY KEY AUTOINCREMENT,
    TAX_NAME    TEXT COLLATE NOCASE,
    TAX         DOUBLE,
    TAX_SDATE   DATETIME,
    TAX_EDATE   DATETIME,
    C_UPDATE    DATETIME
);

-- 見積書・請求書の Excel 雛形 (BS: 0 = 見積書, 1 = 請求書)
CREATE TABLE M_EXECL (
    EXECL_NO    DECIMAL PRIMARY KEY,
    EXECL_NAME  TEXT COLLATE NOCASE,
    FILE_NAME   TEXT COLLATE NOCASE,
    BS          DECIMAL,
    C_UPDATE    DATETIME
);

-- Excel 雛形の差し込み位置
CREATE TABLE M_EXECLITEMS (
    id          INTEGER PRIMARY KEY AUTOINCREMENT,
    EXECL_NO    DECIMAL,
    DISPLAYNAME TEXT COLLATE NOCASE,
    LOOKNAME    TEXT COLLATE NOCASE,
    COLVALUES   TEXT COLLATE NOCASE,
    ROWVALUES   DECIMAL
);

-- CSV 入出力の項目設定 (BS: 0 顧客, 1/4 商品, 2 見積明細, 3 請求明細)
CREATE TABLE T_CUSTOMER_OUT (
    C_OUT_NO    DECIMAL PRIMARY KEY,
    C_OUT_NAME  TEXT COLLATE NOCASE,
    C_OUT_MENO  TEXT COLLATE NOCASE,
    C_UPDATE    DATETIME,
    BS          DECIMAL
);

-- CSV 入出力の項目 (read back in insertion order, without ORDER BY)
CREATE TABLE T_CUSTOMER_OUTITEMS (
    C_OUT_NO            DECIMAL,
    C_OUT_FILD_VALUE    TEXT COLLATE NOCASE,
    C_OUT_FILD_NAME     TEXT COLLATE NOCASE
);

-- 顧客抽出条件
CREATE TABLE T_FILTER (
    FILTER_NO       DECIMAL PRIMARY KEY,
    FILTER_NAME     TEXT COLLATE NOCASE,
    FILTER_MENO     TEXT COLLATE NOCASE,
    FILTER_WHERE    TEXT COLLATE NOCASE,
    C_UPDATE        DATETIME
);

-- 顧客抽出条件の項目
CREATE TABLE T_FILTERITEMS (
    FILTER_NO       DECIMAL,
    FILTER_typename TEXT COLLATE NOCASE,
    filed_where     TEXT COLLATE NOCASE,
    filed_type      TEXT COLLATE NOCASE,
    filed_name      TEXT COLLATE NOCASE,
    control_type    TEXT COLLATE NOCASE,
    CONTROL_NAME    TEXT COLLATE NOCASE,
    CONTROL_VALUE   TEXT COLLATE NOCASE,
    CONTROL_VALUE2  TEXT COLLATE NOCASE
);

-- 顧客の添付ファイル (B_COPY 0 = copied into FileFolder)
CREATE TABLE T_FILES (
    FILE_ID     INTEGER PRIMARY KEY AUTOINCREMENT,
    C_ID        DECIMAL,
    FILE_NAME   TEXT COLLATE NOCASE,
    PATH        TEXT COLLATE NOCASE,
    SZIE        DOUBLE,
    TYPE        TEXT COLLATE NOCASE,
    MODIFIED    DATETIME,
    EMPLOYEE    DECIMAL,
    BIKOU       TEXT COLLATE NOCASE,
    B_COPY      DECIMAL,
    C_UPDATE    DATETIME
);

-- 見積書
CREATE TABLE T_MITSUMORI_H (
    M_NO            DECIMAL PRIMARY KEY,
    C_ID            DECIMAL,
    M_NAME          TEXT COLLATE NOCASE,
    NOUHIN          TEXT COLLATE NOCASE,
    NOUHIN_DATE     DATETIME,
    SHIHARAI        DECIMAL,
    M_CREDATE       DATETIME,
    M_YUKOUDATE     DATETIME,
    SUM_TOTAL       DECIMAL,
    TAX             DECIMAL,
    SUM_TOTAL_TAXIN DECIMAL,
    TAX_VAL         DOUBLE,
    BIKOU           TEXT COLLATE NOCASE,
    C_UPDATE        DATETIME,
    EMPLOYEE        DECIMAL
);

-- 見積明細 (select * read by ordinal: SqlMitsumori; DISP_NO runs 0..n-1)
CREATE TABLE T_MITSUMORI_M (
    M_NO        DECIMAL NOT NULL,
    DISP_NO     DECIMAL NOT NULL,
    ITEM_ID     TEXT COLLATE NOCASE,
    ITEM_NAME   TEXT COLLATE NOCASE,
    MEMO1       TEXT COLLATE NOCASE,
    MEMO2       TEXT COLLATE NOCASE,
    SALES_KUBUN DECIMAL,
    GENKA       DECIMAL,
    TEIKA       DECIMAL,
    BAIKA       DECIMAL,
    SURYOU      DECIMAL,
    TANI        TEXT COLLATE NOCASE,
    KAKE        DECIMAL,
    TOTAL       DECIMAL,
    C_UPDATE    DATETIME,
    PRIMARY KEY (M_NO, DISP_NO)
);

-- 請求書 (SATES: 0 未回収, 1 回収済み)
CREATE TABLE T_SEIKYU_H (
    S_NO            DECIMAL PRIMARY KEY,
    C_ID            DECIMAL,
    S_NAME          TEXT COLLATE NOCASE,
    S_DATE          DATETIME,
    S_SHIHARAIDATE  DATETIME,
    SHIHARAI        DECIMAL,
    SUM_TOTAL       DECIMAL,
    TAX             DECIMAL,
    TAX_VAL         DOUBLE,
    SUM_TOTAL_TAXIN DECIMAL,
    EMPLOYEE        DECIMAL,
    SATES           DECIMAL,
    BIKOU           TEXT COLLATE NOCASE,
    C_UPDATE        DATETIME
);

-- 請求明細 (select * read by ordinal: SqlSeikyu)
CREATE TABLE T_SEIKYU_M (
    S_NO        DECIMAL NOT NULL,
    DISP_NO     DECIMAL NOT NULL,
    ITEM_ID     TEXT COLLATE NOCASE,
    ITEM_NAME   TEXT COLLATE NOCASE,
    MEMO1       TEXT COLLATE NOCASE,
    MEMO2       TEXT COLLATE NOCASE,
    SALES_KUBUN DECIMAL,
    GENKA       DECIMAL,
    TEIKA       DECIMAL,
    BAIKA       DECIMAL,
    SURYOU      DECIMAL,
    TANI        TEXT COLLATE NOCASE,
    KAKE        DECIMAL,
    TOTAL       DECIMAL,
    C_UPDATE    DATETIME,
    PRIMARY KEY (S_NO, DISP_NO)
);

-- Saved queries -------------------------------------------------------------------------------

-- 販促活動履歴の一覧 (P_VAL: お知らせ方法, category 23)
CREATE VIEW V_ACTION3 AS
SELECT A.LOG_ID AS LOG_ID, P.P_VAL AS P_VAL, D.EVENT_NAME AS EVENT_NAME, E.EMP_NAME AS EMP_NAME,
       A.ACT_DATE AS ACT_DATE, A.C_ID AS C_ID, A.SALES_ACT AS SALES_ACT, A.EMPLOYEE AS EMPLOYEE
FROM T_ACTION A
LEFT JOIN M_PROPERTY P ON P.CATEGORY_NO = 23 AND P.INNER_NO = A.SALES_ACT
LEFT JOIN M_DMEVENT D ON D.EVENT_ID = A.EVENT_ID
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = A.EMPLOYEE;

-- 案内別顧客反応 (RESPONSE 1 反応あり / 0 反応なし, category 7)
CREATE VIEW V_ACTION_EVENT AS
SELECT A.LOG_ID AS LOG_ID, R.P_VAL AS RESPONSE_NAME, D.EVENT_NAME AS EVENT_NAME, A.EVENT_ID AS EVENT_ID
FROM T_ACTION A
INNER JOIN M_DMEVENT D ON D.EVENT_ID = A.EVENT_ID
LEFT JOIN M_PROPERTY R ON R.CATEGORY_NO = 7 AND R.INNER_NO = A.RESPONSE;

-- 販促活動別顧客反応
CREATE VIEW V_ACTION_23 AS
SELECT A.LOG_ID AS LOG_ID, R.P_VAL AS RESPONSE_NAME, P.P_VAL AS SALES_ACT_NAME, A.SALES_ACT AS SALES_ACT
FROM T_ACTION A
LEFT JOIN M_PROPERTY R ON R.CATEGORY_NO = 7 AND R.INNER_NO = A.RESPONSE
LEFT JOIN M_PROPERTY P ON P.CATEGORY_NO = 23 AND P.INNER_NO = A.SALES_ACT;

-- 問い合わせ履歴の一覧 (区分 8, 内容 10, 受付方法 9)
CREATE VIEW V_CALL4 AS
SELECT C.LOG_ID AS LOG_ID, K.P_VAL AS KUBUN_NAME, V.P_VAL AS CALL_VAL_NAME, R.P_VAL AS RECV_NAME,
       E.EMP_NAME AS EMP_NAME, C.CALL_DATE AS CALL_DATE, C.C_ID AS C_ID, C.CALL_KUBUN AS CALL_KUBUN,
       C.CALL_VAL AS CALL_VAL, C.RECV AS RECV, C.EMPLOYEE AS EMPLOYEE
FROM T_CALL C
LEFT JOIN M_PROPERTY K ON K.CATEGORY_NO = 8 AND K.INNER_NO = C.CALL_KUBUN
LEFT JOIN M_PROPERTY V ON V.CATEGORY_NO = 10 AND V.INNER_NO = C.CALL_VAL
LEFT JOIN M_PROPERTY R ON R.CATEGORY_NO = 9 AND R.INNER_NO = C.RECV
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = C.EMPLOYEE;

-- 交渉履歴の一覧 (ステータス 16, 受注見込み 17)
CREATE VIEW V_BUSINESSLOG2 AS
SELECT B.LOG_ID AS LOG_ID, S.P_VAL AS STATUS_NAME, B.B_NAME AS B_NAME, J.P_VAL AS JUCHU_NAME,
       E.EMP_NAME AS EMP_NAME, B.B_DATE AS B_DATE, B.C_ID AS C_ID, B.B_STATUS AS B_STATUS,
       B.B_JUCHU AS B_JUCHU, B.EMPLOYEE AS EMPLOYEE
FROM T_BUSINESSLOG B
LEFT JOIN M_PROPERTY S ON S.CATEGORY_NO = 16 AND S.INNER_NO = B.B_STATUS
LEFT JOIN M_PROPERTY J ON J.CATEGORY_NO = 17 AND J.INNER_NO = B.B_JUCHU
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = B.EMPLOYEE;

-- 交渉ステータス別
CREATE VIEW V_BUSINESSLOG AS
SELECT B.LOG_ID AS LOG_ID, B.B_STATUS AS B_STATUS, S.P_VAL AS STATUS_NAME
FROM T_BUSINESSLOG B
LEFT JOIN M_PROPERTY S ON S.CATEGORY_NO = 16 AND S.INNER_NO = B.B_STATUS;

-- 来訪履歴の一覧 (来訪動機 24)
CREATE VIEW V_VISITLOG2 AS
SELECT V.LOG_ID AS LOG_ID, M.P_VAL AS MOTIVE_NAME, V.V_MEMO AS V_MEMO, E.EMP_NAME AS EMP_NAME,
       V.V_DATE AS V_DATE, V.C_ID AS C_ID, V.V_MOTIVE AS V_MOTIVE, V.EMPLOYEE AS EMPLOYEE
FROM T_VISITLOG V
LEFT JOIN M_PROPERTY M ON M.CATEGORY_NO = 24 AND M.INNER_NO = V.V_MOTIVE
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = V.EMPLOYEE;

-- 来訪動機別
CREATE VIEW V_VISITLOG1 AS
SELECT V.LOG_ID AS LOG_ID, V.V_MOTIVE AS V_MOTIVE, M.P_VAL AS MOTIVE_NAME
FROM T_VISITLOG V
LEFT JOIN M_PROPERTY M ON M.CATEGORY_NO = 24 AND M.INNER_NO = V.V_MOTIVE;

-- 見積書の一覧 (支払い方法 12)
CREATE VIEW V_MITSUMORI_H2 AS
SELECT H.M_NO AS M_NO, H.M_NAME AS M_NAME, E.EMP_NAME AS EMP_NAME, P.P_VAL AS SHIHARAI_NAME,
       H.NOUHIN_DATE AS NOUHIN_DATE, H.SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN, H.C_ID AS C_ID
FROM T_MITSUMORI_H H
LEFT JOIN M_PROPERTY P ON P.CATEGORY_NO = 12 AND P.INNER_NO = H.SHIHARAI
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = H.EMPLOYEE;

-- 請求書の一覧
CREATE VIEW V_SEIKYU_H2 AS
SELECT H.S_NO AS S_NO, H.S_NAME AS S_NAME, P.P_VAL AS SHIHARAI_NAME, E.EMP_NAME AS EMP_NAME,
       H.S_DATE AS S_DATE, H.SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN, H.C_ID AS C_ID
FROM T_SEIKYU_H H
LEFT JOIN M_PROPERTY P ON P.CATEGORY_NO = 12 AND P.INNER_NO = H.SHIHARAI
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = H.EMPLOYEE;

-- 顧客別・担当者別売上 (sic)
CREATE VIEW V_SEIKYU_EMP_CUSOMTE AS
SELECT C.C_NAME AS C_NAME, E.EMP_NAME AS EMP_NAME, H.SUM_TOTAL AS SUM_TOTAL, H.TAX AS TAX,
       H.SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN, H.S_DATE AS S_DATE
FROM T_SEIKYU_H H
LEFT JOIN M_CUSTOMER C ON C.C_ID = H.C_ID
LEFT JOIN M_EMPLOYEE E ON E.EMP_ID = H.EMPLOYEE;

-- 商品一覧 (select *: ITEM_NO first; カテゴリー 20-22)
CREATE VIEW V_PRODUCT3 AS
SELECT P.ITEM_NO AS ITEM_NO, P.ITEM_NAME AS ITEM_NAME, C1.P_VAL AS CATEGORY1_NAME,
       C2.P_VAL AS CATEGORY2_NAME, C3.P_VAL AS CATEGORY3_NAME,
       P.ITEM_CATEGORY1 AS ITEM_CATEGORY1, P.ITEM_CATEGORY2 AS ITEM_CATEGORY2, P.ITEM_CATEGORY3 AS ITEM_CATEGORY3,
       P.GENKA AS GENKA, P.TEIKA AS TEIKA, P.BAIKA AS BAIKA, P.SURYO AS SURYO, P.TANI AS TANI,
       P.KAKE AS KAKE, P.FRACTIONS AS FRACTIONS, P.TAXUSE AS TAXUSE, P.C_UPDATE AS C_UPDATE
FROM M_PRODUCT P
LEFT JOIN M_PROPERTY C1 ON C1.CATEGORY_NO = 20 AND C1.INNER_NO = P.ITEM_CATEGORY1
LEFT JOIN M_PROPERTY C2 ON C2.CATEGORY_NO = 21 AND C2.INNER_NO = P.ITEM_CATEGORY2
LEFT JOIN M_PROPERTY C3 ON C3.CATEGORY_NO = 22 AND C3.INNER_NO = P.ITEM_CATEGORY3;

-- 従業員一覧 (select *: 部署 18, 在職状況 19)
CREATE VIEW V_EMPLOYEE2 AS
SELECT E.EMP_ID AS EMP_ID, B.P_VAL AS BELONG_NAME, E.EMP_NAME AS EMP_NAME, S.P_VAL AS STATUS_NAME,
       E.TEL AS TEL
FROM M_EMPLOYEE E
LEFT JOIN M_PROPERTY B ON B.CATEGORY_NO = 18 AND B.INNER_NO = E.BELONG
LEFT JOIN M_PROPERTY S ON S.CATEGORY_NO = 19 AND S.INNER_NO = E.STATUS;

-- 案内一覧 (select *: お知らせ方法 23)
CREATE VIEW V_DMEVENT1 AS
SELECT D.EVENT_ID AS EVENT_ID, D.EVENT_NAME AS EVENT_NAME, N.P_VAL AS EVENT_NOTICE_NAME,
       D.EVENT_DATE AS EVENT_DATE
FROM M_DMEVENT D
LEFT JOIN M_PROPERTY N ON N.CATEGORY_NO = 23 AND N.INNER_NO = D.EVENT_NOTICE;

-- Initial rows --------------------------------------------------------------------------------

-- システム設定 (reads match SYSTE_ID and SYSTEM_NAME, so the names stay exact)
INSERT INTO M_SYSTEM (SYSTE_ID, SYSTEM_NAME, SYSTEM_VALUE, C_UPDATE) VALUES
    ('system_fraction', '端数処理', '0', datetime('now', 'localtime')),
    ('system_product_item_no', '商品最初から最後までの番号', '1000', datetime('now', 'localtime')),
    ('system_helptext', 'ヘルプテキストを表示する', 'OFF', datetime('now', 'localtime')),
    ('system_email_server', '送信サーバ', '', datetime('now', 'localtime')),
    ('system_email_uid', '送信サーバのユーザーID', '', datetime('now', 'localtime')),
    ('system_email_pwd', '送信サーバのパスワード', '', datetime('now', 'localtime')),
    ('system_email_port', '送信サーバのポート番号', '', datetime('now', 'localtime')),
    ('system_email_dis_name', '差出人の表示名', '', datetime('now', 'localtime')),
    ('system_email_re_mail', '返信先メールアドレス', '', datetime('now', 'localtime'));

-- プロパティ: categories 1-29, each with one CATEGORY caption
INSERT INTO M_PROPERTY (CATEGORY_NO, CATEGORY, INNER_NO, SORT_NO, P_VAL, DISP_FLG, C_UPDATE) VALUES
    (1, '顧客区分1', 99, 0, '未設定', 1, datetime('now', 'localtime')),
    (1, '顧客区分1', 1, 1, '法人', 1, datetime('now', 'localtime')),
    (1, '顧客区分1', 2, 2, '個人', 1, datetime('now', 'localtime')),
    (2, '顧客区分2', 99, 0, '未設定', 1, datetime('now', 'localtime')),
    (2, '顧客区分2', 1, 1, '既存顧客', 1, datetime('now', 'localtime')),
    (2, '顧客区分2', 2, 2, '新規顧客', 1, datetime('now', 'localtime')),
    (3, '顧客区分3', 99, 0, '未設定', 1, datetime('now', 'localtime')),
    (3, '顧客区分3', 1, 1, '一般', 1, datetime('now', 'localtime')),
    (3, '顧客区分3', 2, 2, '重要', 1, datetime('now', 'localtime')),
    (4, '営業状態', 0, 0, '見込み', 1, datetime('now', 'localtime')),
    (4, '営業状態', 1, 1, '取引中', 1, datetime('now', 'localtime')),
    (4, '営業状態', 2, 2, '休眠', 1, datetime('now', 'localtime')),
    (5, '削除フラグ', 0, 0, '表示', 1, datetime('now', 'localtime')),
    (5, '削除フラグ', 1, 1, '非表示', 1, datetime('now', 'localtime')),
    (6, '従業員区分', 1, 1, '正社員', 1, datetime('now', 'localtime')),
    (6, '従業員区分', 2, 2, 'パート', 1, datetime('now', 'localtime')),
    (7, '顧客反応', 0, 0, '反応なし', 1, datetime('now', 'localtime')),
    (7, '顧客反応', 1, 1, '反応あり', 1, datetime('now', 'localtime')),
    (8, '問い合わせ区分', 1, 1, '資料請求', 1, datetime('now', 'localtime')),
    (8, '問い合わせ区分', 2, 2, '見積依頼', 1, datetime('now', 'localtime')),
    (8, '問い合わせ区分', 3, 3, '苦情', 1, datetime('now', 'localtime')),
    (8, '問い合わせ区分', 4, 4, 'その他', 1, datetime('now', 'localtime')),
    (9, '受付方法', 1, 1, '電話', 1, datetime('now', 'localtime')),
    (9, '受付方法', 2, 2, 'E-Mail', 1, datetime('now', 'localtime')),
    (9, '受付方法', 3, 3, 'FAX', 1, datetime('now', 'localtime')),
    (9, '受付方法', 4, 4, '来店', 1, datetime('now', 'localtime')),
    (10, '問い合わせ内容', 1, 1, '商品について', 1, datetime('now', 'localtime')),
    (10, '問い合わせ内容', 2, 2, '価格について', 1, datetime('now', 'localtime')),
    (10, '問い合わせ内容', 3, 3, '納期について', 1, datetime('now', 'localtime')),
    (10, '問い合わせ内容', 4, 4, 'その他', 1, datetime('now', 'localtime')),
    (11, '解決', 1, 1, '未解決', 1, datetime('now', 'localtime')),
    (11, '解決', 2, 2, '解決済み', 1, datetime('now', 'localtime')),
    (12, '支払い方法', 1, 1, '銀行振込', 1, datetime('now', 'localtime')),
    (12, '支払い方法', 2, 2, '現金', 1, datetime('now', 'localtime')),
    (12, '支払い方法', 3, 3, 'クレジットカード', 1, datetime('now', 'localtime')),
    (13, '売上区分', 0, 0, '通常', 1, datetime('now', 'localtime')),
    (13, '売上区分', 1, 1, '割引', 1, datetime('now', 'localtime')),
    (13, '売上区分', 2, 2, 'その他', 1, datetime('now', 'localtime')),
    (14, '単位', 1, 1, '個', 1, datetime('now', 'localtime')),
    (14, '単位', 2, 2, '本', 1, datetime('now', 'localtime')),
    (14, '単位', 3, 3, '台', 1, datetime('now', 'localtime')),
    (14, '単位', 4, 4, '式', 1, datetime('now', 'localtime')),
    (15, '都道府県', 1, 1, '東京都', 1, datetime('now', 'localtime')),
    (15, '都道府県', 2, 2, '大阪府', 1, datetime('now', 'localtime')),
    (16, '交渉ステータス', 1, 1, '初回訪問', 1, datetime('now', 'localtime')),
    (16, '交渉ステータス', 2, 2, '提案中', 1, datetime('now', 'localtime')),
    (16, '交渉ステータス', 3, 3, '見積提出', 1, datetime('now', 'localtime')),
    (16, '交渉ステータス', 4, 4, '受注', 1, datetime('now', 'localtime')),
    (16, '交渉ステータス', 5, 5, '失注', 1, datetime('now', 'localtime')),
    (17, '受注見込み', 1, 1, 'A（高い）', 1, datetime('now', 'localtime')),
    (17, '受注見込み', 2, 2, 'B（普通）', 1, datetime('now', 'localtime')),
    (17, '受注見込み', 3, 3, 'C（低い）', 1, datetime('now', 'localtime')),
    (18, '部署', 1, 1, '営業部', 1, datetime('now', 'localtime')),
    (18, '部署', 2, 2, '総務部', 1, datetime('now', 'localtime')),
    (19, '在職状況', 1, 1, '在職', 1, datetime('now', 'localtime')),
    (19, '在職状況', 2, 2, '退職', 1, datetime('now', 'localtime')),
    (20, '商品カテゴリー大', 1, 1, '商品', 1, datetime('now', 'localtime')),
    (20, '商品カテゴリー大', 2, 2, 'サービス', 1, datetime('now', 'localtime')),
    (21, '商品カテゴリー中', 1, 1, '本体', 1, datetime('now', 'localtime')),
    (21, '商品カテゴリー中', 2, 2, '消耗品', 1, datetime('now', 'localtime')),
    (22, '商品カテゴリー小', 1, 1, '標準', 1, datetime('now', 'localtime')),
    (22, '商品カテゴリー小', 2, 2, 'オプション', 1, datetime('now', 'localtime')),
    (23, 'お知らせ方法', 1, 1, 'DM', 1, datetime('now', 'localtime')),
    (23, 'お知らせ方法', 2, 2, 'E-Mail', 1, datetime('now', 'localtime')),
    (23, 'お知らせ方法', 3, 3, 'FAX', 1, datetime('now', 'localtime')),
    (23, 'お知らせ方法', 4, 4, '電話', 1, datetime('now', 'localtime')),
    (24, '来訪動機', 1, 1, '広告', 1, datetime('now', 'localtime')),
    (24, '来訪動機', 2, 2, '紹介', 1, datetime('now', 'localtime')),
    (24, '来訪動機', 3, 3, 'DM・案内', 1, datetime('now', 'localtime')),
    (24, '来訪動機', 4, 4, 'その他', 1, datetime('now', 'localtime')),
    (25, '動機', 1, 1, '広告', 1, datetime('now', 'localtime')),
    (25, '動機', 2, 2, '紹介', 1, datetime('now', 'localtime')),
    (25, '動機', 3, 3, 'ホームページ', 1, datetime('now', 'localtime')),
    (25, '動機', 4, 4, 'その他', 1, datetime('now', 'localtime')),
    (26, '顧客大分類', 99, 0, '未設定', 1, datetime('now', 'localtime')),
    (26, '顧客大分類', 1, 1, '製造業', 1, datetime('now', 'localtime')),
    (26, '顧客大分類', 2, 2, '小売業', 1, datetime('now', 'localtime')),
    (27, '顧客中分類', 99, 0, '未設定', 1, datetime('now', 'localtime')),
    (27, '顧客中分類', 1, 1, '関東', 1, datetime('now', 'localtime')),
    (27, '顧客中分類', 2, 2, '関西', 1, datetime('now', 'localtime')),
    (28, '顧客小分類', 99, 0, '未設定', 1, datetime('now', 'localtime')),
    (28, '顧客小分類', 1, 1, '大口', 1, datetime('now', 'localtime')),
    (28, '顧客小分類', 2, 2, '小口', 1, datetime('now', 'localtime')),
    (29, '顧客敬称', 1, 1, '様', 1, datetime('now', 'localtime')),
    (29, '顧客敬称', 2, 2, '御中', 1, datetime('now', 'localtime')),
    (29, '顧客敬称', 3, 3, '殿', 1, datetime('now', 'localtime'));

-- 管理者 (EMP_ID 1: the start employee; password admin; every authority)
INSERT INTO M_EMPLOYEE (EMP_ID, BELONG, EMP_NAME, STATUS, E_MAIL, TEL, AUTHORITY, PWD, C_UPDATE, WORDTYPE) VALUES
    (1, 1, '管理者', 1, '', '', '1111111111', 'admin', datetime('now', 'localtime'), 12);

-- 印刷ラベル 1 (A4, metric sheet) and 2 (US Letter, inch sheet); inch = mm / 25.4 to 3 places
INSERT INTO M_LABEL (LABEL_NO, LABEL_NAME,
    UPMARGIN_MM, UPMARGIN_INCH, BTMARGIN_MM, BTMARGIN_INCH, LFMARGIN_MM, LFMARGIN_INCH, RTMARGIN_MM, RTMARGIN_INCH,
    YOKOMARGIN_MM, YOKOMARGIN_INCH, TATEMARGIN_MM, TATEMARGIN_INCH, LBLHEIGHT_MM, LBLHEIGHT_INCH, LBLWIDTH_MM, LBLWIDTH_INCH,
    POSX_MM, POSX_INCH, POSY_MM, POSY_INCH, TATE_COUNT, YOKO_COUNT, C_UPDATE) VALUES
    (1, 'A4 12面（86.4×42.3mm）',
     21.6, 0.85, 21.6, 0.85, 17.35, 0.683, 17.35, 0.683,
     2.5, 0.098, 0, 0, 42.3, 1.665, 86.4, 3.402,
     0, 0, 0, 0, 6, 2, datetime('now', 'localtime')),
    (2, 'レター 30面（2.625×1インチ）',
     12.7, 0.5, 12.7, 0.5, 4.7625, 0.1875, 4.7625, 0.1875,
     3.175, 0.125, 0, 0, 25.4, 1, 66.675, 2.625,
     0, 0, 0, 0, 10, 3, datetime('now', 'localtime'));

-- 税率
INSERT INTO M_TAX (TAX_NAME, TAX, TAX_SDATE, TAX_EDATE, C_UPDATE) VALUES
    ('消費税', 10, '2019-10-01 00:00:00', '2099-12-31 00:00:00', datetime('now', 'localtime'));

-- 郵便番号 (a sample for the two prefectures above; the full list is imported from the postal CSV)
INSERT INTO M_PREF (POSTAL_CODE, ADDR1, ADDR2, ADDR3, ADDR_KANA1, ADDR_KANA2, ADDR_KANA3, C_UPDATE) VALUES
    ('1000001', '東京都', '千代田区', '千代田', 'ﾄｳｷｮｳﾄ', 'ﾁﾖﾀﾞｸ', 'ﾁﾖﾀﾞ', datetime('now', 'localtime')),
    ('5300001', '大阪府', '大阪市北区', '梅田', 'ｵｵｻｶﾌ', 'ｵｵｻｶｼｷﾀｸ', 'ｳﾒﾀﾞ', datetime('now', 'localtime'));
