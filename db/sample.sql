-- Sample data for the start command (README).
INSERT INTO Hospital VALUES ('City Care Hospitals', 0, '12 Lake Road', 'Park Town', 'Chennai', '600001');
INSERT INTO HospitalSettings VALUES ('N');
INSERT INTO MultiHospital VALUES ('H1', 'City Care Main', '12 Lake Road, Park Town', 'Chennai', NULL, '600001');
INSERT INTO MultiHospital VALUES ('H2', 'City Care North', '4 Hill Street', 'Madhavaram', 'Chennai', '600060');
-- A doctor who works at one hospital, a user of both hospitals, and a user with no menu rights.
INSERT INTO UserHospital VALUES ('U1', 'H1'), ('U2', 'H1'), ('U2', 'H2'), ('U3', 'H2');
INSERT INTO Doctor VALUES ('D1', 'Dr.', 'ANITA RAO'), ('D2', 'Dr.', 'VIKRAM SHAH'), ('D3', 'Dr.', 'MEERA IYER'), ('D4', 'Dr.', 'ARUN NAIR');
INSERT INTO DoctorSettings VALUES ('D1', 2, 1);
INSERT INTO MarkedDoctor VALUES ('U1', 'H1', 'D2', 'I'), ('U1', 'H1', 'D3', 'O'), ('U1', 'H1', 'D4', NULL);
INSERT INTO MenuGroup VALUES (1, 'Accounts'), (2, 'Reports');
INSERT INTO Menu VALUES
    (101, 1, 'Finance Home', 'Home.aspx', 0, 'FA'),
    (102, 1, 'Ledger', 'Ledger.aspx?Outlet=@Ou_Code&User=@usercode&Name=@username&Hospital=@HoCode&Doctor=@DoCode', 0, 'FA'),
    (103, 1, 'Bank Portal', '../ExtUrl/BankPortal.aspx', 0, 'FA'),
    (201, 2, 'Trial Balance', 'ReportView.aspx', 7, 'FA'),
    (301, 2, 'Pharmacy Stock', 'Stock.aspx', 0, 'PH');
INSERT INTO UserMenuRights VALUES ('U1', 'H1', 101), ('U1', 'H1', 102), ('U1', 'H1', 103), ('U1', 'H1', 201), ('U1', 'H1', 301);
