-- mds.mdb: the diary database (stand-in for the Jet 4.0 file: a SQLite database made from this
-- script at build time; see stubs/Jet). Text columns compare without regard to case, as in Jet.

-- 日記 (SELECT * is read by position: the column order is fixed)
CREATE TABLE M_DAIRY (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    C_date TEXT COLLATE NOCASE,             -- 日付
    C_title TEXT COLLATE NOCASE,            -- 題名
    C_text TEXT COLLATE NOCASE,             -- 本文
    C_img TEXT COLLATE NOCASE               -- 画像のパス (' ' = なし)
);
