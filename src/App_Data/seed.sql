-- Seed data for a new database. Rows that depend on the day (a doctor's non-consulting weekday,
-- a leave, a blocked token, earlier registrations) are dated from the day the database is made.
INSERT INTO HOSPITAL VALUES ('MH01', 'City General Hospital', 100, 0, 0, 50, 'N');
INSERT INTO OPD VALUES ('CAS', 'MH01', 'Casualty', 'CA');
INSERT INTO REG_SETTINGS VALUES ('MH01', 'CAS', 'BL01', 'PD_REG', 'PD_CON', 'PD_REN', 'PD_ADV', 'PD_MLC', 'PD_SPL',
    'D', 30, 'INDIAN', 'K', 'C', 2);
WITH RECURSIVE Y(N) AS (SELECT 2020 UNION ALL SELECT N + 1 FROM Y WHERE N < 2040)
INSERT INTO FIN_YEAR SELECT N || '-' || (N + 1), N || '-04-01', (N + 1) || '-03-31' FROM Y;
INSERT INTO MANDATORY_FIELD VALUES ('CA', 'REGISTRATION', 'PTC_MOBILE');
INSERT INTO PATIENT_TYPE VALUES ('GEN', 'General'), ('STF', 'Staff'), ('VIP', 'VIP');
INSERT INTO SALUTATION VALUES ('MR', 'Mr.', 'M'), ('MRS', 'Mrs.', 'F'), ('MS', 'Ms.', 'F'), ('MST', 'Master', 'M'),
    ('DR', 'Dr.', '');
INSERT INTO TRIAGE VALUES (1, 'Immediate', '#e53935', 'I'), (2, 'Observation', '#fb8c00', 'O'),
    (3, 'Wait', '#fdd835', 'W'), (4, 'Dismiss', '#43a047', 'D'), (5, 'Expectant', '#212121', 'E');
INSERT INTO DOCTOR VALUES ('D001', 'Dr. Asha Menon', 'MH01', '', 200, 0, 0),
    ('D002', 'Dr. Ravi Kumar', 'MH01', '', 300, 150, 75),
    ('D003', 'Dr. Meera Nair', 'MH01', CASE strftime('%w', 'now', 'localtime') WHEN '0' THEN 'Sunday'
        WHEN '1' THEN 'Monday' WHEN '2' THEN 'Tuesday' WHEN '3' THEN 'Wednesday' WHEN '4' THEN 'Thursday'
        WHEN '5' THEN 'Friday' ELSE 'Saturday' END, 250, 0, 0),
    ('D004', 'Dr. John Mathew', 'MH01', '', 150, 0, 0),
    ('D005', 'Dr. Sara Thomas', 'MH01', '', NULL, 0, 0);
INSERT INTO SESSION_MASTER VALUES ('MORNING', 'Morning'), ('EVENING', 'Evening'), ('NIGHT', 'Night');
INSERT INTO DOCTOR_SESSION VALUES ('D001', 'MORNING', NULL), ('D001', 'EVENING', NULL), ('D002', 'MORNING', NULL),
    ('D003', 'MORNING', NULL), ('D004', 'MORNING', NULL), ('D005', 'NIGHT', NULL);
INSERT INTO DOCTOR_LEAVE VALUES ('D004', date('now', 'localtime'), NULL);
INSERT INTO CONSULT_ROOM VALUES ('R01', 'Casualty Room 1', 'CAS'), ('R02', 'Casualty Room 2', 'CAS');
INSERT INTO DOCTOR_ROOM VALUES ('D001', 'R01', NULL), ('D002', 'R02', NULL);
INSERT INTO TOKEN_BLOCK VALUES ('D001', 'MORNING', date('now', 'localtime'), 1, 'MH01');
INSERT INTO PATIENT (PT_NO, PTD_DATE, SA_CODE, FIRSTNAME, PTC_PTNAME, PTLASTNAME, PTC_SEX, PTD_DOB, PTN_YEARAGE,
    PTN_MONTHAGE, PTN_DAYAGE, PTC_LOADD1, PTC_LOADD2, PTC_LOADD3, PTC_LOPIN, PTC_LOPHONE, PTC_MOBILE,
    PTC_NATIONALITY, PT_CODE, PTC_TYPE, PTN_REGFEE, PTN_TOTAL, FOREIGNER, PTC_PATIENT, MH_CODE, US_CODE)
VALUES ('CA000001', date('now', 'localtime', '-10 days'), 'MR', 'RAJAN', 'RAJAN', 'PILLAI', 'M', '1980-05-14', 46, 0, 0,
    'RIVER VIEW HOUSE', 'KOCHI', 'MG ROAD', '682001', '0484123456', '9847000001', 'INDIAN', 'GEN', 'O', 100, 300,
    'N', 'N', 'MH01', 'U01'),
    ('CA000002', date('now', 'localtime', '-45 days'), 'MRS', 'LATHA', 'LATHA', 'VARMA', 'F', '1975-11-02', 51, 1, 14,
    'LAKE HOUSE', 'ALUVA', 'STATION ROAD', '683101', '', '9847000002', 'INDIAN', 'GEN', 'C', 100, 350,
    'N', 'N', 'MH01', 'U01');
