-- The SMS Reader's users (users.mdb), as the Jet stand-in (stubs/JetOleDb) keeps it: a SQLite database.
-- The build turns this into users.mdb beside the program. Text compares without regard to case, as in Jet.
CREATE TABLE Users (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    [User] TEXT COLLATE NOCASE,
    Phone TEXT COLLATE NOCASE,
    Allowed YESNO DEFAULT 0
);
