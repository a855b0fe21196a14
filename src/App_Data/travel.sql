-- Schema and sample rows of the site's SQLite database (App_Data/travel.db).
CREATE TABLE Country (
  CountryID INTEGER PRIMARY KEY,
  CapitalCityID INTEGER,
  Name_Unused TEXT,
  Photo TEXT,
  Views INTEGER,
  Show INTEGER,
  Sort INTEGER,
  IsActiveWebsite INTEGER,
  UserID_Active INTEGER,
  Date_Active DATETIME,
  UserID_Add INTEGER,
  Date_Add DATETIME,
  UserID_Edit INTEGER,
  Date_Edit DATETIME
);
INSERT INTO Country VALUES
(1, 101, 'France', 'france.jpg', 37, 1, 8, 1, 1, '2026-02-02 10:00:00', 1, '2025-01-02 09:00:00', 2, '2026-11-02 12:00:00'),
(2, 102, 'Italy', 'italy.jpg', 74, 1, 15, 0, 1, '2026-03-03 10:00:00', 1, '2025-01-03 09:00:00', 2, '2026-11-03 12:00:00'),
(3, 103, 'Spain', 'spain.jpg', 111, 0, 22, 1, 1, '2026-04-04 10:00:00', 1, '2025-01-04 09:00:00', 2, '2026-11-04 12:00:00'),
(4, 104, 'Greece', 'greece.jpg', 148, 1, 4, 0, 1, '2026-05-05 10:00:00', 1, '2025-01-05 09:00:00', NULL, NULL),
(5, 105, 'Portugal', 'portugal.jpg', 185, 1, 11, 1, 1, '2026-06-06 10:00:00', 1, '2025-01-06 09:00:00', 2, '2026-11-06 12:00:00'),
(6, 106, 'Germany', 'germany.jpg', 222, 0, 18, 0, 1, '2026-07-07 10:00:00', 1, '2025-01-07 09:00:00', 2, '2026-11-07 12:00:00'),
(7, 107, 'Austria', 'austria.jpg', 259, 1, 25, 1, 1, '2026-08-08 10:00:00', 1, '2025-01-08 09:00:00', 2, '2026-11-08 12:00:00'),
(8, 108, 'Switzerland', 'switzerland.jpg', 296, 1, 7, 0, 1, '2026-09-09 10:00:00', 1, '2025-01-09 09:00:00', NULL, NULL),
(9, 109, 'Netherlands', 'netherlands.jpg', 333, 0, 14, 1, 1, '2026-01-10 10:00:00', 1, '2025-01-10 09:00:00', 2, '2026-11-10 12:00:00'),
(10, 110, 'Belgium', 'belgium.jpg', 370, 1, 21, 0, 1, '2026-02-11 10:00:00', 1, '2025-01-11 09:00:00', 2, '2026-11-11 12:00:00'),
(11, 111, 'Ireland', 'ireland.jpg', 407, 1, 3, 1, 1, '2026-03-12 10:00:00', 1, '2025-01-12 09:00:00', 2, '2026-11-12 12:00:00'),
(12, 112, 'Norway', 'norway.jpg', 444, 0, 10, 0, 1, '2026-04-13 10:00:00', 1, '2025-01-13 09:00:00', NULL, NULL),
(13, 113, 'Sweden', 'sweden.jpg', 481, 1, 17, 1, 1, '2026-05-14 10:00:00', 1, '2025-01-14 09:00:00', 2, '2026-11-14 12:00:00'),
(14, 114, 'Finland', 'finland.jpg', 18, 1, 24, 0, 1, '2026-06-15 10:00:00', 1, '2025-01-15 09:00:00', 2, '2026-11-15 12:00:00'),
(15, 115, 'Denmark', 'denmark.jpg', 55, 0, 6, 1, 1, '2026-07-16 10:00:00', 1, '2025-01-16 09:00:00', 2, '2026-11-16 12:00:00'),
(16, 116, 'Poland', 'poland.jpg', 92, 1, 13, 0, 1, '2026-08-17 10:00:00', 1, '2025-01-17 09:00:00', NULL, NULL),
(17, 117, 'Croatia', 'croatia.jpg', 129, 1, 20, 1, 1, '2026-09-18 10:00:00', 1, '2025-01-18 09:00:00', 2, '2026-11-18 12:00:00'),
(18, 118, 'Turkey', 'turkey.jpg', 166, 0, 2, 0, 1, '2026-01-19 10:00:00', 1, '2025-01-19 09:00:00', 2, '2026-11-19 12:00:00'),
(19, 119, 'Egypt', 'egypt.jpg', 203, 1, 9, 1, 1, '2026-02-20 10:00:00', 1, '2025-01-20 09:00:00', 2, '2026-11-20 12:00:00'),
(20, 120, 'Morocco', 'morocco.jpg', 240, 1, 16, 0, 1, '2026-03-21 10:00:00', 1, '2025-01-21 09:00:00', NULL, NULL),
(21, 121, 'Japan', 'japan.jpg', 277, 0, 23, 1, 1, '2026-04-22 10:00:00', 1, '2025-01-22 09:00:00', 2, '2026-11-22 12:00:00'),
(22, 122, 'Thailand', 'thailand.jpg', 314, 1, 5, 0, 1, '2026-05-23 10:00:00', 1, '2025-01-23 09:00:00', 2, '2026-11-23 12:00:00'),
(23, 123, 'Brazil', 'brazil.jpg', 351, 1, 12, 1, 1, '2026-06-24 10:00:00', 1, '2025-01-24 09:00:00', 2, '2026-11-24 12:00:00'),
(24, 124, 'Mexico', 'mexico.jpg', 388, 0, 19, 0, 1, '2026-07-25 10:00:00', 1, '2025-01-25 09:00:00', NULL, NULL),
(25, 125, 'Canada', 'canada.jpg', 425, 1, 1, 1, 1, '2026-08-26 10:00:00', 1, '2025-01-26 09:00:00', 2, '2026-11-26 12:00:00');

CREATE TABLE Client (
  ClientID INTEGER PRIMARY KEY,
  Name TEXT NOT NULL
);
INSERT INTO Client VALUES (1, 'Sunway Tours'), (2, 'Blue Sky Travel'), (3, 'Nordic Journeys'), (4, 'Atlas Holidays');

CREATE TABLE ClientCompany (
  ClientCompanyID INTEGER PRIMARY KEY,
  ClientID INTEGER NOT NULL
);

-- Permission: a bit mask, 8 = List. User level -2 is the anonymous visitor.
CREATE TABLE UserLevelPermissions (
  UserLevelID INTEGER NOT NULL,
  TableName TEXT NOT NULL,
  Permission INTEGER NOT NULL,
  PRIMARY KEY (UserLevelID, TableName)
);
INSERT INTO UserLevelPermissions VALUES (-2, 'Country', 8);
