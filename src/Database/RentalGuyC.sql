-- RentalGuyC.mta (strConnC): calendar events and reminders. Types as in RentalGuyD.sql.
-- CE_Type 1 is a payment reminder, 2 a contract reminder; CE_Refence is the HR_Id of either.
-- CE_UpdateYN is False only for those reminders, which Rental_Detail writes; the events
-- Add_CalenderDetail inserts leave it out and stay editable.

CREATE TABLE Even (
    CE_Id TEXT COLLATE NOCASE PRIMARY KEY,
    CE_Type INT DEFAULT 0,
    CE_Title TEXT COLLATE NOCASE,
    CE_Detail TEXT COLLATE NOCASE,
    CE_Colour INT DEFAULT -16777216,
    CE_Important INT DEFAULT 0,
    CE_Number INT DEFAULT 0,
    CE_Unit INT DEFAULT 0,
    CE_StartDay TEXT COLLATE NOCASE,
    CE_EndDay TEXT COLLATE NOCASE,
    CE_Refence TEXT COLLATE NOCASE,
    CE_UpdateYN YESNO DEFAULT 1
);
