-- Running this file resets the database.
DROP TABLE IF EXISTS billdetl, billmast, procmast, procgroup, usergroup, doctor, outlet, pattype, filmsize, radserial, hoparam, hospitalsettings;

CREATE TABLE hospitalsettings (webimagepath text);
CREATE TABLE hoparam (ho_code text PRIMARY KEY, radbackdays integer);
CREATE TABLE filmsize (fl_code text PRIMARY KEY, flc_desc text NOT NULL);
CREATE TABLE pattype (pt_code text PRIMARY KEY, ptc_desc text NOT NULL);
CREATE TABLE doctor (do_code text PRIMARY KEY, doc_name text NOT NULL);
CREATE TABLE outlet (ou_code text PRIMARY KEY, outletname text NOT NULL);
-- pgc_module: RAD for radiology groups
CREATE TABLE procgroup (pg_code text PRIMARY KEY, pgc_desc text NOT NULL, pgc_module text NOT NULL, pgc_radordstartchar text);
CREATE TABLE procmast (pd_code text PRIMARY KEY, pdc_desc text NOT NULL, pg_code text NOT NULL REFERENCES procgroup);
-- the procedure groups each user may use
CREATE TABLE usergroup (us_code text, pg_code text REFERENCES procgroup, PRIMARY KEY (us_code, pg_code));
CREATE TABLE billmast (
    bmc_slno integer PRIMARY KEY,
    bm_no text NOT NULL,
    bmd_date timestamp NOT NULL,
    ou_code text NOT NULL,
    ho_code text NOT NULL,
    pt_no text NOT NULL,
    ptc_name text NOT NULL,
    ptc_sex text,
    ptc_patientimagename text,
    bmc_ptcode text REFERENCES pattype,
    bmc_cacr text NOT NULL,
    bmc_ipop text NOT NULL,
    do_code text REFERENCES doctor,
    bmc_er text NOT NULL DEFAULT 'N',
    bmc_priority text NOT NULL DEFAULT 'N',
    billingremark text);
-- bmc_ordno and the rest stay NULL until the line is accepted
CREATE TABLE billdetl (
    bmc_slno integer REFERENCES billmast,
    bmc_cnt integer,
    pd_code text NOT NULL REFERENCES procmast,
    prodesc text,
    remarks text,
    techinstns text,
    bmc_ordno text,
    fl_code text REFERENCES filmsize,
    bmn_films integer,
    bmc_accuser text,
    bmd_accdate timestamp,
    PRIMARY KEY (bmc_slno, bmc_cnt));
-- last order serial used, per HO and year
CREATE TABLE radserial (ho_code text, yr integer, lastserial integer NOT NULL, PRIMARY KEY (ho_code, yr));

INSERT INTO hospitalsettings VALUES ('../Img');
INSERT INTO hoparam VALUES ('HO1', 7);
INSERT INTO filmsize VALUES ('F1', '8 X 10'), ('F2', '10 X 12'), ('F3', '14 X 17');
INSERT INTO pattype VALUES ('GN', 'GENERAL'), ('VI', 'VIP'), ('VV', 'VVIP');
