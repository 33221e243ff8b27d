-- The club's database: run through clsDatabase.GetDT when the Data Source file doesn't exist yet.
-- Ids are autonumbers, dates are ISO text (yyyy-mm-dd) and Yes/No columns are 0 or 1.
CREATE TABLE tblLid (LidId INTEGER PRIMARY KEY AUTOINCREMENT, Naam TEXT, Voornaam TEXT, Geboortedatum TEXT,
    AdresId INTEGER, Telefoonnummer TEXT, Email TEXT, IsActief BOOLEAN NOT NULL DEFAULT 0, Foto BLOB);
CREATE TABLE tblLeraar (LeraarId INTEGER PRIMARY KEY AUTOINCREMENT, Naam TEXT, Voornaam TEXT, Geboortedatum TEXT,
    AdresId INTEGER, Telefoonnummer TEXT, Email TEXT, IsActief BOOLEAN NOT NULL DEFAULT 0, Foto BLOB);
CREATE TABLE tblSportcategorie (SportcategorieId INTEGER PRIMARY KEY AUTOINCREMENT, SportcategorieNaam TEXT);
CREATE TABLE tblZaal (ZaalId INTEGER PRIMARY KEY AUTOINCREMENT, ZaalNaam TEXT);
CREATE TABLE tblGemeente (GemeenteId INTEGER PRIMARY KEY AUTOINCREMENT, Postcode TEXT, Gemeente TEXT, Land TEXT);
CREATE TABLE prmDag (DagId INTEGER PRIMARY KEY AUTOINCREMENT, Dag TEXT);
CREATE TABLE prmUur (UurId INTEGER PRIMARY KEY AUTOINCREMENT, Uur TEXT);
CREATE TABLE tblActiviteit (ActiviteitId INTEGER PRIMARY KEY AUTOINCREMENT, Begindatum TEXT, Einddatum TEXT,
    SportcategorieId INTEGER);
CREATE TABLE tblAgenda (AgendaId INTEGER PRIMARY KEY AUTOINCREMENT, DagId INTEGER, UurId INTEGER, LeraarId INTEGER,
    ActiviteitId INTEGER);
CREATE TABLE tblAgendaLid (AgendaLidId INTEGER PRIMARY KEY AUTOINCREMENT, AgendaId INTEGER, LidId INTEGER,
    Betaald BOOLEAN NOT NULL DEFAULT 0);
INSERT INTO prmDag (Dag) VALUES ('Maandag'), ('Dinsdag'), ('Woensdag'), ('Donderdag'), ('Vrijdag'), ('Zaterdag'),
    ('Zondag');
INSERT INTO prmUur (Uur) VALUES ('08:00'), ('09:00'), ('10:00'), ('11:00'), ('12:00'), ('13:00'), ('14:00'),
    ('15:00'), ('16:00'), ('17:00'), ('18:00'), ('19:00'), ('20:00'), ('21:00'), ('22:00');
