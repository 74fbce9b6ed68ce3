-- 代替の OLE DB（stubs/OleDb.vb）が開く SQLite データベース dyn\DynamicHP.mdb の作成スクリプト。
-- frmURL が読む表と列だけを持つ。例: sqlite3 dyn/DynamicHP.mdb < stubs/DynamicHP.sql
CREATE TABLE 沿線マスタ (沿線番号 INTEGER PRIMARY KEY, 沿線名 TEXT, 表示順位 INTEGER);
CREATE TABLE 駅名マスタ (沿線番号 INTEGER, 駅番号 INTEGER, 駅名 TEXT, 動的表示 BOOLEAN NOT NULL, 動的表示J BOOLEAN NOT NULL, 表示順位 INTEGER, PRIMARY KEY (沿線番号, 駅番号));
CREATE TABLE SearchSet (SetID INTEGER PRIMARY KEY, SetName TEXT, Syubetu INTEGER, ShowHP BOOLEAN NOT NULL, SortNo INTEGER);

INSERT INTO 沿線マスタ VALUES (1, '東西線', 1), (2, '南北線', 2);
-- 沿線番号 9 は沿線マスタに無い駅
INSERT INTO 駅名マスタ VALUES
  (1, 1, '中央', 1, 0, 1),
  (1, 2, '港町', 0, 1, 2),
  (2, 1, '北口', 1, 1, 1),
  (9, 1, '旧駅', 0, 0, 1);
INSERT INTO SearchSet VALUES
  (1, '駅近の戸建て', 0, 1, 2),
  (2, '新築戸建て', 0, 0, 1),
  (3, '南向きマンション', 1, 1, 1),
  (4, '事業用一棟', 3, 1, 1);
