-- Stand-in server's database (for the SQL Server behind the URMark web service).
create table P01 (UID text primary key, UName text, UPass text, MaxFileNum integer, UMail text, RegTime datetime,
    UState text, LogCount integer, SaveSite text, MainPage text, KillLinks integer, CloseTime datetime, RegSps integer);
create table F01 (UID text, FID text unique, FName text, FUrl text, FUrlMain text, FIconF text, FIconID text, FWPath text,
    FRemark text, Type text, FrameID text, FIDIE1 text, FIDIE2 text, FIDIE3 text);
create table UMSys (StartFN integer, MaxUser integer, UserCount integer, Used integer);
insert into UMSys values (100, 1000, 0, 1);
-- recharge codes: none ship, so every code is refused
create table R01 (Register text, Used integer, RegUser text, RegTime datetime, Sps integer, Days integer);
