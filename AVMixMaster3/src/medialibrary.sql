-- The media library (medialibrary.mdb), as the Jet stand-in (stubs/JetOleDb) keeps it: a SQLite database.
-- The build turns this into medialibrary_empty.mdb beside the program, the template it copies on its first start.
-- Column types give the .NET types of Jet's: INT = Long (Int32), YESNO = Yes/No (Boolean), DATETIME = Date/Time,
-- TEXT/VARCHAR/MEMO = Text/Memo, compared without regard to case as in Jet; ID INTEGER is SQLite's key (Int64).
CREATE TABLE Tracks (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    URL TEXT COLLATE NOCASE,
    Artist TEXT COLLATE NOCASE,
    TrackNum INT,
    Title TEXT COLLATE NOCASE,
    Album TEXT COLLATE NOCASE,
    AlbumArtist TEXT COLLATE NOCASE,
    Genre TEXT COLLATE NOCASE,
    Duration TEXT COLLATE NOCASE,
    UserRating INT,
    UserEffectiveRating INT,
    PlayCount INT,
    AutoPlayCount INT,
    StartCount INT,
    AcquisitionTime DATETIME,
    ReleaseYear TEXT COLLATE NOCASE,
    MediaType TEXT COLLATE NOCASE,
    FileType TEXT COLLATE NOCASE,
    BPM INT,
    MarkerStart INT,
    MarkerEnd INT,
    LastPlayed DATETIME,
    FavoredBy TEXT COLLATE NOCASE,
    Dirty YESNO DEFAULT 0,
    LastModified DATETIME
);
CREATE INDEX TracksURL ON Tracks (URL);

-- PlayDate is the time the row is written, as Jet's default Now().
CREATE TABLE History (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    TrackID INT,
    PlayDate DATETIME DEFAULT (datetime('now', 'localtime')),
    Artist VARCHAR(40) COLLATE NOCASE,
    Title VARCHAR(40) COLLATE NOCASE
);

CREATE TABLE AutoFill (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Title TEXT COLLATE NOCASE,
    GenreList MEMO COLLATE NOCASE,
    IncludeGenres YESNO DEFAULT 0,
    MinimumRating INT,
    StartTime DATETIME,
    PreviousDays INT,
    Sort YESNO DEFAULT 0,
    Random YESNO DEFAULT 0,
    UserRatingOnly YESNO DEFAULT 0,
    Prefetch INT,
    SQLQuery MEMO COLLATE NOCASE,
    HardSQLQuery MEMO COLLATE NOCASE
);

CREATE TABLE InternetSuggestions (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    Genre VARCHAR(50) COLLATE NOCASE NOT NULL,
    PageNumber INTEGER NOT NULL
);
