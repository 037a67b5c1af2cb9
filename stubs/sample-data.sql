-- Sample data standing in for the rest of the hospital system's records (hospital, users and rights,
-- patients, admissions and beds, insurance, pre-approval requests). Loaded after src/Database/schema.sql.
INSERT INTO hospital VALUES ('H01', 'Sample Hospital', 2, '/docs', 'Y', 'ftp://127.0.0.1:2121', 'ftpuser', 'ftppass');

INSERT INTO users VALUES ('ADMIN', 'Asha Admin'), ('CLERK', 'Carl Clerk'), ('DOC01', 'Dr. Rao');
INSERT INTO user_menu VALUES ('H01', 'ADMIN', 'IN', 'ALLOW_APPROVED_AMOUNT');

INSERT INTO patient VALUES
    ('PT0001', 'Mr.', 'John Op'),
    ('PT0002', 'Mrs', 'Mary Ward'),
    ('PT0003', 'Mr.', 'Ravi Icu'),
    ('PT0004', 'Ms.', 'Nina Nobed'),
    ('PT0005', 'Mr.', 'Omar Query'),
    ('PT0006', 'Mrs', 'Ann Approved');

-- PT0002 lies in a bed of class GEN with no credit limit yet, PT0003 in class ICU with one; PT0004 has no bed now.
INSERT INTO ip_admission VALUES
    ('IP0002', 'PT0002', 'B-101', 'GEN'),
    ('IP0003', 'PT0003', 'B-201', 'ICU'),
    ('IP0004', 'PT0004', NULL, NULL);
INSERT INTO ip_credit_limit (ip_no, cu_code, credit_limit, ins_code, ho_code, ins_slno, edit_user)
    VALUES ('IP0003', 'ICU', 5000, 'INS01', 'H01', 3, 'ADMIN');

INSERT INTO patient_insurance (ins_slno, pt_no, pat_type, ip_no, ins_code, ins_desc, tpa_name, policy_name, policy_type, policy_no) VALUES
    (1, 'PT0001', 'OP', NULL, 'INS01', 'Good Health Insurance', 'Medi Assist TPA', 'Family Care', 'I', 'POL-1001'),
    (2, 'PT0002', 'IP', 'IP0002', 'INS01', 'Good Health Insurance', 'Medi Assist TPA', 'Corporate Shield', 'G', 'POL-2002'),
    (3, 'PT0003', 'IP', 'IP0003', 'INS02', 'Safe Life Insurance', NULL, 'Critical Care', 'I', 'POL-3003'),
    (4, 'PT0004', 'IP', 'IP0004', 'INS02', 'Safe Life Insurance', 'Care TPA', 'Senior Plan', 'I', 'POL-4004'),
    (5, 'PT0005', 'OP', NULL, 'INS01', 'Good Health Insurance', 'Medi Assist TPA', 'Family Care', 'G', 'POL-5005'),
    (6, 'PT0006', 'OP', NULL, 'INS01', 'Good Health Insurance', 'Medi Assist TPA', 'Family Care', 'I', 'POL-6006');
SELECT setval('patient_insurance_ins_slno_seq', 6);

INSERT INTO pre_request (prereq_slno, ins_slno, do_code, doctor_name, req_date, req_amount, no_of_days, bed_no, reason, sremark,
        ext_status, ext_date, ext_amount, ext_stay_days, status, approve_code, appr_date, appr_remarks, appr_amount, appr_user, qask, rply, query_ask_to) VALUES
    (1, 1, 'DOC01', 'Dr. Rao', '2026-12-01', 1500, 1, NULL, 'Day-care procedure', 'Please approve', 'N', NULL, NULL, NULL, 'P', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    (2, 2, 'DOC01', 'Dr. Rao', '2026-12-02', 20000, 4, 'B-101', 'Appendectomy', NULL, 'N', NULL, NULL, NULL, 'P', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    (3, 3, 'DOC01', 'Dr. Rao', '2026-12-03', 45000, 6, 'B-201', 'Cardiac monitoring', NULL, 'N', NULL, NULL, NULL, 'P', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    (4, 4, 'DOC01', 'Dr. Rao', '2026-12-04', 12000, 3, 'B-105', 'Observation', NULL, 'Y', '2026-12-07', 8000, 2, 'P', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    (5, 5, 'DOC01', 'Dr. Rao', '2026-12-05', 3000, 1, NULL, 'MRI scan', NULL, 'N', NULL, NULL, NULL, 'Q', NULL, NULL, NULL, NULL, NULL, 'Send the MRI referral', NULL, 'D'),
    (6, 6, 'DOC01', 'Dr. Rao', '2026-12-06', 2500, 1, NULL, 'Endoscopy', NULL, 'N', NULL, NULL, NULL, 'A', 'APR-600', '2026-12-08', 'Approved in full', 2500, 'ADMIN', NULL, NULL, NULL);
SELECT setval('pre_request_prereq_slno_seq', 6);

INSERT INTO pre_request_doc (prereq_slno, idn_sequence, filepath, idc_status) VALUES
    (1, 1, 'referral.txt', 'S'),
    (1, 2, 'estimate.txt', 'S'),
    (2, 1, 'admission-note.txt', 'S'),
    (5, 1, 'mri-order.txt', 'S'),
    (5, 2, 'mri-referral.txt', 'D'),
    (6, 1, 'endoscopy-estimate.txt', 'S'),
    (6, 2, 'approval-letter.txt', 'A');

INSERT INTO pre_request_query (prereq_slno, type, query_type, query, ask_to, filepath, usc_code, qdatetime) VALUES
    (5, 'ASK', 'I', 'Is the MRI urgent?', 'D', NULL, 'CLERK', '2026-12-05 09:00'),
    (5, 'REP', 'I', 'Yes, within the week.', 'D', NULL, 'DOC01', '2026-12-05 10:30'),
    (5, 'ASK', 'E', 'Send the MRI referral', 'D', 'mri-order.txt', 'ADMIN', '2026-12-05 11:15');
