-- The local database (Database.mdb) in its plainest form: the tables that EvlaLio reads and writes
-- but does not create itself. Dates are kept as the code writes them, as text.
CREATE TABLE DatiSoftware (ID int PRIMARY KEY, DataInstall TEXT, CodiceHD TEXT, Sblocco TEXT, Licenza int);
CREATE TABLE DatiHardware (ID int PRIMARY KEY, CodiceHD TEXT);
CREATE TABLE Operazioni (ID INTEGER PRIMARY KEY AUTOINCREMENT, Data TEXT, Ora TEXT, Testo TEXT, Utente TEXT);
CREATE TABLE Utente (ID INTEGER PRIMARY KEY AUTOINCREMENT, Nome TEXT, CF TEXT, Password TEXT, Ruolo TEXT, Attivo TEXT);
CREATE TABLE Utente2 (ID int PRIMARY KEY, Nome TEXT);
INSERT INTO Utente2 (ID, Nome) VALUES (1, '');
CREATE TABLE Personale (ID INTEGER PRIMARY KEY AUTOINCREMENT, CF TEXT, Impiegato TEXT, UfficioID int, UtenteID int, Livello int, Nota TEXT);
CREATE TABLE Table19 (ID INTEGER PRIMARY KEY AUTOINCREMENT, CODICE TEXT, CampoA1 TEXT, CampoA2 TEXT, CampoA3 TEXT, CampoA4 TEXT, CampoA5 TEXT, CampoA6 TEXT);
