-- The site's database (SQLite). The start script creates App_Data/Sheets.db from this file.
CREATE TABLE ActivitySheet (ID INTEGER PRIMARY KEY AUTOINCREMENT, ShtFile TEXT, ShtName TEXT,
    ShtDescription TEXT, ShtSubject TEXT, ShtGrade TEXT, ShtCreator TEXT, ShtRegDate DATETIME,
    Likes INTEGER NOT NULL DEFAULT 0);
CREATE TABLE Comments (ID INTEGER PRIMARY KEY AUTOINCREMENT, Author TEXT, Title TEXT,
    CommentBody TEXT, Sheet_fkID INTEGER, RegDate DATETIME);
CREATE TABLE Tags (ID INTEGER PRIMARY KEY AUTOINCREMENT, Tags TEXT);
CREATE TABLE SheetsTags (Sheets_fkID INTEGER, Tags_fkID INTEGER);
CREATE TABLE UserSheetRating (Rating INTEGER, Rater TEXT, SheetID INTEGER);
CREATE TABLE usersheetliking (liker TEXT, sheetid INTEGER);
-- DateOfBirth is text such as "03/05/1980", as EditProfile writes it.
CREATE TABLE UserProfile (DinerId TEXT PRIMARY KEY, FirstName TEXT, LastName TEXT, Gender TEXT,
    age INTEGER, Grades TEXT, TeachingSubject TEXT, DateOfBirth TEXT, portrait TEXT);
-- One profile for each sign-in user in Web.config.
INSERT INTO UserProfile (DinerId, FirstName, LastName, Gender, age, Grades, TeachingSubject, DateOfBirth)
    VALUES ('anna', 'Anna', 'Berg', 'F', 46, '3', 'Maths', '03/05/1980');
INSERT INTO UserProfile (DinerId, FirstName, LastName) VALUES ('ben', 'Ben', 'Cole');
