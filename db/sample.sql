INSERT INTO outlet VALUES ('OUT1', 'MAIN HOSPITAL');
INSERT INTO doctor VALUES ('D01', 'ANITA RAO'), ('D02', 'JOHN MATHEW');
INSERT INTO procgroup VALUES ('CT', 'CT SCAN', 'RAD', 'CT'), ('XR', 'X-RAY', 'RAD', 'XR'), ('US', 'ULTRASOUND', 'RAD', 'US');
INSERT INTO procmast VALUES ('CT01', 'CT BRAIN', 'CT'), ('CT02', 'CT ABDOMEN', 'CT'), ('XR01', 'X-RAY CHEST PA', 'XR'),
    ('XR02', 'X-RAY KNEE AP/LAT', 'XR'), ('US01', 'USG ABDOMEN', 'US');
INSERT INTO usergroup VALUES ('ADMIN', 'CT'), ('ADMIN', 'XR'), ('ADMIN', 'US');
INSERT INTO billmast (bmc_slno, bm_no, bmd_date, ou_code, ho_code, pt_no, ptc_name, ptc_sex, bmc_ptcode, bmc_cacr, bmc_ipop, do_code, bmc_er, bmc_priority, billingremark) VALUES
    (1, '000101', now() - interval '3 days', 'OUT1', 'HO1', 'P000012', 'RAVI KUMAR', 'M', 'GN', 'C', 'O', 'D01', 'N', 'N', NULL),
    (2, '000102', now() - interval '2 days', 'OUT1', 'HO1', 'P000013', 'MARY JOSEPH', 'F', 'VI', 'R', 'O', 'D02', 'N', 'Y', 'Report needed today'),
    (3, '000103', now() - interval '1 day', 'OUT1', 'HO1', 'P000014', 'AHMED ALI', 'M', 'VV', 'I', 'I', 'D01', 'N', 'N', NULL),
    (4, '000104', now() - interval '2 hours', 'OUT1', 'HO1', 'P000015', 'SITA DEVI', 'F', 'GN', 'C', 'O', 'D02', 'Y', 'N', NULL);
INSERT INTO billdetl (bmc_slno, bmc_cnt, pd_code, prodesc, remarks, techinstns) VALUES
    (1, 1, 'XR01', NULL, 'Cough for two weeks', NULL),
    (2, 1, 'CT01', 'CT brain plain', 'Headache, giddiness', 'Plain study'),
    (2, 2, 'US01', NULL, NULL, NULL),
    (3, 1, 'CT02', 'CT abdomen with contrast', 'Pain abdomen', 'Check creatinine first'),
    (4, 1, 'XR02', NULL, 'Fall, knee swelling', NULL);
