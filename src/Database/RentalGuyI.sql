-- RentalGuyI.mta (strConnI): property inspections with their pictures, areas and items.
-- Types as in RentalGuyD.sql.

CREATE TABLE HI (
    HI_Id TEXT COLLATE NOCASE PRIMARY KEY,
    House_Id TEXT COLLATE NOCASE,
    CheckDay TEXT COLLATE NOCASE,
    CheckPerson TEXT COLLATE NOCASE,
    Command TEXT COLLATE NOCASE
);

CREATE TABLE HIP (
    Pic_Id TEXT COLLATE NOCASE,
    HI_Id TEXT COLLATE NOCASE,
    Pic_Name TEXT COLLATE NOCASE,
    Pic_Path TEXT COLLATE NOCASE,
    UBfield_01 TEXT COLLATE NOCASE
);

CREATE TABLE HIA (
    Area_Id TEXT COLLATE NOCASE,
    HI_Id TEXT COLLATE NOCASE,
    Area_Name TEXT COLLATE NOCASE,
    Area_Order INT DEFAULT 0
);

CREATE TABLE HIAI (
    Area_Id TEXT COLLATE NOCASE,
    Item_Id TEXT COLLATE NOCASE,
    Item_Name TEXT COLLATE NOCASE,
    Item_Command TEXT COLLATE NOCASE,
    Item_Good YESNO DEFAULT 0,
    Item_Perfect YESNO DEFAULT 0,
    Item_Damage YESNO DEFAULT 0,
    Item_Broken YESNO DEFAULT 0,
    Item_Fixed YESNO DEFAULT 0,
    Item_Order INT DEFAULT 0
);
