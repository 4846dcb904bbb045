-- The template database (PQM.accdb beside this file, an SQLite file for the OleDb stand-in in
-- stubs/OleDb) is made from this schema: sqlite3 PQM.accdb < PQM.sql
-- Declared types give the values the program reads back: BOOLEAN a Boolean, DATETIME a Date.
-- A BOOLEAN column is False unless set, as a Yes/No field in Access.
PRAGMA page_size = 1024;

CREATE TABLE PQM_Settings (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Sys BOOLEAN DEFAULT FALSE,
    Setting TEXT NOT NULL,
    SettingValue TEXT
);
INSERT INTO PQM_Settings (Sys, Setting, SettingValue) VALUES (TRUE, 'DBVersion', '4');

CREATE TABLE PQM_Log (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    JobID INTEGER,
    Server TEXT,
    Queue TEXT,
    Description TEXT,
    JobComputer TEXT,
    JobUser TEXT,
    TimeSubmitted DATETIME,
    Priority INTEGER,
    Pages INTEGER,
    Copies INTEGER,
    JobSize DOUBLE,
    Duplex BOOLEAN DEFAULT FALSE,
    Color BOOLEAN DEFAULT FALSE,
    Deleted DATETIME,
    Resumed DATETIME,
    PQMUser TEXT,
    PQMComputer TEXT,
    Comments TEXT,
    Added DATETIME,
    Updated DATETIME,
    TotalPages INTEGER,
    TotalPaper INTEGER,
    Payment TEXT,
    Cost TEXT
);

CREATE TABLE PQM_Reports (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Code TEXT NOT NULL DEFAULT '',
    Title TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '',
    SQL TEXT NOT NULL DEFAULT ''
);
INSERT INTO PQM_Reports (Code, Title, Description, SQL) VALUES
('JOBS', 'Job Log', 'Every logged job, newest first.',
 'SELECT JobID, Server, Queue, Description, JobUser, JobComputer, TimeSubmitted, TotalPages, TotalPaper, Deleted, Resumed, Comments FROM PQM_Log ORDER BY TimeSubmitted DESC'),
('USERS', 'Pages by User', 'Jobs, pages and sheets of paper per user.',
 'SELECT JobUser, Count(JobID) AS Jobs, Sum(TotalPages) AS Pages, Sum(TotalPaper) AS Paper FROM PQM_Log GROUP BY JobUser ORDER BY JobUser'),
('QUEUES', 'Pages by Queue', 'Jobs, pages and sheets of paper per print queue.',
 'SELECT Server, Queue, Count(JobID) AS Jobs, Sum(TotalPages) AS Pages, Sum(TotalPaper) AS Paper FROM PQM_Log GROUP BY Server, Queue ORDER BY Server, Queue'),
('DELETED', 'Deleted Jobs', 'Jobs deleted from the queue.',
 'SELECT JobID, Server, Queue, Description, JobUser, TimeSubmitted, Deleted FROM PQM_Log WHERE Deleted Is Not Null ORDER BY Deleted DESC'),
('PAYMENTS', 'Payments', 'Payments taken, newest first.',
 'SELECT PaymentID, Paid, Customer, PaymentType, Cost, PQMUser, PQMComputer FROM PQM_Payments ORDER BY Paid DESC');

CREATE TABLE PQM_Favorites (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT,
    Server TEXT,
    Queue TEXT,
    Monitor BOOLEAN DEFAULT FALSE,
    AutoQueue BOOLEAN DEFAULT FALSE,
    Cleanup TEXT,
    CleanupMode TEXT,
    CleanupTime TEXT,
    CleanupOld BOOLEAN DEFAULT FALSE,
    CleanupOldTime INTEGER,
    CleanupLarge BOOLEAN DEFAULT FALSE,
    CleanupLargeSize INTEGER,
    Payments TEXT,
    PaymentsCostColor TEXT,
    PaymentsCostBW TEXT,
    Reports TEXT,
    PaymentsRequireCust BOOLEAN DEFAULT FALSE,
    PaymentsRoundCash BOOLEAN DEFAULT FALSE
);

CREATE TABLE PQM_Payments (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    PaymentID TEXT,
    Customer TEXT,
    PQMUser TEXT,
    PQMComputer TEXT,
    Cost TEXT,
    Paid DATETIME,
    PaymentType TEXT
);
