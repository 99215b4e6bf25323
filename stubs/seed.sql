-- Stand-in rows: what the wider system's master screens would enter (hospital, patient types,
-- titles, doctors, fees, sessions, triage, banks) and a few sample patients. Dates are relative to
-- the day the rows are loaded.

INSERT INTO hospital (mh_code, mhc_name, mhn_decimal, mhc_docwiseregren) VALUES ('MH01', 'City Hospital', 2, 'N');

INSERT INTO fee_head (pd_code, pdc_desc) VALUES ('REG', 'Registration'), ('CON', 'Consultation'), ('REN', 'Renewal'),
    ('ADV', 'Advance'), ('MLC', 'Medico-legal'), ('SPL', 'Special');

INSERT INTO patient_type (pt_code, ptc_desc, ptc_feetype, ptc_addregfee, ptn_disper) VALUES
    ('GEN', 'General', 'N', 'Y', 0), ('STF', 'Staff', 'N', 'N', 10), ('INS', 'Insurance', 'N', 'Y', 0);

INSERT INTO op_settings (reg_pd_code, con_pd_code, ren_pd_code, adv_pd_code, mlc_pd_code, spl_pd_code, dob_autocal, opn_renprd,
    opc_rentype, opc_nation, opn_backdays, opc_backdayseditmode, opc_tokenortime, opc_regtype, pt_code, opn_crsdays)
VALUES ('REG', 'CON', 'REN', 'ADV', 'MLC', 'SPL', 'Y', 365, 'D', 'Indian', 3, 'D', 'N', 'O', 'GEN', 30);

INSERT INTO op_fee (mh_code, opn_regfee, opn_renfee, opn_advfee, opn_splfee) VALUES ('MH01', 100, 50, 0, 0);

INSERT INTO opd (opd_code, opdc_desc, pt_code) VALUES ('OPD1', 'Casualty', 'GEN');

INSERT INTO salutation (sa_code, sac_alias, sac_sex) VALUES ('MR', 'Mr.', 'M'), ('MRS', 'Mrs.', 'F'), ('MS', 'Ms.', 'F'), ('MST', 'Master', 'M');

INSERT INTO visit_type (vsc_type, vsc_desc) VALUES ('CA', 'Casualty'), ('GN', 'General');

INSERT INTO bank (bkc_code, bkc_desc) VALUES ('BK01', 'State Bank'), ('BK02', 'City Bank');

INSERT INTO bank_paytype (bp_code, bpc_paytypes, bpc_type) VALUES ('BP01', 'Bank transfer', 'B'), ('BP02', 'Wallet', 'W');

INSERT INTO swipe_machine (sw_code, swc_desc, bkc_code) VALUES ('SW01', 'Counter 1 card machine', 'BK01'), ('SW02', 'Counter 2 card machine', 'BK02');

INSERT INTO triage (triage_default, triage_name, color, trn_sort) VALUES ('I', 'Immediate', '#e53935', 1), ('O', 'Observation', '#fb8c00', 2),
    ('W', 'Wait', '#fdd835', 3), ('D', 'Dismiss', '#43a047', 4), ('E', 'Expectant', '#212121', 5);

INSERT INTO department (dp_code, dpc_desc) VALUES ('GM', 'General Medicine'), ('OR', 'Orthopaedics');

INSERT INTO doctor (do_code, doc_name, dp_code, don_confirst, don_crconsult, don_renfee, don_regrenperiod, doc_regrenprdtype, doc_noncon) VALUES
    ('D001', 'Dr. Asha Menon', 'GM', 300, 200, 0, 30, 'D', ''),
    ('D002', 'Dr. Ravi Kumar', 'OR', 400, 0, 75, 1, 'M', ''),
    ('D003', 'Dr. Meera Das', 'GM', 250, 0, 0, 30, 'D', ''),
    ('D004', 'Dr. Arun Varma', 'OR', 350, 0, 0, 30, 'D', 'Monday Tuesday Wednesday Thursday Friday Saturday Sunday');

INSERT INTO con_session (cs_code, csc_desc) VALUES ('S1', 'Morning'), ('S2', 'Evening');

INSERT INTO doctor_session (do_code, cs_code, mh_code) VALUES ('D001', 'S1', 'MH01'), ('D001', 'S2', 'MH01'), ('D002', 'S1', 'MH01'),
    ('D003', 'S1', 'MH01'), ('D004', 'S1', 'MH01');

INSERT INTO consulting_room (crc_code, crc_desc) VALUES ('R1', 'Room 1'), ('R2', 'Room 2');

-- Dr. Meera Das is on leave around the day the rows are loaded.
INSERT INTO doctor_leave (do_code, mh_code, lvd_from, lvd_to) VALUES ('D003', 'MH01', current_date - 1, current_date + 30);

-- Token 2 of Dr. Ravi Kumar's morning session is kept back.
INSERT INTO token_block (do_code, cs_code, mh_code, tbn_token) VALUES ('D002', 'S1', 'MH01', 2);

INSERT INTO financial_year (fy_code, fyd_from, fyd_to)
SELECT y || '-' || (y + 1), make_date(y, 4, 1), make_date(y + 1, 3, 31) FROM generate_series(2020, 2035) AS y;

INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptc_middlename, ptc_sex, ptd_dob, ptd_date, ptd_renw, pt_code, ptc_type,
    ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_region, ptc_regioncode, ptc_nationality, ptc_nationalcode, ptc_mobile, ptc_lophone, ptc_stop, ptc_stopmsg) VALUES
    ('0000000001', 'MH01', 'MR', 'Ramesh', 'Nair', 'Male', '1980-05-10', '2024-01-10', current_date - 30, 'GEN', 'C',
     '12 Palm Street', 'Ernakulam', 'Near Market', 'Kochi', 'Kochi', 'KOC', 'Indian', 'IN', '9847000001', '0484200001', 'N', NULL),
    ('0000000002', 'MH01', 'MRS', 'Lakshmi', 'Pillai', 'Female', '1975-11-02', '2023-06-01', current_date - 400, 'GEN', 'C',
     '4 Lake Road', 'Thrissur', '', '', 'Thrissur', 'TCR', 'Indian', 'IN', '9847000002', '', 'N', NULL),
    ('0000000003', 'MH01', 'MR', 'Joseph', 'Mathew', 'Male', '1940-02-20', '2022-03-15', current_date - 100, 'GEN', 'C',
     '8 Hill View', 'Kottayam', '', '', 'Kottayam', 'KTM', 'Indian', 'IN', '9847000003', '', 'N', NULL),
    ('0000000004', 'MH01', 'MS', 'Anita', 'George', 'Female', '1990-07-07', '2023-09-09', current_date - 20, 'GEN', 'C',
     '3 Beach Lane', 'Alappuzha', '', '', 'Alappuzha', 'ALP', 'Indian', 'IN', '9847000004', '', 'Y', 'Unpaid bills'),
    ('0000000005', 'MH01', 'MR', 'Suresh', 'Babu', 'Male', '1985-12-25', '2024-02-02', current_date - 10, 'GEN', 'C',
     '21 Temple Road', 'Kollam', '', '', 'Kollam', 'KLM', 'Indian', 'IN', '9847000005', '', 'N', NULL),
    ('0000000006', 'MH01', 'MRS', 'Fathima', 'Rahman', 'Female', NULL, '2024-04-04', current_date - 5, 'STF', 'C',
     '9 Market Road', 'Kozhikode', '', '', 'Kozhikode', 'KZD', 'Indian', 'IN', '9847000006', '', 'N', NULL);

UPDATE patient SET ptn_yearage = 40, ptn_monthage = 2, ptn_dayage = 0 WHERE pt_no = '0000000006';

INSERT INTO death_register (pt_no, drd_date) VALUES ('0000000003', current_date - 2);

INSERT INTO pharmacy_due (pt_no, mh_code, phn_due) VALUES ('0000000005', 'MH01', 250);
