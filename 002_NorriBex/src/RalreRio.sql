-- The local database of NorriBex (RalreRio.sdf), in the SQLite dialect that the SQL Server
-- Compact replacement (stubs/SqlServerCe) runs on. Column order matters: the program inserts
-- by ordinal (CommandType.TableDirect). Text compares without case, as in SQL Server Compact.
create table Stations (StationId nvarchar collate nocase, StationName nvarchar collate nocase, LastUpdate datetime, InventoryLastUpdate datetime);
create table Tracks (StationId nvarchar collate nocase, TrackId nvarchar collate nocase, TrackName nvarchar collate nocase, Unused3 nvarchar, Unused4 nvarchar, LastUpdate datetime, Type nvarchar collate nocase);
create table BadOrderCodes (Code nvarchar collate nocase, Description nvarchar collate nocase);
create table ChargeCodes (Code nvarchar collate nocase, Description nvarchar collate nocase);
create table Printers (Queue nvarchar collate nocase, Description nvarchar collate nocase);
create table Reports (TypeId int, ReportId nvarchar collate nocase, Name nvarchar collate nocase);
create table ReportDefaults (TypeId int, PrintHazmat bit, PrintHazmatOverrule bit);
create table Employees (EmpId nvarchar collate nocase, EmpName nvarchar collate nocase);
create table Inventory (InventoryID integer primary key autoincrement, equipinit nvarchar collate nocase, equipnbr int,
  stationid nvarchar collate nocase, trackid nvarchar collate nocase, tracksequence int, cartype nvarchar collate nocase,
  stccdesc nvarchar collate nocase, blockto nvarchar collate nocase, blocktoaddr nvarchar collate nocase, loadempty nvarchar collate nocase,
  switchto nvarchar collate nocase, switchtoaddr nvarchar collate nocase, stcc nvarchar collate nocase, unnanbr nvarchar collate nocase,
  carlength int, carweight int, badorderind nvarchar collate nocase, ai nvarchar collate nocase, track nvarchar collate nocase,
  spot nvarchar collate nocase, lastmove nvarchar collate nocase, icroad nvarchar collate nocase, icdatetime datetime,
  specialinstructions nvarchar collate nocase, switchinstructions nvarchar collate nocase);
create table TrainHeader (headerid integer primary key autoincrement, trainid nvarchar collate nocase, activepending nchar(1) collate nocase,
  arrivedeparted nchar(1) collate nocase, lastupdate datetime, location nvarchar collate nocase, TrainControlNbr int,
  destination nvarchar collate nocase, type nvarchar collate nocase);
create table TrainDetail (headerid int, trainsequence int, equipinit nvarchar collate nocase, equipnbr int, stccdesc nvarchar collate nocase,
  loadempty nvarchar collate nocase, cartype nvarchar collate nocase, switchinstructions nvarchar collate nocase, blockto nvarchar collate nocase,
  blocktoaddr nvarchar collate nocase, switchto nvarchar collate nocase, switchtoaddr nvarchar collate nocase, stcc nvarchar collate nocase,
  unnanbr nvarchar collate nocase, carlength int, carweight int, primary key (headerid, trainsequence));
create trigger TrainHeaderDelete after delete on TrainHeader begin delete from TrainDetail where headerid = old.headerid; end;
create table FunctionHeader (FunctionId integer primary key autoincrement, FromStation nvarchar, FromTrack nvarchar, ToStation nvarchar,
  ToTrack nvarchar, EventType nvarchar, BadOrderCode nvarchar, TrainHeaderId int, AfterCarInit nvarchar, AfterCarNbr int,
  EventDateTime datetime, CreatedDateTime datetime);
create table FunctionDetail (FunctionId int, sequence int, equipinit nvarchar, equipnbr int);
create table MsgQueue (msgId integer primary key autoincrement, msgData ntext, SentDateTime datetime, Received bit);
create table lastuser (userid nvarchar, userpwd nvarchar, clientroad nvarchar);
