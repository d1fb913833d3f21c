-- Schema of VoyData.db, the shot data of RoboDataEngine: sqlite3 VoyData.db < VoyData.sql
CREATE TABLE Version (VersioneDB INTEGER NOT NULL);
INSERT INTO Version (VersioneDB) VALUES (1);

CREATE TABLE ShotData (GuidShot TEXT NOT NULL, GuidSequence TEXT NOT NULL, GuidInstance TEXT NOT NULL, Done INTEGER NOT NULL);
