-- RentalGuyA.mta (strConnA): rentals, receipts with their lines and payments, transfers between
-- accounts, and invoice templates. Types as in RentalGuyD.sql; dates are text yyyy/MM/dd.

-- House_Id holds a House_Id or a Room_Id.
CREATE TABLE HR (
    HR_Id TEXT COLLATE NOCASE PRIMARY KEY,
    Ten_Id TEXT COLLATE NOCASE,
    House_Id TEXT COLLATE NOCASE,
    Acc_Id TEXT COLLATE NOCASE,
    HW_Id TEXT COLLATE NOCASE,
    HR_Date TEXT COLLATE NOCASE,
    HR_StopDate TEXT COLLATE NOCASE,
    HR_ContractNo TEXT COLLATE NOCASE,
    HR_ContractEndDate TEXT COLLATE NOCASE,
    HR_DiscountStartDate TEXT COLLATE NOCASE,
    HR_DiscountEndDate TEXT COLLATE NOCASE,
    HR_LastPaymentDate TEXT COLLATE NOCASE,
    HR_Memo TEXT COLLATE NOCASE,
    HR_Rental CURRENCY DEFAULT 0,
    HR_RentalUnit INT DEFAULT 0,
    HR_Payment INT DEFAULT 0,
    HR_KeepBone CURRENCY DEFAULT 0,
    HR_KeepDeposit CURRENCY DEFAULT 0,
    HR_ElectMetter DOUBLE DEFAULT 0,
    HR_ElectMetterUnit DOUBLE DEFAULT 0,
    HR_GasMetter DOUBLE DEFAULT 0,
    HR_GasMetterUnit DOUBLE DEFAULT 0,
    HR_WaterMetter DOUBLE DEFAULT 0,
    HR_WaterMetterUnit DOUBLE DEFAULT 0,
    HR_OtherMetter DOUBLE DEFAULT 0,
    HR_OtherMetterUnit DOUBLE DEFAULT 0,
    HR_CloseYn YESNO DEFAULT 0,
    HR_NextPayRemin YESNO DEFAULT 0,
    HR_NextCountractRemin YESNO DEFAULT 0,
    HR_Order INT DEFAULT 0,
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE,
    UBfield_03 TEXT COLLATE NOCASE
);

-- Rec_From holds a Ten_Id or a Peop_Id. Rec_Time is never written; it orders receipts of a day.
CREATE TABLE Rec (
    Rec_Id TEXT COLLATE NOCASE PRIMARY KEY,
    House_Id TEXT COLLATE NOCASE,
    HR_Id TEXT COLLATE NOCASE,
    Rec_From TEXT COLLATE NOCASE,
    Rec_Date TEXT COLLATE NOCASE,
    Rec_Memo TEXT COLLATE NOCASE,
    Rec_Received CURRENCY DEFAULT 0,
    Rec_Expend CURRENCY DEFAULT 0,
    Rec_Balance CURRENCY DEFAULT 0,
    Rec_Tax CURRENCY DEFAULT 0,
    Rec_Truly CURRENCY DEFAULT 0,
    Rec_Time DATETIME DEFAULT (datetime('now', 'localtime')),
    UBfield_01 TEXT COLLATE NOCASE
);

CREATE TABLE RecD (
    Rec_Id TEXT COLLATE NOCASE,
    RD_Id TEXT COLLATE NOCASE,
    House_Id TEXT COLLATE NOCASE,
    PP_Id TEXT COLLATE NOCASE,
    RD_Amount CURRENCY DEFAULT 0,
    RD_Tax CURRENCY DEFAULT 0,
    Tax_Id TEXT COLLATE NOCASE,
    RD_Discount1 TEXT COLLATE NOCASE,
    RD_Discount2 TEXT COLLATE NOCASE,
    RD_Total CURRENCY DEFAULT 0,
    RD_Memo TEXT COLLATE NOCASE,
    RD_From TEXT COLLATE NOCASE,
    RD_To TEXT COLLATE NOCASE,
    RD_Metter DOUBLE DEFAULT 0,
    RD_MetterUnit DOUBLE DEFAULT 0,
    RD_MetterLast DOUBLE DEFAULT 0,
    RD_RecOrExp YESNO DEFAULT 0
);

CREATE TABLE RecP (
    Rec_Id TEXT COLLATE NOCASE,
    RP_Id TEXT COLLATE NOCASE,
    Acc_Id TEXT COLLATE NOCASE,
    HW_Id TEXT COLLATE NOCASE,
    RP_Date TEXT COLLATE NOCASE,
    RP_Note TEXT COLLATE NOCASE,
    RP_ReceExp CURRENCY DEFAULT 0
);

CREATE TABLE Tran (
    Tran_Id TEXT COLLATE NOCASE PRIMARY KEY,
    Tran_Date TEXT COLLATE NOCASE,
    Tran_FromAccount TEXT COLLATE NOCASE,
    Tran_ToAccount TEXT COLLATE NOCASE,
    Tran_Amount CURRENCY DEFAULT 0,
    Tran_Memo TEXT COLLATE NOCASE
);

-- Invoice template lines of a rental: HR_Id, line, PP_Id, amount, Tax_Id, memo, "Rec"/"Exp".
CREATE TABLE UBTable01 (
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE,
    UBfield_03 TEXT COLLATE NOCASE,
    UBfield_04 TEXT COLLATE NOCASE,
    UBfield_05 TEXT COLLATE NOCASE,
    UBfield_06 TEXT COLLATE NOCASE,
    UBfield_07 TEXT COLLATE NOCASE
);

-- Recurring invoices: template id, from, received, expended, House_Id, memo, repeat count,
-- repeat unit, next date.
CREATE TABLE UBTable02 (
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE,
    UBfield_03 TEXT COLLATE NOCASE,
    UBfield_04 TEXT COLLATE NOCASE,
    UBfield_05 TEXT COLLATE NOCASE,
    UBfield_06 TEXT COLLATE NOCASE,
    UBfield_07 TEXT COLLATE NOCASE,
    UBfield_08 TEXT COLLATE NOCASE,
    UBfield_09 TEXT COLLATE NOCASE
);

-- Lines of a recurring invoice: template id, line, PP_Id, amount, Tax_Id, two discounts, total,
-- and "-1" for a received line.
CREATE TABLE UBTable03 (
    UBfield_01 TEXT COLLATE NOCASE,
    UBfield_02 TEXT COLLATE NOCASE,
    UBfield_03 TEXT COLLATE NOCASE,
    UBfield_04 TEXT COLLATE NOCASE,
    UBfield_05 TEXT COLLATE NOCASE,
    UBfield_06 TEXT COLLATE NOCASE,
    UBfield_07 TEXT COLLATE NOCASE,
    UBfield_08 TEXT COLLATE NOCASE,
    UBfield_09 TEXT COLLATE NOCASE
);

-- Read only by loaders that nothing calls.
CREATE TABLE RecA (
    RA_Id TEXT COLLATE NOCASE
);

CREATE TABLE RecAD (
    RA_Id TEXT COLLATE NOCASE,
    RD_Id TEXT COLLATE NOCASE
);
