-- Config\Para.apl, the suite's configuration database, as text. The build makes bin/Config/Para.apl
-- from it with sqlite3 when missing, putting the install folder in place of %INSTALLDIR%.
-- Column types as the Jet stand-in (stubs/OleDb) hands them to the code: INT = Long (Int32),
-- INTEGER PRIMARY KEY AUTOINCREMENT = AutoNumber (Int32), YESNO = Yes/No (Boolean, stored 1/0),
-- DATETIME = Date/Time ('yyyy-MM-dd HH:mm:ss'; a time of day on 1899-12-30, as Jet keeps it),
-- DOUBLE = Double, TEXT = Text/Memo (compared without regard to case, as Jet does), BLOB = OLE Object.
-- Devices point at the device stand-in server (stubs/DeviceServer) on 127.0.0.1:8090, admin/1234.

-- Devices and their channels.
CREATE TABLE DeviceConfig (
  DeviceID INTEGER PRIMARY KEY AUTOINCREMENT,
  DeviceName TEXT COLLATE NOCASE,
  DeviceModel TEXT COLLATE NOCASE,
  DeviceType TEXT COLLATE NOCASE,
  IP TEXT COLLATE NOCASE,
  Port INT,
  UserName TEXT COLLATE NOCASE,
  Passcode TEXT COLLATE NOCASE,
  MAC TEXT COLLATE NOCASE,
  UseDDNS YESNO DEFAULT 0,
  DDNS TEXT COLLATE NOCASE DEFAULT '',
  AllowArchive YESNO DEFAULT 0,
  ActiveRecording YESNO DEFAULT 0
);
INSERT INTO DeviceConfig (DeviceID, DeviceName, DeviceModel, DeviceType, IP, Port, UserName, Passcode, MAC, UseDDNS, DDNS, AllowArchive, ActiveRecording) VALUES
  (1, 'DVR1', 'ELR4D', 'DVR', '127.0.0.1', 8090, 'admin', '1234', '00:1A:2B:00:00:01', 0, '', 1, 0),
  (2, 'Camera1', 'EAN3200', 'IP Camera', '127.0.0.1', 8090, 'admin', '1234', '00:1A:2B:00:00:02', 0, '', 0, 0),
  (3, 'ElneTec2Cam', 'EAN800A', 'IP Camera', '127.0.0.1', 8090, 'admin', '1234', '00:1A:2B:00:00:03', 0, '', 0, 0),
  (4, 'ElneTec3Cam', 'EVS410', 'IP Camera', '127.0.0.1', 8090, 'admin', '1234', '00:1A:2B:00:00:04', 0, '', 0, 0),
  (5, 'NVR1', 'NVR16', 'NVR', '127.0.0.1', 8090, 'admin', '1234', '00:1A:2B:00:00:05', 0, '', 0, 0);

CREATE TABLE DeviceDetail (
  DetailId INT PRIMARY KEY,
  DeviceID INT,
  Chnl INT,
  ChannelName TEXT COLLATE NOCASE
);
INSERT INTO DeviceDetail (DetailId, DeviceID, Chnl, ChannelName) VALUES
  (1, 1, 1, 'CH1'), (2, 1, 2, 'CH2'), (3, 1, 3, 'CH3'), (4, 1, 4, 'CH4');

-- Recording schedules (Days 'Sun'..'Sat' or 'Holiday'; StartTime/EndTime a time of day) and
-- the holiday calendar (DayType 'Hol' or 'Oth').
CREATE TABLE schedules (
  ScheduleID INTEGER PRIMARY KEY AUTOINCREMENT,
  DeviceId INT,
  Days TEXT COLLATE NOCASE,
  StartTime DATETIME,
  EndTime DATETIME,
  ActionRec TEXT COLLATE NOCASE,
  Base TEXT COLLATE NOCASE,
  Channel INT,
  Stream INT,
  ScheduleEnabled YESNO DEFAULT 1
);

CREATE TABLE hsday (
  dateT DATETIME,
  DayType TEXT COLLATE NOCASE
);

-- Archive schedules of ArchiveScheduler and its log (StartTime/EndTime 'HH:mm'; MaskValue
-- 'channels|camera mask').
CREATE TABLE ArchiveSchedule (
  ScheduleID INTEGER PRIMARY KEY AUTOINCREMENT,
  DeviceID INT,
  Days TEXT COLLATE NOCASE,
  StartTime TEXT COLLATE NOCASE,
  EndTime TEXT COLLATE NOCASE,
  Channel TEXT COLLATE NOCASE,
  MaskValue TEXT COLLATE NOCASE,
  VideoType TEXT COLLATE NOCASE,
  ScheduleEnabled YESNO DEFAULT 1
);
INSERT INTO ArchiveSchedule (DeviceID, Days, StartTime, EndTime, Channel, MaskValue, VideoType, ScheduleEnabled) VALUES
  (1, 'Sun', '00:00', '00:10', '1', '1|1', 'Main Stream', 1),
  (1, 'Mon', '00:00', '00:10', '1', '1|1', 'Main Stream', 1),
  (1, 'Tue', '00:00', '00:10', '1', '1|1', 'Main Stream', 1),
  (1, 'Wed', '00:00', '00:10', '1', '1|1', 'Main Stream', 1),
  (1, 'Thu', '00:00', '00:10', '1', '1|1', 'Main Stream', 1),
  (1, 'Fri', '00:00', '00:10', '1', '1|1', 'Main Stream', 1),
  (1, 'Sat', '00:00', '00:10', '1', '1|1', 'Main Stream', 1);

CREATE TABLE ArchiveLog (
  DeviceID INT,
  DeviceName TEXT COLLATE NOCASE,
  DeviceModel TEXT COLLATE NOCASE,
  IP TEXT COLLATE NOCASE,
  Port TEXT COLLATE NOCASE,
  UserName TEXT COLLATE NOCASE,
  PassCode TEXT COLLATE NOCASE,
  Days TEXT COLLATE NOCASE,
  StartTime TEXT COLLATE NOCASE,
  EndTime TEXT COLLATE NOCASE,
  Channel TEXT COLLATE NOCASE,
  MaskValue TEXT COLLATE NOCASE,
  VideoType TEXT COLLATE NOCASE,
  Period TEXT COLLATE NOCASE,
  xCID TEXT COLLATE NOCASE,
  xMaxSize TEXT COLLATE NOCASE,
  xstrMaskValue TEXT COLLATE NOCASE,
  xUTCStartTime TEXT COLLATE NOCASE,
  xUTCEndTime TEXT COLLATE NOCASE,
  ArchivedFile TEXT COLLATE NOCASE,
  QueuedTime TEXT COLLATE NOCASE,
  Remark TEXT COLLATE NOCASE,
  xForDate DATETIME,
  FailedTask YESNO DEFAULT 0,
  Completed YESNO DEFAULT 0
);

-- Recording storage (minspace and releasespace in MB), overwrite of the oldest recordings, and
-- recordings cut off by a lost connection.
CREATE TABLE StoragePath (
  srno INT PRIMARY KEY,
  Path TEXT COLLATE NOCASE,
  isEnabled YESNO DEFAULT 0,
  minspace INT,
  releasespace INT
);
INSERT INTO StoragePath (srno, Path, isEnabled, minspace, releasespace) VALUES
  (1, '%INSTALLDIR%/Storage', 1, 100, 200);

CREATE TABLE Overwritefiles (
  Overwrite YESNO DEFAULT 0
);
INSERT INTO Overwritefiles (Overwrite) VALUES (1);

CREATE TABLE DisconnectedDeviceInfo (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  DeviceName TEXT COLLATE NOCASE,
  StartTime DATETIME,
  IP TEXT COLLATE NOCASE,
  Port TEXT COLLATE NOCASE,
  UserName TEXT COLLATE NOCASE,
  Password TEXT COLLATE NOCASE,
  RecordingType TEXT COLLATE NOCASE,
  SessionID TEXT COLLATE NOCASE
);

-- Branding, applied only with exactly one row (and CMSTheme.exe present).
CREATE TABLE CompanyLogo (
  ApplicationName TEXT COLLATE NOCASE,
  CompanyName TEXT COLLATE NOCASE,
  TitleLogo BLOB
);

-- Users, groups and their privileges.
CREATE TABLE UserGroupMaster (
  UserGroupId INT PRIMARY KEY,
  UserGroupName TEXT COLLATE NOCASE
);
INSERT INTO UserGroupMaster (UserGroupId, UserGroupName) VALUES (1, 'Administrator');

CREATE TABLE UserMaster (
  UserID INT PRIMARY KEY,
  UserName TEXT COLLATE NOCASE,
  UserGroupID INT
);
INSERT INTO UserMaster (UserID, UserName, UserGroupID) VALUES (1, 'admin', 1);

CREATE TABLE UGPMaster (
  UserGroupPrivilegeID INT PRIMARY KEY,
  UserGroupId INT,
  PrivilegeName TEXT COLLATE NOCASE
);

CREATE TABLE DevicePrevilege (
  UserGroupId INT,
  DeviceID INT,
  Chnl INT
);

-- Floating matrix windows, live-view pages and their cells (FloatingMatrixId 0 = the live view).
CREATE TABLE FloatingMatrixMaster (
  FloatingMatrixId INT,
  UserId INT,
  FloatingMatrixName TEXT COLLATE NOCASE,
  PRIMARY KEY (FloatingMatrixId, UserId)
);

CREATE TABLE DefaultpageLoadConfirmation (
  Id INTEGER PRIMARY KEY AUTOINCREMENT,
  FloatingMatrixId INT,
  UserId INT,
  LoadConfirmation YESNO DEFAULT 0
);

CREATE TABLE PageMaster (
  PageID INT,
  FloatingMatrixId INT,
  UserID INT,
  PageName TEXT COLLATE NOCASE,
  TimeInterval INT,
  PRIMARY KEY (PageID, FloatingMatrixId, UserID)
);

CREATE TABLE LiveViewPages (
  PageID INT,
  FloatingMatrixId INT,
  UserID INT,
  CellNo INT,
  DeviceName TEXT COLLATE NOCASE,
  Channel INT
);

-- Dynamic e-Map and alarm tables (emptied and copied whole by the backup utility).
CREATE TABLE MapSetMaster (
  MapSetID INT PRIMARY KEY,
  UserID INT,
  MapSetName TEXT COLLATE NOCASE
);

CREATE TABLE MapMaster (
  MapID INT PRIMARY KEY,
  MapSetID INT,
  MapName TEXT COLLATE NOCASE
);

CREATE TABLE MapObjectMaster (
  MapObjectID INT PRIMARY KEY,
  MapID INT,
  DeviceId INT,
  Chnl INT,
  PosX INT,
  PosY INT
);

CREATE TABLE AlarmProcedureData (
  ProcedureID INT PRIMARY KEY,
  ProcedureText TEXT COLLATE NOCASE
);

CREATE TABLE AutoAlarmOption (
  OptionID INT PRIMARY KEY,
  OptionName TEXT COLLATE NOCASE,
  Enabled YESNO DEFAULT 0
);

CREATE TABLE AlarmActionTaken (
  ActionID INT PRIMARY KEY,
  ActionText TEXT COLLATE NOCASE
);

CREATE TABLE AlarmOptionRelatedListConfig (
  ConfigID INT PRIMARY KEY,
  OptionID INT,
  ListItem TEXT COLLATE NOCASE
);

CREATE TABLE RelatedCameraList (
  RelatedID INT PRIMARY KEY,
  DeviceID INT,
  Chnl INT
);

CREATE TABLE SOPAlarmLog (
  SOPLogID INT PRIMARY KEY,
  DeviceID INT,
  AlarmTime TEXT COLLATE NOCASE,
  Remark TEXT COLLATE NOCASE
);

CREATE TABLE SOPAlarmOption (
  SOPOptionID INT PRIMARY KEY,
  OptionName TEXT COLLATE NOCASE
);

CREATE TABLE SOPAlarmOptionProcedure (
  SOPProcedureID INT PRIMARY KEY,
  SOPOptionID INT,
  UserID INT,
  ProcedureText TEXT COLLATE NOCASE
);

CREATE TABLE AlarmLogs (
  AlarmLogID INT PRIMARY KEY,
  DeviceID INT,
  UserID INT,
  AlarmTime TEXT COLLATE NOCASE,
  AlarmType TEXT COLLATE NOCASE
);
