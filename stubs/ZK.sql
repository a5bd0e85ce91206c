-- Stand-in schema for the ZK attendance database (an Access file there; SQLite here): the tables the import reads.
CREATE TABLE USERINFO(USERID INTEGER PRIMARY KEY, Badgenumber TEXT);
CREATE TABLE CHECKINOUT(USERID INTEGER, CHECKTIME DATETIME, CHECKTYPE TEXT, SENSORID TEXT);
