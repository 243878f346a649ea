-- RentalGuyP.mta (strConnP): the settled periods. Settlement adds the tables of each period
-- itself, named by PirorId (yyyyMMdd) and a suffix: House, PP, Tax, T, P, A and How.

CREATE TABLE NewPiror (
    PirorId TEXT COLLATE NOCASE PRIMARY KEY,
    PirorStartDate TEXT COLLATE NOCASE,
    PirorEndDate TEXT COLLATE NOCASE
);
