-- Schema and seed data of the Donor Registration screen (PostgreSQL).
-- Load with: psql -v sms_url=<address of the SMS gateway's ChatbotService.aspx> -f BloodBank.sql
CREATE TABLE hospital (ho_code varchar(10) PRIMARY KEY, hospital_name varchar(100) NOT NULL);

-- the blood bank's settings per hospital code
CREATE TABLE bb_setting (
    ho_code varchar(10) PRIMARY KEY,
    donor_id_yearly char(1) NOT NULL DEFAULT 'Y',
    donor_id_prefix varchar(10) NOT NULL DEFAULT '',
    min_age int, max_age int, min_weight int,
    opcncode varchar(10), ptcode varchar(10),
    otp_in_donor_reg char(1) NOT NULL DEFAULT 'N');

CREATE TABLE salutation (sa_code varchar(10) PRIMARY KEY, sa_alias varchar(20) NOT NULL, sa_sex char(1) NOT NULL);

CREATE TABLE blood_group (
    bgc_code varchar(10) PRIMARY KEY, bgc_name varchar(10) NOT NULL, bgc_rhtype varchar(10) NOT NULL,
    rh_alias varchar(20) NOT NULL, permitted char(1) NOT NULL DEFAULT 'Y');

CREATE TABLE donor_type (bdtc_code varchar(10) PRIMARY KEY, bdtc_name varchar(50) NOT NULL);

CREATE TABLE mandatory_field (module varchar(10), mdc_screen varchar(50), mdc_field varchar(50));

CREATE TABLE mobile_app_setting (app_name varchar(50) PRIMARY KEY, msc_msgurl varchar(300));

-- the hospital's patients, as far as this screen reads them
CREATE TABLE patient (
    ptc_ptno varchar(20) PRIMARY KEY, sa_code varchar(10), ptc_ptname varchar(100) NOT NULL, ptc_sex char(1),
    ptd_dob date, ptd_date date, ptc_loadd1 varchar(40), ptc_loadd2 varchar(40), ptc_loadd3 varchar(40),
    region varchar(30), nationality varchar(40), occupation varchar(50), state varchar(30),
    marital_status varchar(10), ptc_mobile varchar(11), prphone varchar(11), ptc_offphone varchar(11),
    ptc_email varchar(70), dead char(1) NOT NULL DEFAULT 'N',
    ptc_stop char(1), alert varchar(200));

CREATE TABLE questionnaire (
    ccn_slno int PRIMARY KEY, module_code varchar(10) NOT NULL, ccc_desc varchar(300) NOT NULL,
    ccc_descreglang varchar(300) NOT NULL DEFAULT '', ccc_controltype char(1) NOT NULL,
    ccc_gendertype char(1) NOT NULL, ccc_answer char(1), ccc_yesquest varchar(100), ccc_noquest varchar(100),
    ccc_status char(1) NOT NULL DEFAULT 'A');

CREATE TABLE donor (
    dnc_code varchar(30) NOT NULL, ho_code varchar(10) NOT NULL, id_year int, id_number int NOT NULL,
    sa_code varchar(10), dnc_name varchar(100), dnc_sex char(1),
    dnc_add1 varchar(40), dnc_add2 varchar(40), dnc_add3 varchar(40), dnc_add4 varchar(30),
    dnc_dob date, dnc_age int, dnc_nationality varchar(40), nc_code varchar(40), st_code varchar(30),
    dnc_occupation varchar(50), dnc_married char(1), dnc_relationstatus char(1), dnc_relation varchar(70),
    dnc_patientstatus char(1), dnc_patientid varchar(20), dnc_mobile varchar(11), dnc_phone varchar(11),
    dnc_workphone varchar(11), dnc_emailid varchar(70), dnc_weight numeric(6,2),
    bgc_code varchar(10), bgc_name varchar(10), bgc_rhtype varchar(10),
    dnc_regdate date, dnc_donortype varchar(10), dnc_campid varchar(350), dnc_user varchar(30), dnc_regptno varchar(20),
    PRIMARY KEY (ho_code, dnc_code));

CREATE TABLE donor_answer (
    ho_code varchar(10) NOT NULL, dnc_code varchar(30) NOT NULL, ccn_slno int NOT NULL REFERENCES questionnaire,
    ccc_answer char(1), ccc_yesans varchar(300), ccc_noans varchar(300), module_code varchar(10), user_code varchar(30),
    PRIMARY KEY (ho_code, dnc_code, ccn_slno));

INSERT INTO hospital VALUES ('H1', 'City General Hospital');

INSERT INTO bb_setting VALUES
    ('H1', 'Y', '', 18, 65, 45, 'OP1', 'PT1', 'N'),
    ('H2', 'N', '7', 18, 60, 50, 'OP2', 'PT2', 'Y');

INSERT INTO salutation VALUES ('MR', 'Mr.', 'M'), ('MRS', 'Mrs.', 'F'), ('MS', 'Ms.', 'F'), ('DR', 'Dr.', 'O'), ('MSTR', 'Master', 'M');

INSERT INTO blood_group VALUES
    ('APOS', 'A', 'POS', 'Positive', 'Y'), ('ANEG', 'A', 'NEG', 'Negative', 'Y'),
    ('BPOS', 'B', 'POS', 'Positive', 'Y'), ('BNEG', 'B', 'NEG', 'Negative', 'Y'),
    ('ABPOS', 'AB', 'POS', 'Positive', 'Y'), ('ABNEG', 'AB', 'NEG', 'Negative', 'Y'),
    ('OPOS', 'O', 'POS', 'Positive', 'Y'), ('ONEG', 'O', 'NEG', 'Negative', 'Y'),
    ('OHPOS', 'Oh', 'POS', 'Positive', 'N');

INSERT INTO donor_type VALUES ('VOL', 'Voluntary'), ('REP', 'Replace'), ('AUT', 'Autologous');

INSERT INTO mobile_app_setting VALUES ('PatientApp', :'sms_url');

INSERT INTO patient VALUES
    ('P1001', 'MR', 'Ravi Kumar', 'M', '1985-04-12', '2024-01-05', '12 Lake Road', 'MG Street', 'Central', 'Chennai',
     'Indian', 'Engineer', 'Tamil Nadu', 'Married', '9876543210', '0441234567', '0447654321', 'ravi@example.com', 'N', NULL, NULL),
    ('P1002', 'MRS', 'Lakshmi Devi', 'F', '1950-02-01', '2020-03-10', '4 Hill View', 'Park Lane', 'North', 'Chennai',
     'Indian', 'Teacher', 'Tamil Nadu', 'Married', '9876500000', NULL, NULL, NULL, 'Y', NULL, NULL),
    ('P1003', 'MR', 'Arun Raj', 'M', '1990-07-21', '2023-06-01', '8 River Side', NULL, NULL, 'Madurai',
     'Indian', NULL, 'Tamil Nadu', 'Single', '9000000003', NULL, NULL, NULL, 'N', 'Y', 'Unpaid bills'),
    ('P1004', 'MS', 'Meena S', 'F', '1995-11-30', '2023-09-15', '22 Temple Street', NULL, NULL, 'Salem',
     'Indian', NULL, 'Tamil Nadu', 'Single', '9000000004', NULL, NULL, NULL, 'N', 'N', 'Allergic to penicillin');

INSERT INTO questionnaire VALUES
    (1, 'BB', 'Are you feeling well today?', '', 'C', 'M', 'Y', NULL, 'What is wrong?', 'A'),
    (2, 'BB', 'Have you taken any medicine in the last 7 days?', '', 'C', 'M', 'Y', 'Which medicine?', NULL, 'A'),
    (3, 'BB', 'Have you had a tattoo in the last 6 months?', '', 'C', 'M', NULL, NULL, NULL, 'A'),
    (4, 'BB', 'When did you last donate blood?', '', 'T', 'M', NULL, NULL, NULL, 'A'),
    (5, 'BB', 'Are you pregnant or breastfeeding?', '', 'C', 'F', NULL, NULL, NULL, 'A'),
    (6, 'BB', 'Date of your last menstrual period', '', 'T', 'F', NULL, NULL, NULL, 'A'),
    (7, 'BB', 'Did you sleep well last night?', '', 'C', 'M', 'Y', NULL, 'How many hours did you sleep?', 'A');
