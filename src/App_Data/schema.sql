-- Schema of the Drug Scheduling data and a small seed data set.
-- Dates are stored as text yyyy-MM-dd HH:mm:ss; the seed's dates are relative to the day it is loaded.

CREATE TABLE DOCTOR (DO_CODE TEXT PRIMARY KEY, DOC_NAME TEXT NOT NULL);
CREATE TABLE USERS (US_CODE TEXT PRIMARY KEY, US_NAME TEXT NOT NULL);
CREATE TABLE PHARMACY (PH_CODE TEXT PRIMARY KEY, PH_NAME TEXT NOT NULL);
CREATE TABLE NURSE_STATION (NS_CODE TEXT PRIMARY KEY, NS_NAME TEXT NOT NULL, DEFAULT_PH_CODE TEXT,
    ENABLE_PHARM_REQ TEXT NOT NULL DEFAULT 'N', ENABLE_BROUGHT_DRUG TEXT NOT NULL DEFAULT 'N', HIDE_DRUG_SCH_COLUMNS TEXT NOT NULL DEFAULT 'N');
CREATE TABLE DOCTOR_SETTINGS (DO_CODE TEXT PRIMARY KEY, SHOW_ALL_GENERIC TEXT NOT NULL DEFAULT 'N', SHOW_ALL_MEDICINE TEXT NOT NULL DEFAULT 'N',
    PH_CODE TEXT NOT NULL DEFAULT '', ANYWHERE_SEARCH TEXT NOT NULL DEFAULT 'N');

CREATE TABLE PATIENT (PT_NO TEXT PRIMARY KEY, PT_NAME TEXT NOT NULL, GENDER TEXT NOT NULL, DOB DATETIME NOT NULL);
CREATE TABLE IP_ADMISSION (IP_NO TEXT PRIMARY KEY, PT_NO TEXT NOT NULL REFERENCES PATIENT, ADMIT_DATE DATETIME NOT NULL,
    DO_CODE TEXT NOT NULL REFERENCES DOCTOR, NS_CODE TEXT NOT NULL REFERENCES NURSE_STATION, ROOM_TYPE TEXT NOT NULL, RMC_DESC TEXT, BED_NO TEXT NOT NULL);
CREATE TABLE IP_REFERRAL (IP_NO TEXT NOT NULL REFERENCES IP_ADMISSION, DO_CODE TEXT NOT NULL REFERENCES DOCTOR);
CREATE TABLE OTHER_ADVICE (PT_NO TEXT NOT NULL REFERENCES PATIENT, DO_CODE TEXT NOT NULL REFERENCES DOCTOR, VIS_DATE DATETIME NOT NULL, ADVICE TEXT NOT NULL);

-- Dictionaries: generics, brands (items) with category (I: insulin and drops), external medicines,
-- units, frequencies with their dose times and duration, routes, remarks, doctors' favourites.
CREATE TABLE GENERIC (CM_CODE TEXT PRIMARY KEY, CMC_DESC TEXT NOT NULL);
CREATE TABLE UOM (UOM_CODE TEXT PRIMARY KEY, UOM_DESC TEXT NOT NULL);
CREATE TABLE ITEM (IT_CODE TEXT PRIMARY KEY, ITC_DESC TEXT NOT NULL, CM_CODE TEXT NOT NULL REFERENCES GENERIC,
    CATAGORY TEXT, STRENGTH TEXT, UOM_CODE TEXT REFERENCES UOM, ITC_MEDICINE TEXT NOT NULL DEFAULT 'M');
CREATE TABLE EXT_MEDICINE (EMN_CODE INTEGER PRIMARY KEY, EMC_DESC TEXT NOT NULL, CM_CODE TEXT REFERENCES GENERIC,
    CATAGORY TEXT, STRENGTH TEXT, UOM_CODE TEXT REFERENCES UOM);
CREATE TABLE FREQUENCY (FM_CODE TEXT PRIMARY KEY, FMN_DSCODE INTEGER NOT NULL UNIQUE, FMC_DESC TEXT NOT NULL,
    DURATION REAL NOT NULL DEFAULT 1, DURTYPE TEXT NOT NULL DEFAULT 'D');
CREATE TABLE FREQUENCY_TIME (FM_CODE TEXT NOT NULL REFERENCES FREQUENCY, FMN_SLNO INTEGER NOT NULL, FMC_DESC TEXT NOT NULL, FMN_TIME TEXT NOT NULL);
CREATE TABLE ROUTE (MR_CODE TEXT PRIMARY KEY, MRC_DESC TEXT NOT NULL);
CREATE TABLE REMARKS (RM_CODE TEXT PRIMARY KEY, RMC_DESC TEXT NOT NULL);
CREATE TABLE DOC_FAVOURITE (DO_CODE TEXT NOT NULL REFERENCES DOCTOR, IT_CODE TEXT NOT NULL REFERENCES ITEM);

-- A schedule of one drug for an in-patient, its dose times, and the medicine requests to a pharmacy.
-- APPROVED: N no approval needed, Y waiting for the pharmacist, C approved; REJECTED: Y when rejected.
CREATE TABLE DRUG_SCHEDULE (PDC_SLNO INTEGER PRIMARY KEY AUTOINCREMENT, IP_NO TEXT NOT NULL REFERENCES IP_ADMISSION, PT_NO TEXT NOT NULL,
    PH_CODE TEXT, DO_CODE TEXT NOT NULL, REF_DO_CODE TEXT, US_CODE TEXT NOT NULL, OU_CODE TEXT, HO_CODE TEXT, SCH_DATE DATETIME NOT NULL,
    CM_CODE TEXT, IT_CODE TEXT, EMN_CODE INTEGER NOT NULL DEFAULT 0, STRENGTH TEXT, UOM_CODE TEXT, FREQ_TEXT TEXT, DOSAGE_DESC TEXT,
    FM_CODE TEXT, FMN_DSCODE INTEGER, MR_CODE TEXT, DOSE_QTY TEXT, PDN_QTY REAL NOT NULL DEFAULT 1, REMARKS TEXT, RM_CODE TEXT,
    PDN_DAYS INTEGER NOT NULL DEFAULT 1, PERIOD_TYPE TEXT NOT NULL DEFAULT 'D', TOTAL TEXT, STATUS TEXT, MARKED TEXT NOT NULL DEFAULT 'Y',
    BROUGHT_DRUG TEXT NOT NULL DEFAULT 'N', ONCE_ONLY TEXT NOT NULL DEFAULT 'N', START_DATE DATETIME, END_DATE DATETIME,
    PDC_COMPLETED TEXT NOT NULL DEFAULT 'N', APPROVED TEXT NOT NULL DEFAULT 'N', REJECTED TEXT NOT NULL DEFAULT 'N',
    STOP_REASON TEXT, STOPPED_BY TEXT, STOP_DATE DATETIME);
CREATE TABLE DRUG_SCHEDULE_DOSE (PDC_SLNO INTEGER NOT NULL REFERENCES DRUG_SCHEDULE, PDD_DATE DATETIME NOT NULL, PDN_QTY REAL NOT NULL,
    GIVEN TEXT NOT NULL DEFAULT 'N', GIVEN_BY TEXT, GIVEN_DATE DATETIME);
CREATE TABLE PHARMACY_REQUEST (REQ_NO INTEGER PRIMARY KEY AUTOINCREMENT, PH_CODE TEXT NOT NULL, IP_NO TEXT NOT NULL, PDC_SLNO INTEGER NOT NULL,
    IT_CODE TEXT NOT NULL, QTY TEXT, US_CODE TEXT NOT NULL, REQ_DATE DATETIME NOT NULL);

INSERT INTO DOCTOR VALUES ('D001', 'Anil Kumar'), ('D002', 'Meera Nair'), ('D003', 'Farid Rahman');
INSERT INTO USERS VALUES ('NURSE1', 'Nurse Lakshmi'), ('NURSE2', 'Nurse Joseph');
INSERT INTO PHARMACY VALUES ('PH01', 'Main Pharmacy'), ('PH02', 'Ward Pharmacy');
INSERT INTO NURSE_STATION VALUES ('NS01', 'Second Floor Station', 'PH02', 'Y', 'Y', 'N'), ('NS02', 'ICU Station', '', 'N', 'N', 'Y');
INSERT INTO DOCTOR_SETTINGS VALUES ('D001', 'N', 'N', 'PH02', 'N'), ('D002', 'Y', 'Y', '', 'Y');

INSERT INTO PATIENT VALUES ('P1001', 'Ravi Menon', 'M', datetime('now', 'localtime', 'start of day', '-45 years', '-3 months')),
    ('P1002', 'Asha Das', 'F', datetime('now', 'localtime', 'start of day', '-8 months', '-12 days'));
INSERT INTO IP_ADMISSION VALUES ('IP2001', 'P1001', datetime('now', 'localtime', 'start of day', '-3 days', '+10 hours'), 'D001', 'NS01', 'Private Room', 'Room 204', 'B-12'),
    ('IP2002', 'P1002', datetime('now', 'localtime', 'start of day', '-1 days', '+9 hours'), 'D002', 'NS01', 'General Ward', NULL, 'G-03');
INSERT INTO IP_REFERRAL VALUES ('IP2001', 'D003');
INSERT INTO OTHER_ADVICE VALUES ('P1001', 'D001', datetime('now', 'localtime', 'start of day', '-3 days', '+11 hours'), 'Check blood sugar before meals.'),
    ('P1001', 'D003', datetime('now', 'localtime', 'start of day', '-2 days', '+16 hours'), 'Low salt diet; keep the head end raised.');

INSERT INTO GENERIC VALUES ('G001', 'Paracetamol'), ('G002', 'Amoxicillin'), ('G003', 'Insulin Regular'), ('G004', 'Pantoprazole'), ('G005', 'Ondansetron'), ('G006', 'Cholecalciferol');
INSERT INTO UOM VALUES ('U01', 'Tablet'), ('U02', 'Capsule'), ('U03', 'Unit'), ('U04', 'ml');
INSERT INTO ITEM VALUES ('IT001', 'Calpol 500', 'G001', 'T', '500 mg', 'U01', 'M'), ('IT002', 'Dolo 650', 'G001', 'T', '650 mg', 'U01', 'M'),
    ('IT003', 'Mox 250', 'G002', 'C', '250 mg', 'U02', 'M'), ('IT004', 'Actrapid', 'G003', 'I', '40 IU/ml', 'U03', 'M'),
    ('IT005', 'Pan 40', 'G004', 'T', '40 mg', 'U01', 'M'), ('IT006', 'Emeset 4', 'G005', 'T', '4 mg', 'U01', 'M');
INSERT INTO EXT_MEDICINE VALUES (1, 'D-Rise 60K (own supply)', 'G006', 'C', '60000 IU', 'U02'), (2, 'Crocin Syrup (own supply)', 'G001', 'S', '120 mg/5 ml', 'U04');
INSERT INTO FREQUENCY VALUES ('OD', 1, 'Once a day', 1, 'D'), ('BD', 2, 'Twice a day', 1, 'D'), ('TDS', 3, 'Three times a day', 1, 'D'),
    ('EOD', 4, 'Every two days', 2, 'D'), ('STAT', 5, 'STAT', 1, 'D');
INSERT INTO FREQUENCY_TIME VALUES ('OD', 1, 'Morning', '08:00 AM'), ('BD', 1, 'Morning', '08:00 AM'), ('BD', 2, 'Night', '08:00 PM'),
    ('TDS', 1, 'Morning', '08:00 AM'), ('TDS', 2, 'Afternoon', '02:00 PM'), ('TDS', 3, 'Night', '08:00 PM'),
    ('EOD', 1, 'Morning', '09:00 AM'), ('STAT', 1, 'Now', '12:00 AM');
INSERT INTO ROUTE VALUES ('R01', 'Oral'), ('R02', 'Intravenous'), ('R03', 'Subcutaneous');
INSERT INTO REMARKS VALUES ('RM01', 'After food'), ('RM02', 'Before food'), ('RM03', 'At bed time');
INSERT INTO DOC_FAVOURITE VALUES ('D001', 'IT001'), ('D001', 'IT003'), ('D001', 'IT004');

-- Schedules: one from a previous day (a dose given), and two from today (one with a dose given,
-- one brought drug waiting for approval).
INSERT INTO DRUG_SCHEDULE (PDC_SLNO, IP_NO, PT_NO, PH_CODE, DO_CODE, US_CODE, OU_CODE, HO_CODE, SCH_DATE, CM_CODE, IT_CODE, STRENGTH, UOM_CODE,
    FREQ_TEXT, DOSAGE_DESC, FM_CODE, FMN_DSCODE, MR_CODE, PDN_QTY, PDN_DAYS, PERIOD_TYPE, TOTAL, BROUGHT_DRUG, START_DATE, END_DATE, APPROVED)
VALUES (1, 'IP2001', 'P1001', 'PH02', 'D001', 'NURSE1', 'NS01', 'HO1', datetime('now', 'localtime', 'start of day', '-2 days', '+8 hours'), 'G002', 'IT003',
        '250 mg', 'U02', 'Twice a day', 'Twice a day', 'BD', 2, 'R01', 1, 3, 'D', '6', 'N',
        datetime('now', 'localtime', 'start of day', '-2 days', '+8 hours'), datetime('now', 'localtime', 'start of day', '+20 hours'), 'N'),
       (2, 'IP2001', 'P1001', 'PH02', 'D001', 'NURSE2', 'NS01', 'HO1', datetime('now', 'localtime', 'start of day', '+8 hours'), 'G001', 'IT001',
        '500 mg', 'U01', 'Three times a day', 'Three times a day', 'TDS', 3, 'R01', 1, 1, 'D', '3', 'N',
        datetime('now', 'localtime', 'start of day', '+8 hours'), datetime('now', 'localtime', 'start of day', '+20 hours'), 'N'),
       (3, 'IP2001', 'P1001', 'PH02', 'D001', 'NURSE1', 'NS01', 'HO1', datetime('now', 'localtime', 'start of day', '+9 hours'), 'G004', 'IT005',
        '40 mg', 'U01', 'Once a day', 'Once a day', 'OD', 1, 'R01', 1, 3, 'D', '3', 'Y',
        datetime('now', 'localtime', 'start of day', '+9 hours'), datetime('now', 'localtime', 'start of day', '+2 days', '+9 hours'), 'Y');
INSERT INTO DRUG_SCHEDULE_DOSE VALUES
    (1, datetime('now', 'localtime', 'start of day', '-2 days', '+8 hours'), 1, 'Y', 'NURSE1', datetime('now', 'localtime', 'start of day', '-2 days', '+8 hours', '+5 minutes')),
    (1, datetime('now', 'localtime', 'start of day', '-2 days', '+20 hours'), 1, 'N', NULL, NULL),
    (1, datetime('now', 'localtime', 'start of day', '-1 days', '+8 hours'), 1, 'N', NULL, NULL),
    (1, datetime('now', 'localtime', 'start of day', '-1 days', '+20 hours'), 1, 'N', NULL, NULL),
    (1, datetime('now', 'localtime', 'start of day', '+8 hours'), 1, 'N', NULL, NULL),
    (1, datetime('now', 'localtime', 'start of day', '+20 hours'), 1, 'N', NULL, NULL),
    (2, datetime('now', 'localtime', 'start of day', '+8 hours'), 1, 'Y', 'NURSE2', datetime('now', 'localtime', 'start of day', '+8 hours', '+10 minutes')),
    (2, datetime('now', 'localtime', 'start of day', '+14 hours'), 1, 'N', NULL, NULL),
    (2, datetime('now', 'localtime', 'start of day', '+20 hours'), 1, 'N', NULL, NULL),
    (3, datetime('now', 'localtime', 'start of day', '+9 hours'), 1, 'N', NULL, NULL),
    (3, datetime('now', 'localtime', 'start of day', '+1 days', '+9 hours'), 1, 'N', NULL, NULL),
    (3, datetime('now', 'localtime', 'start of day', '+2 days', '+9 hours'), 1, 'N', NULL, NULL);
