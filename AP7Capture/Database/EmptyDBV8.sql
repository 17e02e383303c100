-- The empty version-8 SNS database that "new database" copies (EmptyDBV8). On the Jet stand-in
-- (stubs/OleDb.vb) an .mdb file is a SQLite file, and each declared type gives the .NET type
-- that Jet gives: SMALLINT Short, INT Integer, REAL Single, DOUBLE Double, DATETIME Date.
-- Text columns compare without regard to case (COLLATE NOCASE), as Jet compares text.
CREATE TABLE srs_ooak (version_no INT);
INSERT INTO srs_ooak (version_no) VALUES (8);

CREATE TABLE notice (ntc_id INT, adm TEXT COLLATE NOCASE, ntwk_org TEXT COLLATE NOCASE,
    ntc_type TEXT COLLATE NOCASE, ntf_rsn TEXT COLLATE NOCASE, prov TEXT COLLATE NOCASE,
    st_cur TEXT COLLATE NOCASE, d_rcv DATETIME, d_st_cur DATETIME, act_code TEXT COLLATE NOCASE,
    ntf_occurs TEXT COLLATE NOCASE, f_int_ext TEXT COLLATE NOCASE);
CREATE TABLE com_el (ntc_id INT, stn_name TEXT COLLATE NOCASE, ctry TEXT COLLATE NOCASE,
    d_rcv DATETIME, act_code TEXT COLLATE NOCASE, adm TEXT COLLATE NOCASE,
    ntwk_org TEXT COLLATE NOCASE, ntc_type TEXT COLLATE NOCASE, ntf_rsn TEXT COLLATE NOCASE,
    prov TEXT COLLATE NOCASE, st_cur TEXT COLLATE NOCASE, sat_name TEXT COLLATE NOCASE,
    long_nom REAL, long_dec REAL, lat_dec REAL);
CREATE TABLE e_stn (ntc_id INT, stn_name TEXT COLLATE NOCASE, ctry TEXT COLLATE NOCASE,
    long_deg SMALLINT, long_ew TEXT COLLATE NOCASE, long_min SMALLINT, long_sec SMALLINT,
    lat_deg SMALLINT, lat_ns TEXT COLLATE NOCASE, lat_min SMALLINT, lat_sec SMALLINT,
    sat_name TEXT COLLATE NOCASE, long_nom REAL, long_dec REAL, lat_dec REAL, elev_min REAL,
    azm_fr REAL, azm_to REAL);
CREATE TABLE e_ant (ntc_id INT, beam_name TEXT COLLATE NOCASE, emi_rcp TEXT COLLATE NOCASE,
    gain REAL, dgso REAL, pattern_id INT);
CREATE TABLE grp (ntc_id INT, grp_id INT, beam_name TEXT COLLATE NOCASE,
    emi_rcp TEXT COLLATE NOCASE, bdwdth INT, noise_t INT, freq_min DOUBLE, freq_max DOUBLE,
    wic_no INT);
CREATE TABLE assgn (grp_id INT, seq_no INT, freq_sym TEXT COLLATE NOCASE, freq_assgn DOUBLE,
    freq_mhz DOUBLE, fdg_reg TEXT COLLATE NOCASE, d_prot_eff DATETIME);
CREATE TABLE srv_cls (grp_id INT, seq_no INT, stn_cls TEXT COLLATE NOCASE);
CREATE TABLE emiss (grp_id INT, seq_no INT, pwr_ds_max REAL);
CREATE TABLE freq (ntc_id INT, emi_rcp TEXT COLLATE NOCASE, beam_name TEXT COLLATE NOCASE,
    grp_id INT, seq_no INT, freq_sym TEXT COLLATE NOCASE, freq_assgn DOUBLE, freq_mhz DOUBLE,
    freq_min DOUBLE, freq_max DOUBLE, bdwdth INT, fdg_reg TEXT COLLATE NOCASE, d_prot_eff DATETIME,
    wic_no INT, ntc_type TEXT COLLATE NOCASE);
CREATE TABLE gpub (grp_id INT);
CREATE TABLE provn (grp_id INT);
CREATE TABLE fdg_ref (grp_id INT);
CREATE TABLE grp_lnk (ntc_id INT, grp_id INT);
CREATE TABLE history (ntc_id INT);
CREATE TABLE pub_ssn (ntc_id INT);
CREATE TABLE attch (ntc_id INT);
CREATE TABLE ntc_lnk (ntc_id INT);
CREATE TABLE hor_elev (ntc_id INT, azm REAL, elev_ang REAL, hor_dist REAL);
CREATE TABLE e_ant_elev (ntc_id INT, azm REAL, elev_ang REAL);
