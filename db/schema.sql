-- The finance module's tables, as the classes in src/Core read them.
CREATE TABLE Hospital (           -- the installation's hospital record
    HospitalName TEXT NOT NULL,
    CentralHospital INTEGER NOT NULL DEFAULT 0,
    HospitalAddress1 TEXT, HospitalAddress2 TEXT, HospitalAddress3 TEXT, HospitalAddress4 TEXT
);
CREATE TABLE HospitalSettings (HideDrHomePageData TEXT NOT NULL DEFAULT 'N');
CREATE TABLE MultiHospital (
    MH_CODE TEXT PRIMARY KEY,
    MHC_DESC TEXT NOT NULL,
    MHC_ADD1 TEXT, MHC_ADD2 TEXT, MHC_ADD3 TEXT, MHC_ADD4 TEXT
);
CREATE TABLE UserHospital (
    UserCode TEXT NOT NULL,
    MH_CODE TEXT NOT NULL REFERENCES MultiHospital (MH_CODE),
    PRIMARY KEY (UserCode, MH_CODE)
);
CREATE TABLE Doctor (DoCode TEXT PRIMARY KEY, Salutation TEXT, DocName TEXT NOT NULL);
CREATE TABLE DoctorSettings (
    DoCode TEXT PRIMARY KEY REFERENCES Doctor (DoCode),
    IdleTimoutMinutes INTEGER,
    AutoRefresh INTEGER NOT NULL DEFAULT 0
);
CREATE TABLE MarkedDoctor (       -- the doctors a user marks at a hospital; UserOpIp: I, O or NULL
    UserCode TEXT NOT NULL,
    MH_CODE TEXT NOT NULL,
    DO_CODE TEXT NOT NULL REFERENCES Doctor (DoCode),
    UserOpIp TEXT,
    PRIMARY KEY (UserCode, MH_CODE, DO_CODE)
);
CREATE TABLE MenuGroup (MenuGroupId INTEGER PRIMARY KEY, MenuGroup TEXT NOT NULL);
CREATE TABLE Menu (
    MenuId INTEGER PRIMARY KEY,
    MenuGroupId INTEGER NOT NULL REFERENCES MenuGroup (MenuGroupId),
    MenuName TEXT NOT NULL,
    MenuUrl TEXT NOT NULL,
    ReportCode INTEGER NOT NULL DEFAULT 0,
    Module TEXT NOT NULL
);
CREATE TABLE UserMenuRights (
    UserCode TEXT NOT NULL,
    MH_CODE TEXT NOT NULL,
    MenuId INTEGER NOT NULL REFERENCES Menu (MenuId),
    PRIMARY KEY (UserCode, MH_CODE, MenuId)
);
