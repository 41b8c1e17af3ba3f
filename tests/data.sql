-- Test data: patients, visits, admissions, the block list, doctors' settings and users' menu rights.
INSERT INTO salutation VALUES ('MR', 'Mr.'), ('MRS', 'Mrs.');

INSERT INTO patient VALUES
 ('0000000001', 'MR',  'JOHN SMITH', 'M', 45, '1980-12-25', '+96650001', 'JOHN@MAIL.COM', 'INDIAN', 'CIV1001', 'p1.jpg', 'VI', NULL),
 ('0000000002', 'MRS', 'JANE SMITH', 'F', 30, '1995-02-01', '+96650002', 'JANE@MAIL.COM', 'OMANI',  'CIV1002', NULL, 'VV', 'Y'),
 ('0000000003', 'MR',  'AHMED ALI',  'M', 45, '1980-12-25', '+96650003', NULL, 'OMANI', 'CIV1003', NULL, NULL, NULL),
 ('0000000004', 'MR',  'BLOCKED PERSON', 'M', 50, NULL, '+96650004', NULL, NULL, NULL, NULL, NULL, NULL),
 ('P100', NULL, 'LETTER NUMBER', 'F', 20, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL);
INSERT INTO patient (pt_no, ptc_ptname, ptc_sex, ptn_yearage)
 SELECT lpad((100 + n)::text, 10, '0'), 'PAGER ' || chr(64 + n), 'T', 60 FROM generate_series(1, 12) n;

INSERT INTO mrdblockpatient VALUES ('0000000004', 'FAMILY''S DUPLICATE RECORD');

INSERT INTO visitdetl VALUES
 (1, '0000000001', 'D01', localtimestamp - interval '5 days', 11),
 (2, '0000000001', 'D01', localtimestamp - interval '40 days', 12),
 (3, '0000000002', 'D01', localtimestamp - interval '2 days', 13),
 (4, '0000000003', 'D02', localtimestamp - interval '1 day', 14);
INSERT INTO visitdetl SELECT 100 + n, lpad((100 + n)::text, 10, '0'), 'D01', localtimestamp - n * interval '1 hour', n FROM generate_series(1, 12) n;

INSERT INTO ipadmiss VALUES
 ('IP0001', '0000000001', 'D01', localtimestamp - interval '5 days', 21, 31),
 ('IP0002', '0000000002', 'D01', localtimestamp - interval '100 days', 22, 32),
 ('IP0003', '0000000003', 'D03', localtimestamp - interval '200 days', 23, 33);
INSERT INTO ipadmiss SELECT 'IP1' || lpad(n::text, 2, '0'), lpad((100 + n)::text, 10, '0'), 'D01', localtimestamp - n * interval '1 hour', n, n FROM generate_series(1, 12) n;

INSERT INTO doctorsettings VALUES ('D01', false), ('D02', true);

INSERT INTO usermenurights VALUES
 ('H1', 'DOC1', 'WE', 'EMERGENCYVISIT'), ('H1', 'DOC1', 'WE', 'VISITSEARCH'),
 ('H1', 'DOC2', 'WE', 'VISITSEARCH'), ('H1', 'DOC3', 'WE', 'EMERGENCYVISIT'), ('H2', 'DOC2', 'WE', 'EMERGENCYVISIT');
