-- The plug-in's own tables (T_BAUP_*), with the fixed rows the code names.
create table T_BAUP_PROJEKTDATEN (autoid integer primary key, projektnr text, projektname text, rkv_id text,
  projektbeginn text, projektende text, status integer default 0, projektleiter text, fmsbearbeiter text, veranw_pnr text,
  plandaten_vollstaendig bit default 0, bezugsgroessen_vollstaendig bit default 0, bauleiter_vollstaendig bit default 0,
  plandaten_bestand text, manuelleanlage bit default 0, schaetzkosten float);
create table T_BAUP_INDEX (autoid integer primary key, jahr integer, monat integer, baukostenindex float);
create table T_BAUP_INDEXGRUNDDATEN (autoid integer primary key, bezeichnung text, jahr integer, faktor float);
create table T_BAUP_KATEGORIEN (autoid integer primary key, prioritaet integer, kurztext text, langtext text, beschreibung text);
-- Entries of a category (pautoid = its autoid, lookuptyp = its autoid) and, with pautoid 0 and
-- lookuptyp 'BZG', the reference quantities.
create table T_BAUP_LOOKUP (autoid integer primary key, pautoid integer, lookuptyp text, lookupeintrag text, langtext text, prioritaet integer);
-- A project's value of a lookup entry, as typed (decimal comma); an entry in use cannot be deleted.
create table T_BAUP_LOOKUPWERTE (autoid integer primary key, projektid integer, lookupid integer references T_BAUP_LOOKUP (autoid), wert text);
create table T_BAUP_PLANDATEN (autoid integer primary key, projektid integer, datum datetime, bezeichnung text, bemerkung text);
create table T_BAUP_REFERATSLEITER (autoid integer primary key, ReferatsleiterPNR text);
create table T_BAUP_REFERATSLEITER_ZUW (autoid integer primary key, referatsleiterid integer, pnr text);
create table T_BAUP_FIRMENZUW (autoid integer primary key, firmenid integer, projektid integer, chuid integer, chdat datetime);
-- SAP cost rows per PSP element and year, filled from outside. unterscheidung is UH (LIG) or LH (GBM).
create table T_BAUP_SAP_PROJEKTE (autoid integer primary key, projektnr text, jahr integer, PSP_Element_Identifikation text,
  projektdefinition text, projektbezeichnung text, unterscheidung text, systemstatus text, budget float, schaetzkosten float,
  auftragsstand float, obligo float, zu_vergeben float, abg_sachkosten float, abg_gesamt float);
insert into T_BAUP_LOOKUP (autoid, pautoid, lookuptyp, lookupeintrag, prioritaet) values (110, 0, 'BZG', 'Nettogrundfläche (m²)', 1);
insert into T_BAUP_LOOKUP (autoid, pautoid, lookuptyp, lookupeintrag, prioritaet) values (111, 0, 'BZG', 'Bruttogrundfläche (m²)', 2);
insert into T_BAUP_KATEGORIEN (autoid, prioritaet, kurztext, langtext, beschreibung) values (900, 1, 'PRO', 'Projekt', 'Kategorie des Projekt-Formulars (Dokumente)');
