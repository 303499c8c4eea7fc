-- Schema and sample rows of the SQL Server stand-in.
CREATE TABLE DokuTabelle (filename TEXT PRIMARY KEY, Erweiterung TEXT, Status INTEGER, Freigegeben_von TEXT);
CREATE TABLE OpenDoks (filename TEXT, Rechner TEXT, Anwender TEXT, EintragDB DATETIME);
INSERT INTO DokuTabelle VALUES ('00001.par', '.par', 3, 'mueller');
INSERT INTO DokuTabelle VALUES ('00002.par', '.par', 1, NULL);
INSERT INTO DokuTabelle VALUES ('00001.asm', '.asm', 0, NULL);
INSERT INTO DokuTabelle VALUES ('00001.dft', '.dft', 0, NULL);
INSERT INTO OpenDoks VALUES ('00001.par', 'CAD-01', 'mueller', '2026-12-01 08:30:00');
INSERT INTO OpenDoks VALUES ('00001.asm', 'CAD-02', 'schmidt', '2026-12-02 14:05:00');
