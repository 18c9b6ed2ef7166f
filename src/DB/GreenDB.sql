-- The alert database, DB\GreenDB.mdb under the INI's data path: sqlite3 DB/GreenDB.mdb < GreenDB.sql
CREATE TABLE SMTPsettings (FromEmail TEXT, FromName TEXT, Subject TEXT, ServerName TEXT, SMTPport TEXT, SMTPusername TEXT, SMTPpassword TEXT);
INSERT INTO SMTPsettings VALUES ('alerts@mailer.example', 'FALSE', 'Code Gray Alert', 'smtp.mailer.example', '2525', 'alerts@mailer.example', 'SMTP_PASSWORD_PLACEHOLDER');
CREATE TABLE EmailTo (EmailTextID TEXT);
CREATE TABLE Alerts (ID INTEGER PRIMARY KEY, CodeType TEXT, ComputerName TEXT, AlertDate TEXT, AlertTime TEXT, Active BOOLEAN, Emailed BOOLEAN);
