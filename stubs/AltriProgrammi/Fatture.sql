-- Stand-in for the databases of the suite's other programs (Parcellazione, Gestionale, AbacoUI), which can't be
-- had: the tables their import forms and frmRaccordoParcellazione read, in the plainest form, as SQLite reached
-- through the Jet stand-in, with a small sample. crea.sh makes one from this file and sets its connection.
-- CODICEAZ is the company's code in that program: a number in Parcellazione and Gestionale, a text code in
-- AbacoUI; as TEXT it matches either form ('1' and 1). Dates are 'yyyy-MM-dd HH:mm:ss' text, as in Dati.sql.

CREATE TABLE AZIENDE (CODICEAZ TEXT COLLATE NOCASE PRIMARY KEY, RAGIONESOCIALE TEXT COLLATE NOCASE, PIVA TEXT COLLATE NOCASE);

-- TIPOSPESA: the Sistema TS expense type of the article (SR, AA...), set by frmRaccordoParcellazione.
CREATE TABLE ARTICOLI (
  CODICEAZ TEXT COLLATE NOCASE,
  CODICEART TEXT COLLATE NOCASE,
  DESCRIZIONEART TEXT COLLATE NOCASE,
  TIPOSPESA TEXT COLLATE NOCASE);

CREATE TABLE FATTURE (
  NFATTURA INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICEAZ TEXT COLLATE NOCASE,
  NUMERO TEXT COLLATE NOCASE,
  DATA DATETIME,
  DATAPAGAMENTO DATETIME,
  CLIENTE TEXT COLLATE NOCASE,
  CFCLIENTE TEXT COLLATE NOCASE);

CREATE TABLE RIGHEFATTURA (NFATTURA INTEGER, CODICEART TEXT COLLATE NOCASE, DESCRIZIONE TEXT COLLATE NOCASE, IMPORTO DOUBLE);

-- Sample: the company of partita IVA 01234567890, three articles (ECO has no expense type yet), invoices of
-- 2024 and one of 2023.
INSERT INTO AZIENDE VALUES ('1', 'Studio Medico', '01234567890');
INSERT INTO ARTICOLI VALUES ('1', 'VIS', 'Visita specialistica', 'SR'), ('1', 'CERT', 'Certificato medico', 'SR'),
  ('1', 'ECO', 'Ecografia', NULL);
INSERT INTO FATTURE VALUES
  (1, '1', '1/2024', '2024-02-10 00:00:00', '2024-02-10 00:00:00', 'Mario Rossi', 'RSSMRA80A01H501U'),
  (2, '1', '2/2024', '2024-03-05 00:00:00', '2024-03-20 00:00:00', 'Giuseppe Verdi', 'VRDGPP75C15F205S'),
  (3, '1', '3/2024', '2024-04-18 00:00:00', '2024-04-18 00:00:00', 'Lucia Bianchi', 'BNCLCU90E45L219J'),
  (4, '1', '9/2023', '2023-12-12 00:00:00', '2023-12-12 00:00:00', 'Mario Rossi', 'RSSMRA80A01H501U');
INSERT INTO RIGHEFATTURA VALUES (1, 'VIS', 'Visita specialistica', 120), (2, 'VIS', 'Visita di controllo', 80),
  (2, 'CERT', 'Certificato medico', 30), (3, 'ECO', 'Ecografia addome', 90), (4, 'VIS', 'Visita specialistica', 120);
