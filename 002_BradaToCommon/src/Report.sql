-- Schema of the settings database Report.sdf (and Report(Blank).sdf), in SQLite syntax, as the stand-in for
-- SQL Server Compact in stubs/SqlServerCe stores it. Build step: sqlite3 bin/Report.sdf < 002_BradaToCommon/src/Report.sql
-- Types: INT -> Int32, BIT -> Boolean, DATETIME -> DateTime (stored as text 'yyyy-MM-dd HH:mm:ss', local time),
-- NVARCHAR/NTEXT -> String; every ID INTEGER PRIMARY KEY AUTOINCREMENT reads as Int32.
-- "NOT NULL ON CONFLICT REPLACE DEFAULT x" columns are flags and counters the code reads without a NULL check:
-- a row inserted without them, or with NULL in them (DataTable rows written through SqlCeCommandBuilder), gets x.

BEGIN TRANSACTION;

CREATE TABLE tblVersion (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DBVersion NVARCHAR(20),
    VerMaj NVARCHAR(10),
    VerMin NVARCHAR(10),
    VerRev NVARCHAR(10)
);
-- clsDbUpdatesCE: 3.0.18 is the end of the update chain, so no step runs on this schema.
INSERT INTO tblVersion (DBVersion, VerMaj, VerMin, VerRev) VALUES ('3.0.18', '3', '0', '18');

CREATE TABLE tblSchedule (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    SchedName NVARCHAR(100),
    SchedTypeID INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    LastRun DATETIME,
    NextRun DATETIME,
    LastResult NVARCHAR(255),
    SchedUnitID INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SchedIncrement INT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    Day_Sun BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Day_Mon BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Day_Tue BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Day_Wed BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Day_Thu BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Day_Fri BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Day_Sat BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    StartTime DATETIME,
    MinPastHr INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    StartDate DATETIME,
    ReportFile NVARCHAR(255),
    ExportFile NVARCHAR(255),
    ExportFormatID INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    OverwriteFile BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    [Print] BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    PrintCopies INT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    Email_File BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Email_To NTEXT,
    Email_Cc NTEXT,
    Email_Bcc NTEXT,
    Email_Subject NVARCHAR(255),
    Email_Text NTEXT,
    Email_Type NVARCHAR(10) NOT NULL ON CONFLICT REPLACE DEFAULT 'SMTP',
    Enabled BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    Notes NTEXT,
    DB_UserName NVARCHAR(100),
    DB_Password NVARCHAR(100),
    ExportFileDelete BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Printer NVARCHAR(255),
    HTML_EmbedEmail BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UserName NVARCHAR(50),
    ErrCnt INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    AttachFile BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    EncryptFile BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    DontSendBlank BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
CREATE INDEX IX_tblSchedule_SchedName ON tblSchedule (SchedName);

CREATE TABLE tblReportParameters (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    SchedID INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    ParamNum NVARCHAR(100),
    ParamVal NTEXT,
    SortOrder INT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
CREATE INDEX IX_tblReportParameters_SchedID ON tblReportParameters (SchedID);

CREATE TABLE tblScheduleExportOptions (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    SchedID INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    PropType INT,
    PropValue NVARCHAR(255)
);
CREATE INDEX IX_tblScheduleExportOptions_SchedID ON tblScheduleExportOptions (SchedID);

-- SchedID 0 holds the logons used by every report; other values belong to one schedule.
CREATE TABLE tblServerInfo (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ServerName NVARCHAR(100),
    DatabaseName NVARCHAR(100),
    UserID NVARCHAR(100),
    UserPass NVARCHAR(100),
    UserPassMask NVARCHAR(100),
    TableName NVARCHAR(75),
    SchedID INT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

-- TimesRun stays NULL when not given: the Quick Launch code counts a NULL as one run.
CREATE TABLE tblRecentReports (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ReportName NVARCHAR(255),
    FullPath NVARCHAR(255),
    LastRun DATETIME,
    TimesRun INT,
    Favorite BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    LastUser NVARCHAR(50),
    Hide BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    RunTime INT DEFAULT 0,
    FileFound BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    FileHold BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
CREATE INDEX IX_tblRecentReports_FullPath ON tblRecentReports (FullPath);

-- Scheduler holds CInt(Boolean): -1 for a scheduled run, 0 otherwise.
CREATE TABLE tblReportLog (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    RunTime DATETIME NOT NULL ON CONFLICT REPLACE DEFAULT (datetime('now', 'localtime')),
    ReportName NVARCHAR(255),
    ResultCode INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    ResultText NVARCHAR(255),
    Scheduler INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    WinUser NVARCHAR(75)
);

CREATE TABLE tblEmailSettings (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    WinUser NVARCHAR(50),
    FromName NVARCHAR(150),
    FromEmail NVARCHAR(150),
    ServerName NVARCHAR(150),
    ServerPort INT NOT NULL ON CONFLICT REPLACE DEFAULT 25,
    ServerTimeOut INT NOT NULL ON CONFLICT REPLACE DEFAULT 30,
    AuthOn INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    AuthType NVARCHAR(10),
    AuthUserName NVARCHAR(75),
    AuthPassword NVARCHAR(75),
    UseSSL BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE tblEmailListMain (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ListName NVARCHAR(50),
    ListFile NVARCHAR(255),
    WinUser NVARCHAR(50)
);

-- ID is the tblEmailListMain.ID of the list the address belongs to; ID_NUM is the key.
CREATE TABLE tblEmailListContacts (
    ID_NUM INTEGER PRIMARY KEY AUTOINCREMENT,
    ID INT,
    ContEmail NVARCHAR(150),
    ContName NVARCHAR(100)
);
CREATE INDEX IX_tblEmailListContacts_ID ON tblEmailListContacts (ID);

CREATE TABLE tblMyContacts (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Name NVARCHAR(100),
    Email NVARCHAR(100),
    Deactivate BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE tblStoredParameters (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ReportPath NVARCHAR(255),
    ParamName NVARCHAR(100),
    ParamValue NTEXT,
    LastUsed DATETIME DEFAULT (datetime('now', 'localtime'))
);
CREATE INDEX IX_tblStoredParameters_ReportPath ON tblStoredParameters (ReportPath);

CREATE TABLE tblLastParameters (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ReportPath NVARCHAR(255),
    ParamName NVARCHAR(100),
    ParamValue NTEXT
);
CREATE INDEX IX_tblLastParameters_ReportPath ON tblLastParameters (ReportPath);

CREATE TABLE tblPassword (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    UserPass NVARCHAR(50)
);

-- Type: DateTime (<Tag>, <Tag+n>, <Tag-n> for n up to Range steps of IncFactor), DateSpec (first or last day of
-- the month, IncFactor FirstDay/LastDay), Registry (RegSec/RegKey), UserSpec (MyName/MyEmail from the mail
-- settings), File (filled in by the report run). StringFormat is a .NET date format, "dow" the weekday number.
CREATE TABLE tblVariables (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    VarName NVARCHAR(50),
    [Type] NVARCHAR(20),
    StringFormat NVARCHAR(50),
    [Range] INT,
    IncFactor NVARCHAR(20),
    RegSec NVARCHAR(100),
    RegKey NVARCHAR(100),
    Comment NVARCHAR(255),
    [System] BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Deactivate BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
INSERT INTO tblVariables (VarName, [Type], StringFormat, [Range], IncFactor, Comment, [System]) VALUES
    ('Date',          'DateTime', 'M/d/yyyy',            365, 'Day',      'Date; <Date-1> is yesterday', 1),
    ('DateTime',      'DateTime', 'M/d/yyyy h:mm:ss tt', 48,  'Hour',     'Date and time; steps of an hour', 1),
    ('Time',          'DateTime', 'h:mm:ss tt',          48,  'Hour',     'Time; steps of an hour', 1),
    ('Year',          'DateTime', 'yyyy',                10,  'Year',     'Year, e.g. 2026', 1),
    ('MonthNum',      'DateTime', 'MM',                  36,  'Month',    'Month number 01-12', 1),
    ('MonthName',     'DateTime', 'MMMM',                36,  'Month',    'Month name', 1),
    ('DayNum',        'DateTime', 'dow',                 120, 'Day',      'Day of the week 1-7 (Sunday = 1)', 1),
    ('DayLong',       'DateTime', 'dddd',                120, 'Day',      'Day name', 1),
    ('DayShort',      'DateTime', 'ddd',                 120, 'Day',      'Short day name', 1),
    ('Hour',          'DateTime', 'HH',                  48,  'Hour',     'Hour 00-23', 1),
    ('Min',           'DateTime', 'mm',                  120, 'Min',      'Minute 00-59', 1),
    ('Sec',           'DateTime', 'ss',                  120, 'Sec',      'Second 00-59', 1),
    ('AM/PM',         'DateTime', 'tt',                  48,  'Hour',     'AM or PM', 1),
    ('FileDate',      'DateTime', 'yyyy-MM-dd',          120, 'Day',      'Date for file names, e.g. 2026-01-25', 1),
    ('MonthFirstDay', 'DateSpec', 'M/d/yyyy',            36,  'FirstDay', 'First day of the month, e.g. 1/1/2026', 1),
    ('MonthLastDay',  'DateSpec', 'M/d/yyyy',            36,  'LastDay',  'Last day of the month, e.g. 1/31/2026', 1),
    ('MyName',        'UserSpec', NULL,                  NULL, NULL,      'Your name from the mail settings', 1),
    ('MyEmail',       'UserSpec', NULL,                  NULL, NULL,      'Your address from the mail settings', 1),
    ('ExportFile',    'File',     NULL,                  NULL, NULL,      'Export file path', 1),
    ('ExportFileLink','File',     NULL,                  NULL, NULL,      'Export file hyperlink', 1),
    ('ReportFile',    'File',     NULL,                  NULL, NULL,      'Report file path', 1),
    ('ReportFileLink','File',     NULL,                  NULL, NULL,      'Report file hyperlink', 1);

CREATE TABLE tblUsers (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    UserName NVARCHAR(75),
    UserPass NVARCHAR(75),
    GroupID INT,
    LastLogin DATETIME
);

-- Rights flags, defaults as clsDbUpdatesCE creates them; Admin (ID 1) has every flag, Users (ID 2) the defaults.
CREATE TABLE tblGroups (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    GroupName NVARCHAR(50),
    [Admin] BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    REG BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    IMP BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    EXP BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    DAT BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    EXA BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    CON BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    SVR BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    VAR BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CMD BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    ELST BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    EAC BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    RL BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    SCN BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    OPT BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    HLP BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    HPO BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    HPL BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    UPD BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    ABT BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    RS BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    EML BIT NOT NULL ON CONFLICT REPLACE DEFAULT 1,
    PWD BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SVC BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
INSERT INTO tblGroups (ID, GroupName, [Admin], REG, DAT, EAC, SCN, UPD, PWD, SVC, SVR, VAR) VALUES (1, 'Admin', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1);
INSERT INTO tblGroups (ID, GroupName) VALUES (2, 'Users');

CREATE TABLE tblGroupDir (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    GroupID INT,
    Path NVARCHAR(255),
    SortOrder INT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Deactivate BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

COMMIT;
