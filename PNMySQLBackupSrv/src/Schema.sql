-- Tables that the backup service (MyJob) writes into the database it backs up.
CREATE TABLE IF NOT EXISTS Stdrdwerte (
  feld VARCHAR(100) NOT NULL PRIMARY KEY,
  wert VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS log (
  PNGUID CHAR(36) NOT NULL PRIMARY KEY,
  Vorgang VARCHAR(255),
  StartDateTime DATETIME,
  PC VARCHAR(255),
  WinBenutzer VARCHAR(255),
  EndeDateTime DATETIME
);
CREATE TABLE IF NOT EXISTS logU (
  PNGUID CHAR(36) NOT NULL,
  DatumZeit DATETIME,
  Nr INT,
  LogText TEXT,
  Funktion TEXT,
  kzError BOOLEAN
);
