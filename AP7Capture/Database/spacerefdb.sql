-- The reference database (refdbName): pick lists, antenna patterns and station classes. It holds
-- only the earth-station classes that e_ant.ValidateStnCls names; the other tables ship empty.
-- Declared types and text collation as in EmptyDBV8.sql.
CREATE TABLE rf_stn_cls (stn_cls TEXT COLLATE NOCASE, stn_type TEXT COLLATE NOCASE);
INSERT INTO rf_stn_cls (stn_cls, stn_type) VALUES ('EP', 'E'), ('EC', 'E'), ('EM', 'E'), ('ES', 'E'),
    ('ET', 'E'), ('EB', 'E'), ('EV', 'E'), ('ED', 'E'), ('EI', 'E');

CREATE TABLE rf_ant_type (pattern_id INT, pattern TEXT COLLATE NOCASE, coefa REAL, coefb REAL,
    coefc REAL, coefd REAL, phi1 REAL, f_ant_type TEXT COLLATE NOCASE,
    f_sub_type TEXT COLLATE NOCASE, emi_rcp TEXT COLLATE NOCASE);
CREATE TABLE rf_stn_name (stn_name TEXT COLLATE NOCASE, long_deg SMALLINT,
    long_ew TEXT COLLATE NOCASE, long_min SMALLINT, long_sec SMALLINT, lat_deg SMALLINT,
    lat_ns TEXT COLLATE NOCASE, lat_min SMALLINT, lat_sec SMALLINT, ctry TEXT COLLATE NOCASE);
CREATE TABLE rf_adm (adm TEXT COLLATE NOCASE);
CREATE TABLE rf_ctry (ctry TEXT COLLATE NOCASE);
CREATE TABLE rf_sat_name (sat_name TEXT COLLATE NOCASE, long_nom REAL);
