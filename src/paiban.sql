-- Schema of paiban.mdb (an SQLite 3 file standing in for the Jet database).
-- Rebuild: rm -f paiban.mdb && sqlite3 paiban.mdb < paiban.sql
-- Declared types are chosen for Mono.Data.Sqlite's type mapping and match paibanDataSet:
--   INTEGER PRIMARY KEY -> Int64, INT -> Int32, TEXT -> String, DOUBLE -> Double,
--   DATETIME -> DateTime, BOOLEAN -> Boolean.
-- Data tables start empty; setting1 holds its single row.

-- Employees.
CREATE TABLE jibenxinxi (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  ID INT,
  name TEXT,
  age INT,
  sex INT,
  jiguan TEXT,
  zhengzhi TEXT,
  zhicheng TEXT,
  banshukongjian INT,
  qianyibanxuhao INT,
  jiatingzhuzhi DOUBLE,
  suoshuzuID INT,
  zuijinzhibanshijian DATETIME,
  zuijinbanciID INT,
  lianxutianshu INT,
  julixiangliang DOUBLE,
  zhibancishu INT,
  suoshutaizhan TEXT,
  worktime DOUBLE,
  lxzb1 INT,
  lxxx1 INT,
  zbid TEXT,
  zbcs INT,
  zbmin INT
);

-- Stations.
CREATE TABLE taizhan (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  taizhanmingcheng TEXT
);

-- Employee groups; baohanrenyuan holds "@@id@@id@@".
CREATE TABLE renyuanzu (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  name TEXT,
  baohanrenyuan TEXT,
  suoshutaizhan TEXT
);

CREATE TABLE renyuanzulinshi (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  name TEXT
);

-- Shifts. Times are "HH:mm" text; biaoti is "@alldate@" or a riqizu idid as text.
CREATE TABLE banci (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  name TEXT,
  qishishijian TEXT,
  zhongzhishijian TEXT,
  ciri BOOLEAN DEFAULT 0,
  fenbu TEXT,
  renshu INT,
  houju DOUBLE,
  qianju DOUBLE,
  xinshui DOUBLE,
  bancijibie INT,
  lxzbmin TEXT,
  lxzb TEXT,
  lxxx TEXT,
  abmin TEXT,
  abmax TEXT,
  biaoti TEXT,
  bancimapid INT,
  bancimapname TEXT,
  beizhu TEXT,
  lianxucishu INT,
  zuixiaolianxutianshu INT,
  suoshuzuID INT,
  kaishimiaoxu TEXT,
  jieshumiaoxu TEXT,
  jizhong INT,
  jiange BOOLEAN DEFAULT 0
);

-- Report shifts (shift mapping).
CREATE TABLE bancimap (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  name TEXT,
  yiju2 BOOLEAN DEFAULT 0,
  zdyb TEXT,
  lxxx TEXT,
  tbzx TEXT,
  tbzd TEXT
);

-- Shift groups; baohanbanci holds "@@id@@id@@".
CREATE TABLE bancizu (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  bancizumingcheng TEXT,
  bancizuID INT,
  baohanbanci TEXT
);

-- The dates of the scheduling range.
CREATE TABLE riqileixing (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  riqi DATETIME
);

-- Date groups; baohanriqi holds "@@yyyy-MM-dd@@...".
CREATE TABLE riqizu (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  riqizumingcheng TEXT,
  riqizuID INT,
  baohanriqi TEXT
);

-- Special demands (rules).
CREATE TABLE paichutiaojian (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  renyuan TEXT,
  paizai TEXT,
  riqi TEXT,
  banci TEXT,
  renyuanidid TEXT,
  riqiidid TEXT,
  banciidid TEXT,
  xuandingrenyuanzu BOOLEAN DEFAULT 0,
  xuandingriqizu BOOLEAN DEFAULT 0,
  xuandingbancizu BOOLEAN DEFAULT 0,
  suoshutaizhan TEXT
);

-- Duty candidates: shifouzhiban '2' open, '0' excluded, '4' rule mark, '1' on duty.
CREATE TABLE zhibandibiao (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  riqi DATETIME,
  banciIDID INT,
  ID INT,
  xingmingIDID INT,
  shifouzhiban TEXT,
  zuijinzhibanshijian TEXT,
  zhibanshijian TEXT
);

CREATE TABLE setting1 (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  yingshe TEXT
);
INSERT INTO setting1 (yingshe) VALUES ('no');

-- Work tables the scheduler reshapes: it keeps the first two columns, drops the rest and adds
-- coltemp<id> / rest (report, report2), col<banci.idid> (lxbs, lxts), colmap<bancimap.idid> (lxbsmap).
CREATE TABLE report (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  riqi TEXT
);

CREATE TABLE report2 (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  riqi TEXT
);

CREATE TABLE lxbs (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  renmingidid INT
);

CREATE TABLE lxts (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  renmingidid INT
);

CREATE TABLE lxbsmap (
  idid INTEGER PRIMARY KEY AUTOINCREMENT,
  renmingidid INT
);
