-- Schema of the library database, library.dat. A new, empty library is created from this file
-- when library.dat does not exist beside the program.
CREATE TABLE Book (
    BookId INTEGER PRIMARY KEY AUTOINCREMENT,
    Active BOOLEAN NOT NULL DEFAULT 1,
    ISBN VARCHAR(13),
    Title VARCHAR(255),
    [Year] SMALLINT,
    Publisher VARCHAR(255),
    CoverArt BLOB,
    Filename VARCHAR(255) NOT NULL,
    [Size] INTEGER NOT NULL DEFAULT 0,
    LastRead DATETIME,
    ReadCount INTEGER NOT NULL DEFAULT 0,
    Added DATETIME NOT NULL
);

CREATE TABLE Author (
    Name VARCHAR(255) NOT NULL,
    BookId INTEGER NOT NULL,
    PRIMARY KEY (Name, BookId)
);

CREATE TABLE Collection (
    CollectionId INTEGER PRIMARY KEY AUTOINCREMENT,
    Name VARCHAR(255) NOT NULL
);

CREATE TABLE Collection_Book (
    CollectionId INTEGER NOT NULL,
    BookId INTEGER NOT NULL,
    PRIMARY KEY (CollectionId, BookId)
);
