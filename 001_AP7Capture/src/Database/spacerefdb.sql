-- The reference database (refdbName): pick lists, antenna patterns and station classes. It holds
-- only the earth-station classes that e_ant.ValidateStnCls names; the other tables ship empty.
-- Declared types as in EmptyDBV8.sql.
CREATE TABLE rf_stn_cls (stn_cls TEXT, stn_type TEXT);
INSERT INTO rf_stn_cls (stn_cls, stn_type) VALUES ('EP', 'E'), ('EC', 'E'), ('EM', 'E'), ('ES', 'E'),
    ('ET', 'E'), ('EB', 'E'), ('EV', 'E'), ('ED', 'E'), ('EI', 'E');

CREATE TABLE rf_ant_type (pattern_id INT, pattern TEXT, coefa REAL, coefb REAL, coefc REAL,
    coefd REAL, phi1 REAL, f_ant_type TEXT, f_sub_type TEXT, emi_rcp TEXT);
CREATE TABLE rf_stn_name (stn_name TEXT, long_deg SMALLINT, long_ew TEXT, long_min SMALLINT,
    long_sec SMALLINT, lat_deg SMALLINT, lat_ns TEXT, lat_min SMALLINT, lat_sec SMALLINT, ctry TEXT);
CREATE TABLE rf_adm (adm TEXT);
CREATE TABLE rf_ctry (ctry TEXT);
CREATE TABLE rf_sat_name (sat_name TEXT, long_nom REAL);
