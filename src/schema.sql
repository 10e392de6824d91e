-- Tables that the program's SQL reads and writes (MariaDB / MySQL).
CREATE TABLE IF NOT EXISTS audio (
  Cart_Number VARCHAR(50) NOT NULL PRIMARY KEY,
  Description VARCHAR(255),
  pkArtistID INT,
  Artist VARCHAR(255),
  Display_Duration VARCHAR(20),
  Category VARCHAR(100),
  Sub_Category VARCHAR(100),
  Start_Date DATETIME,
  Kill_Date DATETIME,
  LastUpdate DATETIME,
  LastPlay INT,
  Volume INT,
  Copyright VARCHAR(255),
  Audio_FileName VARCHAR(255),
  Image_Filename VARCHAR(255),
  Text_Filename VARCHAR(255),
  cart_Text VARCHAR(255),
  cart_Colour INT,
  cart_EditStatus INT,
  cart_Status INT,
  cart_LoopMode INT,
  cart_Ending INT,
  marker_Start INT,
  marker_Intro INT,
  marker_Outro INT,
  marker_Hook4 INT,
  marker_Hook5 INT,
  Marker4CC VARCHAR(50),
  Marker5CC VARCHAR(50)
);

CREATE TABLE IF NOT EXISTS artists (
  artistID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Artist VARCHAR(255),
  LastPlay_Date DATETIME,
  LastPlay_Time DATETIME,
  Image_Filename VARCHAR(255),
  Artist_Seperation INT,
  ArtistType INT
);

CREATE TABLE IF NOT EXISTS import (
  Filename VARCHAR(255),
  Artist VARCHAR(255),
  Title VARCHAR(255),
  CartNo INT,
  Cue INT,
  Intro INT,
  Segue INT
);

CREATE TABLE IF NOT EXISTS audit (
  Play_DateTime DATETIME
);
