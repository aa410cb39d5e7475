-- The database a new installation starts with, in SQLite. The Jet stand-in (stubs/Jet) runs this
-- script when it opens a database file that holds no tables yet. Only the base columns are here:
-- PerformDatabaseModifications adds the later columns with its own ALTER TABLE steps and writes
-- their defaults. Text columns compare and sort without regard to case, as in Jet.

-- Exactly one row: the UPDATE statements of SetProductSetting have no WHERE clause.
CREATE TABLE tblProduct (
    systemUnits         TEXT(50) COLLATE NOCASE,
    serverDomain        TEXT(255),
    supportURL          TEXT(255),
    supportEmail        TEXT(255),
    airportIndexVersion TEXT(50) COLLATE NOCASE
);
-- serverDomain, supportURL and supportEmail are written by PerformDatabaseModifications.
INSERT INTO tblProduct (systemUnits, serverDomain, supportURL, supportEmail, airportIndexVersion)
VALUES ('METRIC', '', '', '', '');

CREATE TABLE tblCountry (
    countryCode TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    countryName TEXT COLLATE NOCASE
);

CREATE TABLE tblAirport (
    icaoCode    TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    countryCode TEXT COLLATE NOCASE,
    iataCode    TEXT COLLATE NOCASE,
    cityName    TEXT COLLATE NOCASE,
    airportName TEXT COLLATE NOCASE,
    batchNumber INT
);

CREATE TABLE tblChart (
    chartCode     TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    icaoCode      TEXT COLLATE NOCASE,
    chartSize     INT,
    chartSlipInfo TEXT COLLATE NOCASE,
    chartNote     MEMO,
    isUpdated     INT
);
CREATE INDEX ix_tblChart_icaoCode ON tblChart (icaoCode);

-- As CreateTableEnrouteChart, CreateTableVideo, CreateTableEnrouteOnlineIndex and
-- CreateTableVideoOnlineIndex create them.
CREATE TABLE tblEnrouteChart (
    chartCode   TEXT(12) COLLATE NOCASE CONSTRAINT PK_tblEnrouteChart PRIMARY KEY,
    chartRegion TEXT(50) COLLATE NOCASE,
    chartName   TEXT(100) COLLATE NOCASE,
    chartNote   MEMO,
    batchNumber INTEGER
);

CREATE TABLE tblVideo (
    videoCode     TEXT(12) COLLATE NOCASE CONSTRAINT PK_tblVideo PRIMARY KEY,
    videoCategory TEXT(100) COLLATE NOCASE,
    videoName     TEXT(255) COLLATE NOCASE,
    videoSize     INTEGER,
    videoLength   INTEGER,
    videoVersion  INTEGER,
    videoDate     TEXT(50) COLLATE NOCASE,
    videoComments MEMO,
    videoAuthor   TEXT(100) COLLATE NOCASE,
    videoDVDName  TEXT(255),
    videoDVDURL   TEXT(255)
);

CREATE TABLE tblAirportOnlineIndex (
    icaoCode                  TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    countryCode               TEXT COLLATE NOCASE,
    countryName               TEXT COLLATE NOCASE,
    iataCode                  TEXT COLLATE NOCASE,
    cityName                  TEXT COLLATE NOCASE,
    airportName               TEXT COLLATE NOCASE,
    batchNumber               INT,
    fileName                  TEXT,
    fileURLPath               TEXT,
    transactionOriginIDNew    INT,
    transactionOriginIDUpdate INT,
    numberOfCharts            INT,
    longitude                 DOUBLE,
    latitude                  DOUBLE,
    longestRunway             INT
);

CREATE TABLE tblEnrouteOnlineIndex (
    chartCode                 TEXT(12) COLLATE NOCASE CONSTRAINT PK_tblEnrouteOnlineIndex PRIMARY KEY,
    chartRegion               TEXT(50) COLLATE NOCASE,
    chartName                 TEXT(100) COLLATE NOCASE,
    batchNumber               INTEGER,
    fileName                  TEXT(50),
    fileURLPath               TEXT(100),
    transactionOriginIDNew    INTEGER,
    transactionOriginIDUpdate INTEGER
);

CREATE TABLE tblVideoOnlineIndex (
    videoCode                 TEXT(12) COLLATE NOCASE CONSTRAINT PK_tblVideoOnlineIndex PRIMARY KEY,
    videoCategory             TEXT(100) COLLATE NOCASE,
    videoName                 TEXT(255) COLLATE NOCASE,
    videoSize                 INTEGER,
    videoLength               INTEGER,
    videoVersion              INTEGER,
    videoDate                 TEXT(50) COLLATE NOCASE,
    videoComments             MEMO,
    videoAuthor               TEXT(100) COLLATE NOCASE,
    videoDVDName              TEXT(255),
    videoDVDURL               TEXT(255),
    fileName                  TEXT(50),
    fileURLPath               TEXT(100),
    transactionOriginIDNew    INTEGER,
    transactionOriginIDUpdate INTEGER
);

-- downloadID is a GUID the database generates (no INSERT supplies it), kept as text.
-- createdDateTime is filled by the database and orders the queue.
CREATE TABLE tblDownload (
    downloadID          GUID COLLATE NOCASE NOT NULL PRIMARY KEY DEFAULT (lower(
                            hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-4' ||
                            substr(hex(randomblob(2)), 2) || '-' ||
                            substr('89ab', 1 + (abs(random()) % 4), 1) ||
                            substr(hex(randomblob(2)), 2) || '-' || hex(randomblob(6)))),
    downloadName        TEXT COLLATE NOCASE,
    downloadPath        TEXT,
    downloadType        TEXT COLLATE NOCASE,
    downloadStatus      INT NOT NULL DEFAULT 0,
    downloadComment     MEMO,
    externalID          TEXT COLLATE NOCASE,
    transactionOriginID INT,
    createdDateTime     DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now', 'localtime'))
);
CREATE INDEX ix_tblDownload_external ON tblDownload (externalID, downloadType);

CREATE TABLE tblDownloadHistory (
    downloadType    TEXT COLLATE NOCASE,
    externalID      TEXT COLLATE NOCASE,
    downloadVersion INT
);

-- Bookmarks and routes. Folder 0 is the root and has no row. Ids are autonumbers and
-- dateCreated is filled by the database.
CREATE TABLE tblChartBookmarkFolder (
    folderID       INTEGER PRIMARY KEY AUTOINCREMENT,
    folderName     TEXT COLLATE NOCASE,
    parentFolderID INT NOT NULL DEFAULT 0,
    dateCreated    DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now', 'localtime'))
);

CREATE TABLE tblChartBookmark (
    bookmarkID   INTEGER PRIMARY KEY AUTOINCREMENT,
    bookmarkName TEXT COLLATE NOCASE,
    chartCode    TEXT COLLATE NOCASE,
    folderID     INT NOT NULL DEFAULT 0,
    dateCreated  DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now', 'localtime'))
);

CREATE TABLE tblRouteFolder (
    folderID       INTEGER PRIMARY KEY AUTOINCREMENT,
    folderName     TEXT COLLATE NOCASE,
    parentFolderID INT NOT NULL DEFAULT 0,
    dateCreated    DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now', 'localtime'))
);

CREATE TABLE tblRoute (
    routeID             INTEGER PRIMARY KEY AUTOINCREMENT,
    folderID            INT NOT NULL DEFAULT 0,
    routeName           TEXT COLLATE NOCASE,
    departureIcaoCode   TEXT COLLATE NOCASE,
    destinationIcaoCode TEXT COLLATE NOCASE,
    dateCreated         DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now', 'localtime'))
);

-- Alternate airports of a route, in insertion order.
CREATE TABLE tblRouteAirport (
    routeID  INT NOT NULL,
    icaoCode TEXT COLLATE NOCASE NOT NULL
);
