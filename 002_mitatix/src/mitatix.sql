-- Configuration database of mitatix (SQLite through ODBC): every table and column the program
-- reads or writes. Name columns that scheduled runs look up in upper case compare without case.
CREATE TABLE connsap (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  client VARCHAR(50), destination VARCHAR(50), gw VARCHAR(50), gws VARCHAR(50),
  groupname VARCHAR(50), groupsel VARCHAR(255), host VARCHAR(50), lang VARCHAR(50),
  message VARCHAR(255), sappassword VARCHAR(100), rout VARCHAR(255), sys VARCHAR(50),
  sysid VARCHAR(50), sysnum VARCHAR(2), suser VARCHAR(50), log BIT DEFAULT 0,
  display VARCHAR(1), language VARCHAR(2), pc BIT DEFAULT 0,
  applicationserver VARCHAR(255), snc VARCHAR(10), snc_name VARCHAR(255), snc_quality VARCHAR(10));
CREATE TABLE fields (
  id1 INTEGER PRIMARY KEY AUTOINCREMENT,
  fieldname VARCHAR(50) COLLATE NOCASE, sourcefield VARCHAR(50), iskey VARCHAR(1), length INTEGER,
  typ VARCHAR(1), destinationfield VARCHAR(50), description VARCHAR(60), senddefault VARCHAR(1),
  dformat VARCHAR(50));
CREATE TABLE jobchains (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  jobname VARCHAR(50) COLLATE NOCASE, xactive BIT DEFAULT 0, jobtext VARCHAR(50));
CREATE TABLE jobsteps (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  jobname VARCHAR(50) COLLATE NOCASE, step INTEGER, stype VARCHAR(1), stepname VARCHAR(255),
  continueonerror VARCHAR(1));
CREATE TABLE links (
  linkname VARCHAR(255) COLLATE NOCASE, destinationtable VARCHAR(50), destinationodbc VARCHAR(50),
  active BIT DEFAULT 0, sourcetable VARCHAR(50), filter TEXT, transact VARCHAR(1), sql1 TEXT,
  sql2 TEXT, rfc_read_table VARCHAR(35), connsap_id INTEGER, checkupdate VARCHAR(1),
  updatemode VARCHAR(50), maxrecords INTEGER);
CREATE TABLE logtab (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  sdate DATETIME, stext VARCHAR(255), styp VARCHAR(50), suser VARCHAR(255), sstation VARCHAR(255),
  sobject TEXT, stechnical TEXT);
CREATE TABLE query (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  query VARCHAR(255) COLLATE NOCASE, groupname VARCHAR(255), variant VARCHAR(255), dbacc VARCHAR(255),
  odbc VARCHAR(255), sql1 VARCHAR(255), sql2 VARCHAR(255), queryname VARCHAR(255) COLLATE NOCASE,
  functionmodule VARCHAR(255), transact BIT DEFAULT 0, destinationtable VARCHAR(255),
  active BIT DEFAULT 0, connsap_id INTEGER, xWORKSPACE VARCHAR(1), checkupdate VARCHAR(1));
CREATE TABLE queryfields (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  queryname VARCHAR(255) COLLATE NOCASE, queryfield VARCHAR(255), iskey VARCHAR(1), fieldlength INTEGER,
  sourcefield VARCHAR(255), destinationfield VARCHAR(255), fieldname VARCHAR(255) COLLATE NOCASE,
  position INTEGER, senddefault VARCHAR(1), dformat VARCHAR(50));
CREATE TABLE queryfilter (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  query VARCHAR(255) COLLATE NOCASE, selname VARCHAR(255), k VARCHAR(255), s VARCHAR(255),
  op VARCHAR(255), low VARCHAR(255), high VARCHAR(255));
CREATE TABLE queryselectionfields (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  queryname VARCHAR(255) COLLATE NOCASE, fieldname VARCHAR(255) COLLATE NOCASE, fieldlength INTEGER,
  fieldkind VARCHAR(255), fieldinternname VARCHAR(255));
CREATE TABLE mitatix_parameter (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  t3parameter VARCHAR(255), t3value VARCHAR(255));
