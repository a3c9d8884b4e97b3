-- URMark.mdb: the local database, made from this file at the first start.
create table S01 (FrameName text, Tab text, FState text, DelType text, Addable boolean, Delable boolean);
insert into S01 values ('L', 'F01', 'Loc', 'Rec', 1, 1);
insert into S01 values ('N', 'F01', 'Net', 'Rec', 1, 1);
insert into S01 values ('B', 'F01', 'Net', '', 0, 0);
insert into S01 values ('I', 'F01', 'IE', '', 1, 1);
insert into S01 values ('C', 'F01', 'Loc', 'Rec', 1, 1);
insert into S01 values ('R', 'F01', 'Loc', 'Del', 0, 1);
create table F01 (FID text unique, FName text, FUrl text, FUrlMain text, FIconF text, FIconID text, FWPath text,
    FRemark text, Type text, FrameID text, FIDIE1 text, FIDIE2 text, FIDIE3 text);
create table P01 (UID text, UPass text, UName text, MaxFileNum integer, AutoLogin boolean default 0);
