-- Schema of the local database MsLocal.mdb (user profiles and score history), in SQLite's
-- dialect. The ADODB stand-in runs it when it opens a MsLocal.mdb that does not exist yet.
CREATE TABLE UserAccts (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    UserName TEXT,
    FirstName TEXT,
    LastName TEXT,
    Company TEXT,
    JobTitle TEXT,
    EmailAddress TEXT,
    Password TEXT,
    Active INTEGER NOT NULL DEFAULT -1,
    IsAdmin INTEGER NOT NULL DEFAULT 0
);
CREATE TABLE ScoreHistory (
    RecordID INTEGER PRIMARY KEY AUTOINCREMENT,
    UserID INTEGER,
    TestName TEXT,
    DateStarted DATETIME,
    DateEnded DATETIME,
    ElapsedTime TEXT,
    TestMode TEXT,
    TotalQuestions INTEGER,
    OverallCorrectQues INTEGER,
    OverallQuePercentage INTEGER,
    PassingMinCorrectQues INTEGER,
    PassingPercentage INTEGER,
    Passed INTEGER,
    VendorTest TEXT
);
CREATE TABLE ScoreHistoryObjectives (
    RecordID INTEGER PRIMARY KEY AUTOINCREMENT,
    ScoreHistoryID INTEGER,
    ObjectiveName TEXT,
    CorrectPercentage INTEGER,
    CorrectQues INTEGER,
    TotalQues INTEGER,
    Position INTEGER,
    ObjectiveID TEXT
);
CREATE TABLE LearningPlans (
    RecordID INTEGER PRIMARY KEY AUTOINCREMENT,
    ScoreHistoryID INTEGER,
    ObjectiveID TEXT,
    ObjectiveName TEXT,
    ScorePercentageCorrectNum INTEGER,
    ScorePercentageCorrectText TEXT,
    ReferenceProductID INTEGER,
    MediaType INTEGER,
    Reference TEXT,
    RefProductDescription TEXT,
    RefProductFurtherInfoLink TEXT,
    ReferenceProduct TEXT,
    Chapter TEXT,
    Position INTEGER,
    RefProductFurtherInfoDescription TEXT
);
