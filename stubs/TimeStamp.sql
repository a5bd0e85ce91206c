-- Stand-in schema for "TimeStamp", the time-attendance program's database (an Access file there; SQLite here).
CREATE TABLE tbltransaction(TerminalID TEXT, HumanID TEXT, StampDateTime TEXT, StampStat TEXT, Process TEXT, Upload TEXT);
