-- Schema of ExLogDB.mdb for the SQLite stand-in of Jet (stubs/): the database file is made from
-- this script when it does not exist yet. Yes/no columns are BOOLEAN (-1/0), dates DATETIME
-- (ISO text), and the names the program looks up or sorts by compare without case, as in Jet.
CREATE TABLE Users (User_ID INTEGER PRIMARY KEY AUTOINCREMENT, User_Name TEXT COLLATE NOCASE,
  Distance_Is_Miles BOOLEAN NOT NULL DEFAULT 0, Weight_Is_Pounds BOOLEAN NOT NULL DEFAULT 0,
  Sort_Order INTEGER, Is_Active BOOLEAN NOT NULL DEFAULT -1);
CREATE TABLE User_Preferences (Preference TEXT COLLATE NOCASE, PrefValue TEXT,
  User_ID INTEGER REFERENCES Users(User_ID));
CREATE TABLE User_Weight (Weight_ID INTEGER PRIMARY KEY AUTOINCREMENT, Weight_Date DATETIME,
  Pounds DOUBLE, Kilograms DOUBLE, User_ID INTEGER REFERENCES Users(User_ID));
CREATE TABLE Exercise_Types (Exercise_Type_ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Exercise_Type TEXT COLLATE NOCASE, Is_Active BOOLEAN NOT NULL DEFAULT -1, Calendar_Color INTEGER,
  User_ID INTEGER REFERENCES Users(User_ID));
CREATE TABLE Exercise_Type_Setup (Exercise_Type_ID INTEGER PRIMARY KEY REFERENCES Exercise_Types(Exercise_Type_ID),
  Inc_Equipment BOOLEAN NOT NULL DEFAULT 0, Inc_Workout_Types BOOLEAN NOT NULL DEFAULT 0,
  Inc_Courses BOOLEAN NOT NULL DEFAULT 0, Inc_Distance BOOLEAN NOT NULL DEFAULT 0,
  Calculate_Pace BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE Exercise_Type_Field_Def (Field_ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Exercise_Type_ID INTEGER REFERENCES Exercise_Types(Exercise_Type_ID), Field_Name TEXT,
  Sort_Order INTEGER, Is_Active BOOLEAN NOT NULL DEFAULT -1);
CREATE TABLE Courses (Course_ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Exercise_Type_ID INTEGER REFERENCES Exercise_Types(Exercise_Type_ID), Course_Name TEXT COLLATE NOCASE,
  Course_Miles DOUBLE, Course_Kilometers DOUBLE, Course_Description TEXT, Is_Active BOOLEAN NOT NULL DEFAULT -1);
CREATE TABLE Equipment (Equipment_ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Exercise_Type_ID INTEGER REFERENCES Exercise_Types(Exercise_Type_ID),
  Equipment_Make TEXT COLLATE NOCASE, Equipment_Model TEXT COLLATE NOCASE, Equipment_Type TEXT,
  Equipment_Cost DOUBLE, Purchase_Date DATETIME, Is_Active BOOLEAN NOT NULL DEFAULT -1, Sort_Order INTEGER);
CREATE TABLE Workout_Types (Workout_Type_ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Exercise_Type_ID INTEGER REFERENCES Exercise_Types(Exercise_Type_ID), Workout_Type TEXT COLLATE NOCASE,
  Is_Active BOOLEAN NOT NULL DEFAULT -1, Sort_Order INTEGER);
CREATE TABLE Exercise_Master (Exercise_ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Exercise_Type_ID INTEGER REFERENCES Exercise_Types(Exercise_Type_ID), Exercise_Date DATETIME,
  Exercise_Time TEXT, Exercise_Minutes DOUBLE, Exercise_Day TEXT, Comment TEXT);
CREATE TABLE Exercise_Detail (Exercise_ID INTEGER PRIMARY KEY REFERENCES Exercise_Master(Exercise_ID),
  Course_ID INTEGER REFERENCES Courses(Course_ID), Miles DOUBLE, Kilometers DOUBLE,
  Equipment_ID INTEGER REFERENCES Equipment(Equipment_ID),
  Workout_Type_ID INTEGER REFERENCES Workout_Types(Workout_Type_ID), Is_Race BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE Race_Detail (Exercise_ID INTEGER PRIMARY KEY REFERENCES Exercise_Master(Exercise_ID),
  Race_City TEXT, Race_State TEXT, Race_Country TEXT, Num_Participants INTEGER,
  Age_Group TEXT, Age_Group_Place TEXT, Overall_Place TEXT);
CREATE TABLE Exercise_Type_Field_Value (Exercise_ID INTEGER REFERENCES Exercise_Master(Exercise_ID),
  Field_ID INTEGER REFERENCES Exercise_Type_Field_Def(Field_ID), Field_Value TEXT,
  PRIMARY KEY (Exercise_ID, Field_ID));
CREATE TABLE Error_Log (Error_ID INTEGER PRIMARY KEY AUTOINCREMENT, Error_Date DATETIME, Error_Text TEXT);
