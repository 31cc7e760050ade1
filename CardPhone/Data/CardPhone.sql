-- The CardPhone contacts database (SQLite). The build makes CardPhone.cpds from this script.
-- ID columns are AutoNumbers: the database gives each new row its ID.

CREATE TABLE Cards (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CardCaption TEXT,
    Owner TEXT,
    AutoSync BOOLEAN NOT NULL DEFAULT 0
);

-- One row per contact field; Contacts has one column named by each FieldName.
-- FieldText names the field's text box, FieldType is 1 numeric, 2 text, 3 date, 4 yes/no.
CREATE TABLE Fields (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    FieldName TEXT,
    FieldCaption TEXT,
    FieldText TEXT,
    FieldType INTEGER
);

-- Text compares ignore case in the contact fields, as the Jet engine's do.
CREATE TABLE Contacts (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Owner TEXT,
    CardID INTEGER,
    FirstName TEXT COLLATE NOCASE,
    LastName TEXT COLLATE NOCASE,
    Company TEXT COLLATE NOCASE,
    JobTitle TEXT COLLATE NOCASE,
    BusinessPhone TEXT COLLATE NOCASE,
    HomePhone TEXT COLLATE NOCASE,
    MobilePhone TEXT COLLATE NOCASE,
    Fax TEXT COLLATE NOCASE,
    EMail TEXT COLLATE NOCASE,
    URL TEXT COLLATE NOCASE,
    Address1 TEXT COLLATE NOCASE,
    Address2 TEXT COLLATE NOCASE,
    City TEXT COLLATE NOCASE,
    State TEXT COLLATE NOCASE,
    ZipCode TEXT COLLATE NOCASE,
    Country TEXT COLLATE NOCASE,
    CustomField1 TEXT COLLATE NOCASE,
    CustomField2 TEXT COLLATE NOCASE,
    CustomField3 TEXT COLLATE NOCASE,
    CustomField4 TEXT COLLATE NOCASE
);

-- ViewFields lists the Fields IDs shown, comma separated, in order.
CREATE TABLE Views (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ViewName TEXT,
    ViewFields TEXT,
    ViewOwner TEXT,
    CardID INTEGER
);

-- The rich text notes of a contact.
CREATE TABLE Notes (
    ContactID INTEGER PRIMARY KEY,
    Notes TEXT
);

-- Mail bodies; the {?_..._?} marks are filled in from the appointment.
CREATE TABLE Templates (
    TemplateID INTEGER PRIMARY KEY AUTOINCREMENT,
    TemplateValue TEXT
);

INSERT INTO Cards (CardCaption, Owner, AutoSync) VALUES ('Contacts', 'ALL', 0);

INSERT INTO Fields (FieldName, FieldCaption, FieldText, FieldType) VALUES
    ('FirstName', 'First Name', 'txtFirstName', 2),
    ('LastName', 'Last Name', 'txtLastName', 2),
    ('Company', 'Company', 'txtCompany', 2),
    ('JobTitle', 'Job Title', 'txtJobTitle', 2),
    ('BusinessPhone', 'Business Phone', 'txtBusinessPhone', 2),
    ('HomePhone', 'Home Phone', 'txtHomePhone', 2),
    ('MobilePhone', 'Mobile Phone', 'txtMobilePhone', 2),
    ('Fax', 'Fax', 'txtFax', 2),
    ('EMail', 'E-Mail', 'txtEMail', 2),
    ('URL', 'Web Page', 'txtURL', 2),
    ('Address1', 'Address 1', 'txtAddress1', 2),
    ('Address2', 'Address 2', 'txtAddress2', 2),
    ('City', 'City', 'txtCity', 2),
    ('State', 'State', 'txtState', 2),
    ('ZipCode', 'Zip Code', 'txtZipCode', 2),
    ('Country', 'Country', 'txtCountry', 2),
    ('CustomField1', 'Custom Field 1', 'txtCustomField1', 2),
    ('CustomField2', 'Custom Field 2', 'txtCustomField2', 2),
    ('CustomField3', 'Custom Field 3', 'txtCustomField3', 2),
    ('CustomField4', 'Custom Field 4', 'txtCustomField4', 2);

-- The default view of card 1: First Name, Last Name, Business Phone, E-Mail.
INSERT INTO Views (ViewName, ViewFields, ViewOwner, CardID) VALUES ('ALL_DEFAULT1', '1,2,5,9', 'ALL', 1);

INSERT INTO Templates (TemplateValue) VALUES (
    'Subject: {?_Subject_?}' || char(13, 10) ||
    'Location: {?_Location_?}' || char(13, 10) ||
    'Date and time: {?_Date_And_Time_?}' || char(13, 10) ||
    'Type: {?_Message_Type_?}' || char(13, 10) || char(13, 10) ||
    '{?_Text_?}');
