-- RentalGuyD.mta (strConn): accounts, settings, properties, rooms, tenants, equipment and photos,
-- purposes, payment methods, payees, taxes and managers.
-- The declared types give the loaded tables their column types: TEXT String, YESNO Boolean,
-- CURRENCY Decimal, DOUBLE Double, INT Int32. Dates are text yyyy/MM/dd; "" means no date.
-- Numbers default to 0 and Yes/No to False, as the program reads columns it does not always write.

CREATE TABLE A (
    Acc_Id TEXT COLLATE NOCASE PRIMARY KEY,
    Acc_Name TEXT COLLATE NOCASE,
    Acc_Number TEXT COLLATE NOCASE,
    Acc_Detail TEXT COLLATE NOCASE,
    Acc_Balance CURRENCY DEFAULT 0,
    Acc_CloseYn YESNO DEFAULT 0,
    Acc_DeleteYn YESNO DEFAULT 0,
    Acc_Sort INT DEFAULT 0
);

-- One row; the program updates it without a WHERE and reads Rows(0).
CREATE TABLE S (
    Language TEXT COLLATE NOCASE,
    Dateformat TEXT COLLATE NOCASE,
    AmountDime INT DEFAULT 0,
    CurrenceTitle TEXT COLLATE NOCASE,
    DateCountingRule INT DEFAULT 0,
    DefaultPage INT DEFAULT 0,
    ReminUnit INT DEFAULT 0,
    Reminday INT DEFAULT 0,
    ReminRental TEXT COLLATE NOCASE,
    ReminContract TEXT COLLATE NOCASE,
    AutoLogin YESNO DEFAULT 0,
    LoginUserName TEXT COLLATE NOCASE,
    LoginPassword TEXT COLLATE NOCASE,
    SMTPServer TEXT COLLATE NOCASE,
    SmtpPort INT DEFAULT 0,
    Timeout INT DEFAULT 0,
    SSLYn YESNO DEFAULT 0,
    UserName TEXT COLLATE NOCASE,
    Password TEXT COLLATE NOCASE,
    EmailAddressFrom TEXT COLLATE NOCASE,
    FromName TEXT COLLATE NOCASE,
    SubjectStr TEXT COLLATE NOCASE,
    BackupPath TEXT COLLATE NOCASE,
    AutoBackupDay YESNO DEFAULT 0,
    AutoBackupEveryTime YESNO DEFAULT 0,
    BackupDays INT DEFAULT 0,
    KeepBackup INT DEFAULT 0,
    AutoFillinReceived YESNO DEFAULT 0,
    BeginDate TEXT COLLATE NOCASE,
    LastTrialDay TEXT COLLATE NOCASE,
    Colour1 INT DEFAULT 0,
    Colour2 INT DEFAULT 0,
    Colour3 INT DEFAULT 0,
    Colour4 INT DEFAULT 0,
    AnalyzeColourReceive INT DEFAULT 0,
    AnalyzeColourPay INT DEFAULT 0,
    AnalyzeColourProfit INT DEFAULT 0,
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE
);

CREATE TABLE H (
    House_Id TEXT COLLATE NOCASE PRIMARY KEY,
    House_UserId TEXT COLLATE NOCASE,
    House_Name TEXT COLLATE NOCASE,
    House_Address TEXT COLLATE NOCASE,
    House_BuyDate TEXT COLLATE NOCASE,
    House_BuyPrice CURRENCY DEFAULT 0,
    House_SaleDate TEXT COLLATE NOCASE,
    House_SalePrice CURRENCY DEFAULT 0,
    House_DefaultRental CURRENCY DEFAULT 0,
    House_DefaultRentalUnit INT DEFAULT 0,
    House_CloseYn YESNO DEFAULT 0,
    House_Memo TEXT COLLATE NOCASE,
    House_Colour INT DEFAULT -16777216,
    House_Order INT DEFAULT 0,
    MG_Id TEXT COLLATE NOCASE
);

CREATE TABLE R (
    Room_Id TEXT COLLATE NOCASE PRIMARY KEY,
    House_Id TEXT COLLATE NOCASE,
    Room_Name TEXT COLLATE NOCASE,
    Room_Memo TEXT COLLATE NOCASE,
    Room_DefaultRental CURRENCY DEFAULT 0,
    Room_DefaultRentalUnit INT DEFAULT 0,
    Room_CloseYn YESNO DEFAULT 0,
    Room_Order INT DEFAULT 0
);

CREATE TABLE T (
    Ten_Id TEXT COLLATE NOCASE PRIMARY KEY,
    Ten_UserId TEXT COLLATE NOCASE,
    Ten_Company TEXT COLLATE NOCASE,
    Ten_Name TEXT COLLATE NOCASE,
    Ten_Tel TEXT COLLATE NOCASE,
    Ten_Mobile TEXT COLLATE NOCASE,
    Ten_Email TEXT COLLATE NOCASE,
    Ten_Memo TEXT COLLATE NOCASE,
    Ten_Balance CURRENCY DEFAULT 0,
    Ten_BeginBalance CURRENCY DEFAULT 0,
    Ten_CloseYn YESNO DEFAULT 0,
    Ten_Colour INT DEFAULT -16777216,
    Ten_Order INT DEFAULT 0,
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE,
    UBfield_03 TEXT COLLATE NOCASE
);

CREATE TABLE HE (
    Equ_Id TEXT COLLATE NOCASE PRIMARY KEY,
    House_Id TEXT COLLATE NOCASE,
    Equ_name TEXT COLLATE NOCASE,
    Equ_BuyDate TEXT COLLATE NOCASE,
    Equ_Price CURRENCY DEFAULT 0,
    Equ_Memo TEXT COLLATE NOCASE,
    Equ_Order INT DEFAULT 0
);

-- HouPic_House: True for a photo of the property, False for a photo of its equipment.
CREATE TABLE HEP (
    HouPic_Id TEXT COLLATE NOCASE PRIMARY KEY,
    House_Id TEXT COLLATE NOCASE,
    HouPic_Name TEXT COLLATE NOCASE,
    HouPic_Path TEXT COLLATE NOCASE,
    HouPic_House YESNO DEFAULT 0,
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE
);

CREATE TABLE PP (
    PP_Id TEXT COLLATE NOCASE PRIMARY KEY,
    PP_Name TEXT COLLATE NOCASE,
    PP_Note TEXT COLLATE NOCASE,
    Tax_Id TEXT COLLATE NOCASE,
    PP_DeleteYn YESNO DEFAULT 0,
    PP_Sort INT DEFAULT 0
);

CREATE TABLE HW (
    How_Id TEXT COLLATE NOCASE PRIMARY KEY,
    How_Name TEXT COLLATE NOCASE,
    How_DefaultAccount TEXT COLLATE NOCASE,
    How_DeleteYn YESNO DEFAULT 0,
    How_Sort INT DEFAULT 0
);

-- A landlord's Peop_Id is "L" followed by the House_Id.
CREATE TABLE P (
    Peop_Id TEXT COLLATE NOCASE PRIMARY KEY,
    Peop_Name TEXT COLLATE NOCASE,
    Peop_Email TEXT COLLATE NOCASE,
    Peop_Note TEXT COLLATE NOCASE,
    Acc_Id TEXT COLLATE NOCASE,
    HW_Id TEXT COLLATE NOCASE,
    Peop_Balance CURRENCY DEFAULT 0,
    Peop_BeginBalance CURRENCY DEFAULT 0,
    Peop_CloseYn YESNO DEFAULT 0,
    Peop_DeleteYn YESNO DEFAULT 0,
    Peop_Sort INT DEFAULT 0
);

-- Tax_DeleteYn is never written: taxes the user adds can be edited, the seed row cannot.
CREATE TABLE Tax (
    Tax_Id TEXT COLLATE NOCASE PRIMARY KEY,
    Tax_Name TEXT COLLATE NOCASE,
    Tax_Memo TEXT COLLATE NOCASE,
    Tax_CloseYn YESNO DEFAULT 0,
    Tax_DeleteYn YESNO DEFAULT -1
);

-- The rate of a tax from Tax_Date on, as a fraction; the row with the highest NoId is the latest.
CREATE TABLE TaxDate (
    NoId INTEGER PRIMARY KEY AUTOINCREMENT,
    Tax_Id TEXT COLLATE NOCASE,
    Tax_Date TEXT COLLATE NOCASE,
    Tax_Persen DOUBLE DEFAULT 0
);

CREATE TABLE MG (
    MG_Id TEXT COLLATE NOCASE PRIMARY KEY,
    MG_Name TEXT COLLATE NOCASE,
    MG_Data1 TEXT COLLATE NOCASE,
    MG_Data2 TEXT COLLATE NOCASE,
    MG_Logo TEXT COLLATE NOCASE,
    MG_DeleteYN YESNO DEFAULT 0,
    MG_Sort INT DEFAULT 0
);

-- The company name (UBfield_02) of each manager (UBfield_01 = MG_Id).
CREATE TABLE UBTable02 (
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE
);

INSERT INTO S (Language, Dateformat, AmountDime, CurrenceTitle, DateCountingRule, DefaultPage,
    ReminUnit, Reminday, ReminRental, ReminContract, AutoLogin, LoginUserName, LoginPassword,
    SMTPServer, SmtpPort, Timeout, SSLYn, UserName, Password, EmailAddressFrom, FromName, SubjectStr,
    BackupPath, AutoBackupDay, AutoBackupEveryTime, BackupDays, KeepBackup, AutoFillinReceived,
    BeginDate, LastTrialDay, Colour1, Colour2, Colour3, Colour4,
    AnalyzeColourReceive, AnalyzeColourPay, AnalyzeColourProfit, UBfield_01, UBfield_02)
VALUES ('', 'yyyy/MM/dd', 2, '$', 0, 0,
    0, -7, 'Rent due', 'Contract ends', -1, '', '',
    '127.0.0.1', 2525, 1, 0, '', '', 'rentals@example.com', 'Rental Office', 'Invoice',
    '', 0, 0, 7, 5, -1,
    '', '', -2894893, -7278960, -7876870, -1015680,
    -12156236, -3318692, -13726889, '0', '');

INSERT INTO A (Acc_Id, Acc_Name, Acc_Number, Acc_Detail) VALUES ('0000000000', 'Cash on hand', '', '');

INSERT INTO HW (How_Id, How_Name, How_DefaultAccount) VALUES ('0000000000', 'Cash', '0000000000');

INSERT INTO P (Peop_Id, Peop_Name, Peop_Email, Peop_Note, Acc_Id, HW_Id)
VALUES ('Others', 'Others', '', '', '0000000000', '0000000000');

INSERT INTO Tax (Tax_Id, Tax_Name, Tax_Memo, Tax_DeleteYn) VALUES ('0', 'None', 'No tax', 0);

INSERT INTO PP (PP_Id, PP_Name, PP_Note, Tax_Id, PP_Sort) VALUES
    ('PP_Rental', 'Rental', 'Receive or Return Rental', '0', 0),
    ('PP_Bone', 'Bond', 'Receive or Return Bond', '0', 1),
    ('PP_Deposi', 'Deposit', 'Receive or Return Deposit', '0', 2),
    ('PP_Electr', 'Electricity Charge', 'The Electric Charge', '0', 3),
    ('PP_Water', 'Water Charge', 'The Water Charge', '0', 4),
    ('PP_Gas', 'Gas Charge', 'The Gas Charge', '0', 5),
    ('PP_OtherMetter', 'Other Meters', 'The Charge From Other Meter Reading', '0', 6),
    ('PP_ManageFee', 'Management Fee', 'Receive or Pay The Fee From / To House Manager', '0', 7),
    ('PP_Maintenance', 'Repair and Maintenance', 'Repair or Maintain House', '0', 8),
    ('PP_Electric', 'Electric Appliance', 'Buy or Sell Electric Applicance', '0', 9),
    ('PP_Furniture', 'Furniture', 'Buy or Sell Furniture', '0', 10),
    ('PP_Allowance', 'Allowance', 'An amount that is allowed or granted or Money given without taxes', '0', 11),
    ('PP_Account', 'Credit', 'Receive and Pay The Credit', '0', 12),
    ('PP_Others', 'Others', 'Other Payment', '0', 13);

INSERT INTO MG (MG_Id, MG_Name, MG_Data1, MG_Data2, MG_Logo) VALUES ('0000000000', 'Self-managed', '', '', '');

INSERT INTO UBTable02 (UBfield_01, UBfield_02) VALUES ('0000000000', '');
