-- BDSeg: users, per-system years and per-user option vectors read by the login and the main menu.
CREATE TABLE SegUsuarios (
SegUsuarios_Clave char(10) NOT NULL PRIMARY KEY,
SegUsuarios_Nombre char(80),
SegUsuarios_Password char(20),
SegUsuarios_Status char(1))
GO
-- The first administrator (the login compares the password as stored).
INSERT INTO SegUsuarios VALUES ('ADMIN', 'ADMINISTRADOR', 'ADMIN', '1')
GO
CREATE TABLE SegAnos (
SegAnos_Clave char(4) NOT NULL PRIMARY KEY,
SegAnos_VectorAnos char(200))
GO
-- Four characters a system: the payroll (system 06) works in 2026, characters 21 to 24.
INSERT INTO SegAnos VALUES ('0001', '                    2026')
GO
CREATE TABLE SegOpciones (
SegOpciones_ClaveUsuarioSistema char(12) NOT NULL PRIMARY KEY,
SegOpciones_Nombre char(80),
SegOpciones_VectorOpciones char(200))
GO
-- User ADMIN in system 06: the 105 options of the main window.
INSERT INTO SegOpciones VALUES ('ADMIN06', 'ADMINISTRADOR', '111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111')
GO
