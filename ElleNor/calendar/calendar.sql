-- The calendar database (calendar/calendar.cpds): the appointments CalendarViewer stores, the
-- recurrence of a series (one column per key Recurrence writes) and the occurrences of a series that
-- were changed alone or deleted.
CREATE TABLE appointments (
    AppointmentID INTEGER PRIMARY KEY AUTOINCREMENT,
    Subject VARCHAR(255) NOT NULL DEFAULT '',
    Location VARCHAR(255) NOT NULL DEFAULT '',
    Text MEMO NOT NULL DEFAULT '',
    DateBegin DATETIME NOT NULL,
    DateEnd DATETIME NOT NULL,
    AllDay BIT NOT NULL DEFAULT 0,
    BackColor INTEGER NOT NULL DEFAULT -1,
    Reminder INTEGER NOT NULL DEFAULT -1,
    Type VARCHAR(50) NOT NULL DEFAULT 'None',
    Owner VARCHAR(255) NOT NULL DEFAULT 'ALL',
    RecurrenceID INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE recurrence (
    RecurrenceID INTEGER PRIMARY KEY AUTOINCREMENT,
    Daily BIT NOT NULL DEFAULT 0,
    Weekly BIT NOT NULL DEFAULT 0,
    Monthly BIT NOT NULL DEFAULT 0,
    EveryValue INTEGER NOT NULL DEFAULT 1,
    EndValue VARCHAR(50) NOT NULL DEFAULT '',
    WeekDay BIT NOT NULL DEFAULT 0,
    WeekInMonth INTEGER NOT NULL DEFAULT 0,
    DayInMonth INTEGER NOT NULL DEFAULT 1,
    MonthType INTEGER NOT NULL DEFAULT 1,
    EndType INTEGER NOT NULL DEFAULT 2,
    chkDay0 BIT NOT NULL DEFAULT 0,
    chkDay1 BIT NOT NULL DEFAULT 0,
    chkDay2 BIT NOT NULL DEFAULT 0,
    chkDay3 BIT NOT NULL DEFAULT 0,
    chkDay4 BIT NOT NULL DEFAULT 0,
    chkDay5 BIT NOT NULL DEFAULT 0,
    chkDay6 BIT NOT NULL DEFAULT 0
);

CREATE TABLE recurrenceexceptions (
    RecurrenceID INTEGER NOT NULL,
    DateBegin DATETIME NOT NULL
);
CREATE INDEX recurrenceexceptions_RecurrenceID ON recurrenceexceptions (RecurrenceID);
