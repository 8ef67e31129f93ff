-- m.mdb: the household account book's main database (stand-in for the Jet 4.0 file: a SQLite
-- database made from this script at build time; see stubs/Jet).
-- Dates are text yyyy/MM/dd, Yes/No columns BIT, ids, amounts and months INTEGER.
-- Text columns compare without regard to case (COLLATE NOCASE), as in Jet.

-- 支出
CREATE TABLE M2 (
    c1 INTEGER PRIMARY KEY AUTOINCREMENT,   -- ID
    c2 INTEGER,                             -- 分類 (M3.c1, c20='1')
    c3 TEXT COLLATE NOCASE,                 -- 内訳内容
    c4 INTEGER,                             -- 単価
    c5 INTEGER,                             -- 数
    c6 INTEGER,                             -- 合計
    c7 TEXT COLLATE NOCASE,                 -- 購入日
    c8 INTEGER,                             -- 利用者 (M4.id, kubun='F')
    c9 INTEGER,                             -- 取引先 (M4.id, kubun='V')
    c10 INTEGER,                            -- 単位 (M3.c1, c20='30')
    c11 TEXT COLLATE NOCASE,                -- 備考
    c12 INTEGER,                            -- 出金口座 (M3.c1, c20='40')
    online TEXT COLLATE NOCASE              -- オンライン '○'
);

-- 収入
CREATE TABLE M21 (
    c1 INTEGER PRIMARY KEY AUTOINCREMENT,   -- ID
    c2 INTEGER,                             -- 分類 (M3.c1, c20='20')
    c3 TEXT COLLATE NOCASE,                 -- 内訳内容
    c4 INTEGER,                             -- 単価
    c5 INTEGER,                             -- 数
    c6 INTEGER,                             -- 合計
    c7 TEXT COLLATE NOCASE,                 -- 入金日
    c8 INTEGER,                             -- 受取者 (M4.id)
    c9 INTEGER,                             -- 取引先 (M4.id)
    c10 INTEGER,                            -- 単位 (M3.c1)
    c11 TEXT COLLATE NOCASE,                -- 備考
    c12 INTEGER,                            -- 入金口座 (M3.c1, c20='40')
    c13 INTEGER                             -- 給与明細 (t_salary.itemid, 0 = なし)
);

-- 分類・単位・口座マスター (c20: '1' 支出分類, '20' 収入分類, '30' 単位, '40' 口座)
CREATE TABLE M3 (
    c1 INTEGER PRIMARY KEY AUTOINCREMENT,   -- ID
    c2 TEXT COLLATE NOCASE,                 -- 名称
    c3 BIT,                                 -- 使用状態
    c4 TEXT COLLATE NOCASE,                 -- 設定日
    c5 INTEGER,                             -- 表示順
    c7 BIT,                                 -- 固定項目
    c20 TEXT COLLATE NOCASE                 -- 区分
);

-- 家族 (kubun 'F') と取引先 (kubun 'V')
CREATE TABLE M4 (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    kubun TEXT COLLATE NOCASE,
    name TEXT COLLATE NOCASE,
    relation TEXT COLLATE NOCASE,
    birthdate TEXT COLLATE NOCASE,
    age INTEGER,
    tel TEXT COLLATE NOCASE,
    fax TEXT COLLATE NOCASE,
    email TEXT COLLATE NOCASE,
    postcode TEXT COLLATE NOCASE,
    addr TEXT COLLATE NOCASE,
    disporder INTEGER,
    pass TEXT COLLATE NOCASE,               -- Web パスワード
    upflg TEXT COLLATE NOCASE               -- 同期フラグ '◎' / 'X'
);

-- 収支予算 (SELECT * is read by position: the column order is fixed)
CREATE TABLE M5 (
    c1 INTEGER PRIMARY KEY AUTOINCREMENT,   -- ID
    c2 INTEGER,                             -- 月 (1..12)
    c3 TEXT COLLATE NOCASE,                 -- 年 '2024'
    c4 TEXT COLLATE NOCASE,                 -- 月 '1'..'12'
    c5 INTEGER,                             -- 収入予算
    c6 INTEGER,
    c7 INTEGER,                             -- 支出予算
    c8 INTEGER,
    c9 INTEGER,                             -- 差額
    c10 INTEGER
);

-- 贈答 (kubun '贈り物' / '頂き物')
CREATE TABLE GIFT (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    kubun TEXT COLLATE NOCASE,
    name TEXT COLLATE NOCASE,
    senddate TEXT COLLATE NOCASE,
    goods TEXT COLLATE NOCASE,
    amount INTEGER,
    mem TEXT COLLATE NOCASE
);

-- 入力候補キーワード
CREATE TABLE T_KEYWORD (
    SEQ INTEGER PRIMARY KEY AUTOINCREMENT,
    KEYWORD TEXT COLLATE NOCASE
);

-- オンライン同期の項目対応 (KUBUN 'B' 分類項目, 'I' 単位, 'V' 取引先, 'A' 出金口座)
CREATE TABLE T_ITEM (
    SEQ INTEGER PRIMARY KEY,
    KUBUN TEXT COLLATE NOCASE,
    COLMN1 INTEGER,
    COLMN2 INTEGER,
    COLMN3 INTEGER,
    COLMN4 INTEGER,
    COLMN5 INTEGER,
    COLMN6 TEXT COLLATE NOCASE              -- 同期フラグ 'X' / '◎'
);

-- チャージ
CREATE TABLE T_CHARGE (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    familyid INTEGER,                       -- M4.id
    amount INTEGER,
    amountdate TEXT COLLATE NOCASE,
    online TEXT COLLATE NOCASE              -- '○' / ''
);

-- 給与明細
CREATE TABLE t_salary (
    itemid INTEGER,                         -- M21.c13
    itemname INTEGER,                       -- t_salary_mas.c1
    kubun INTEGER,                          -- 0 支給, 1 控除
    amount INTEGER,
    insertdate TEXT COLLATE NOCASE,
    updatedate TEXT COLLATE NOCASE
);

-- 給与項目マスター (c6: 0 支給項目, 1 控除項目)
CREATE TABLE t_salary_mas (
    c1 INTEGER PRIMARY KEY AUTOINCREMENT,   -- ID
    c2 TEXT COLLATE NOCASE,                 -- 名称
    c3 BIT,                                 -- 使用状態
    c4 TEXT COLLATE NOCASE,                 -- 設定日
    c5 INTEGER,                             -- 表示順
    c6 INTEGER                              -- 区分
);

-- 行数合わせの表 (TOP 3 で 3 行を作る)
CREATE TABLE DAMI (
    ID INTEGER PRIMARY KEY
);

INSERT INTO DAMI (ID) VALUES (1);
INSERT INTO DAMI (ID) VALUES (2);
INSERT INTO DAMI (ID) VALUES (3);

INSERT INTO T_ITEM (SEQ, KUBUN, COLMN1, COLMN2, COLMN3, COLMN4, COLMN5, COLMN6) VALUES (1, 'B', 0, 0, 0, 0, 0, 'X');
INSERT INTO T_ITEM (SEQ, KUBUN, COLMN1, COLMN2, COLMN3, COLMN4, COLMN5, COLMN6) VALUES (2, 'I', 0, 0, 0, 0, 0, 'X');
INSERT INTO T_ITEM (SEQ, KUBUN, COLMN1, COLMN2, COLMN3, COLMN4, COLMN5, COLMN6) VALUES (3, 'V', 0, 0, 0, 0, 0, 'X');
INSERT INTO T_ITEM (SEQ, KUBUN, COLMN1, COLMN2, COLMN3, COLMN4, COLMN5, COLMN6) VALUES (4, 'A', 0, 0, 0, 0, 0, 'X');
