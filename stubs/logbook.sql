-- Stand-in for the Access logbook: the contacts table with the columns the program uses, and a
-- few sample contacts (the last two lack a state or a county).
DROP TABLE IF EXISTS TABLE_HRD_CONTACTS_V01;
CREATE TABLE TABLE_HRD_CONTACTS_V01 (COL_STATE TEXT, COL_CNTY TEXT, COL_USER_DEFINED_3 TEXT,
                                     COL_USER_DEFINED_4 TEXT, COL_USER_DEFINED_5 TEXT);
INSERT INTO TABLE_HRD_CONTACTS_V01 VALUES ('NY', 'Kings', NULL, NULL, NULL), ('TX', 'Harris  ', NULL, NULL, NULL),
    (NULL, 'Cook', 'kept', 'kept', 'kept'), ('CA', NULL, 'kept', 'kept', 'kept');
