-- Schema of Dati.mdb, the program's database, in SQLite form (scripts/install-db.sh creates the file from it).
-- Jet's meaning is kept: text compares without regard to case (COLLATE NOCASE), yes/no fields hold -1/0,
-- dates are kept as 'yyyy-MM-dd HH:mm:ss' text in DATETIME columns, autonumbers are INTEGER PRIMARY KEY.
-- A fresh database is what Conversioni expects before its first upgrade: Release is empty, so on first start
-- it adds the REGIONI codes 250 and 601-604, rebuilds the two views and stores the program's version.

CREATE TABLE Release (Major TEXT, Minor TEXT, Revision TEXT);

CREATE TABLE COSTANTI (CODICE TEXT COLLATE NOCASE PRIMARY KEY, DESCRIZIONE TEXT COLLATE NOCASE);

CREATE TABLE REGIONI (CODICE TEXT COLLATE NOCASE PRIMARY KEY, REGIONE TEXT COLLATE NOCASE);

CREATE TABLE PROPRIETARIO (
  CODICEAZ INTEGER PRIMARY KEY AUTOINCREMENT,
  DENOMINAZIONE TEXT COLLATE NOCASE,
  cfProprietario TEXT COLLATE NOCASE,
  cfProprietarioCRY TEXT COLLATE NOCASE,
  cfProprietarioTitolare TEXT COLLATE NOCASE,
  cfProprietarioTitolareCRY TEXT COLLATE NOCASE,
  pIva TEXT COLLATE NOCASE,
  codiceRegione TEXT COLLATE NOCASE,
  codiceAsl TEXT COLLATE NOCASE,
  codiceSSA TEXT COLLATE NOCASE,
  USERNAME TEXT COLLATE NOCASE,
  PASSWORD TEXT COLLATE NOCASE,
  PIN TEXT COLLATE NOCASE,
  Opzionale1 TEXT COLLATE NOCASE,
  TIPOLOGIA TEXT COLLATE NOCASE,
  ENTE INTEGER DEFAULT 0,
  ELIMINATA INTEGER DEFAULT 0);

-- One row per document (Ntestata); the other tables hang on it by NTESTATASPESA and CODICEAZ.
CREATE TABLE documentoSpesa (
  Ntestata INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICEAZ INTEGER,
  cfCittadino TEXT COLLATE NOCASE,
  cfCittadinoCRY TEXT COLLATE NOCASE,
  dataPagamento DATETIME,
  flagPagamentoAnticipato TEXT COLLATE NOCASE,
  flagOperazione TEXT COLLATE NOCASE,
  flagOpposizione INTEGER DEFAULT 0,
  tipoDocumento TEXT COLLATE NOCASE,
  pagamentoTracciatoNEW TEXT COLLATE NOCASE,
  INVIATO INTEGER DEFAULT 0,
  PROTOCOLLO TEXT COLLATE NOCASE,
  ANOMALIA TEXT COLLATE NOCASE);

CREATE TABLE idDocumentoFiscale (
  CODICEAZ INTEGER,
  NTESTATASPESA INTEGER,
  pIva TEXT COLLATE NOCASE,
  dataEmissione DATETIME);

CREATE TABLE NumDOcumentoFiscale (
  CODICEAZ INTEGER,
  NTESTATASPESA INTEGER,
  dispositivo INTEGER,
  NumDocumento TEXT COLLATE NOCASE);

CREATE TABLE Spesa (
  CODICEAZ INTEGER,
  Ntestataspesa INTEGER,
  tipoSpesa TEXT COLLATE NOCASE,
  flagTipoSpesa TEXT COLLATE NOCASE,
  importo DOUBLE,
  AliquotaIva DOUBLE,
  naturaIVA TEXT COLLATE NOCASE);

-- The document a refund (flagOperazione R) refers to.
CREATE TABLE IDRIMBORSO (
  CODICEAZ INTEGER,
  NTESTATASPESA INTEGER,
  pIva TEXT COLLATE NOCASE,
  DATAEMISSIONE DATETIME,
  DISPOSITIVO INTEGER,
  NUMDOCUMENTO TEXT COLLATE NOCASE);

-- The two views exactly as CreaViste (basConversioni) drops and makes them again.
CREATE VIEW DOCUMENTICONSPESA AS SELECT documentoSpesa.*, idDocumentoFiscale.pIva, idDocumentoFiscale.dataEmissione, NumDOcumentoFiscale.dispositivo, NumDOcumentoFiscale.NumDocumento, Spesa.Ntestataspesa, Spesa.tipoSpesa, Spesa.flagTipoSpesa, Spesa.importo, Spesa.AliquotaIva, Spesa.naturaIVA FROM((documentoSpesa INNER JOIN idDocumentoFiscale On (documentoSpesa.Ntestata = idDocumentoFiscale.NTESTATASPESA) And (documentoSpesa.CODICEAZ = idDocumentoFiscale.CODICEAZ)) INNER JOIN NumDOcumentoFiscale On (documentoSpesa.Ntestata = NumDOcumentoFiscale.NTESTATASPESA) And (documentoSpesa.CODICEAZ = NumDOcumentoFiscale.CODICEAZ)) INNER JOIN Spesa On (documentoSpesa.CODICEAZ = Spesa.CODICEAZ) And (documentoSpesa.Ntestata = Spesa.Ntestataspesa);

CREATE VIEW DOCUMENTISENZASPESA AS SELECT idDocumentoFiscale.pIva, idDocumentoFiscale.dataEmissione, NumDOcumentoFiscale.dispositivo, NumDOcumentoFiscale.NumDocumento, documentoSpesa.dataPagamento, documentoSpesa.flagPagamentoAnticipato, documentoSpesa.flagOperazione, documentoSpesa.cfCittadino, documentoSpesa.Ntestata, documentoSpesa.CODICEAZ, documentoSpesa.INVIATO, documentoSpesa.Anomalia, documentoSpesa.PROTOCOLLO, documentoSpesa.pagamentoTracciatoNEW as pagamentoTracciato, documentoSpesa.flagOpposizione, documentoSpesa.tipoDocumento FROM (documentoSpesa INNER JOIN idDocumentoFiscale ON (documentoSpesa.CODICEAZ = idDocumentoFiscale.CODICEAZ) AND (documentoSpesa.Ntestata = idDocumentoFiscale.NTESTATASPESA)) INNER JOIN NumDOcumentoFiscale ON (documentoSpesa.CODICEAZ = NumDOcumentoFiscale.CODICEAZ) AND (documentoSpesa.Ntestata = NumDOcumentoFiscale.NTESTATASPESA);

-- The regional codes (Sistema TS: region, then ASL and SSA) offered by frmRegioni.
INSERT INTO REGIONI (CODICE, REGIONE) VALUES
  ('010', 'Piemonte'), ('020', 'Valle d''Aosta'), ('030', 'Lombardia'), ('041', 'Provincia autonoma di Bolzano'),
  ('042', 'Provincia autonoma di Trento'), ('050', 'Veneto'), ('060', 'Friuli Venezia Giulia'), ('070', 'Liguria'),
  ('080', 'Emilia-Romagna'), ('090', 'Toscana'), ('100', 'Umbria'), ('110', 'Marche'), ('120', 'Lazio'),
  ('130', 'Abruzzo'), ('140', 'Molise'), ('150', 'Campania'), ('160', 'Puglia'), ('170', 'Basilicata'),
  ('180', 'Calabria'), ('190', 'Sicilia'), ('200', 'Sardegna');
