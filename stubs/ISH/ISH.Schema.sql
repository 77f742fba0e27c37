-- Stand-in for the host: the host's own tables (persons, users, companies and contacts, documents,
-- drawing files, project groups, room areas, CAFM supporters) in their plainest SQLite form.
create table t_fms_person (pnr text primary key, ident text);
create table ixUser (Id integer primary key, [User] text, Name text, Status text);
create table T_FIRMENVERWALTUNG (AutoId integer primary key, firma text, gewerk text, adresse text);
create table T_FIRMENVERWALTUNG_ANSPRECHPARTNER (AutoID integer primary key, FirmenID integer, Ansprechperson text,
  Funktion text, Email text, Telefon text, Mobil text, Fax text, Anmerkung text);
create table T_FMS_DOKUMENTE (DocID integer primary key, categoryid integer, doctype integer, dockey text, bezeichnung text,
  az text, datum_vertrag datetime, datum_beginn datetime, datum_ende datetime, datum_erinnerung datetime,
  path text, name text, label text, ext text);
create table T_FMS_ZEICHNUNGEN (Id integer primary key, LIEGID text, Wirtschaftskoerper text, Name text, DWF text,
  RKV_KEY text, ClassId integer);
create table T_PROJEKT_GRUPPEN (GROUP_UID uniqueidentifier primary key, PROJECT_ID integer, NAME text, CHUID integer, CHDAT datetime);
create table T_PROJEKT_GRUPPEN_ZUW (PROJECT_ID integer, GROUP_UID uniqueidentifier, ASSIGN_TYPE integer, ASSIGN_VALUE text);
create table T_FMS_RAUM (autoid integer primary key, rkv_id text, raumnr text, nettoflaeche float, bruttoflaeche float);
create table T_FMS_CAFM_BETREUER (rkv_id text primary key, pnr text);
