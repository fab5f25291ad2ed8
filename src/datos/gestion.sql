CREATE TABLE Parametros (Idioma TEXT, TipoLicencia INTEGER, FechaCaducidad DATETIME);
INSERT INTO Parametros VALUES ('FS1322', 2, '2027-06-30');
CREATE TABLE Usuarios (NomUsuario TEXT);
INSERT INTO Usuarios VALUES ('Mostrador');
CREATE TABLE WD01BFEBProgramasGestion (Funcion TEXT, Correo TEXT);
INSERT INTO WD01BFEBProgramasGestion VALUES ('Contabilidad', 'conta@taller.example'), ('SWTrafico', 'trafico@taller.example');
CREATE TABLE WD01BFEBCabeceraAuditoria (Tabla TEXT, ValorPosterior TEXT, FechaHora DATETIME);
INSERT INTO WD01BFEBCabeceraAuditoria VALUES ('EmpresasEntidad', '3', '2026-11-02 09:30:00'),
    ('EmpresasEntidad', '12', '2026-12-01 10:00:00'), ('Clientes', '99', '2026-12-10 08:00:00');
