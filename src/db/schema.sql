-- The EMR database as the Death Details page uses it, with a small seed to try the page on
CREATE TABLE doctors (do_code text PRIMARY KEY, do_name text NOT NULL);
CREATE TABLE users (user_code text PRIMARY KEY, user_name text NOT NULL);
CREATE TABLE ip_admission (ip_no text PRIMARY KEY, pt_no text NOT NULL, admit_date timestamp NOT NULL);
CREATE TABLE discharge_summary (
    ip_no text NOT NULL REFERENCES ip_admission, cv_slno text NOT NULL, tr_slno text, do_code text,
    dsc_approval text NOT NULL DEFAULT 'N', user_open text, PRIMARY KEY (ip_no, cv_slno));
CREATE TABLE death_details (
    dr_slno serial PRIMARY KEY, pt_no text NOT NULL, ip_no text NOT NULL, ipop text, drd_death timestamp NOT NULL, drd_date date,
    drc_decdocode text, ad_docode text, drc_type text NOT NULL, drc_antecedent_cause text, drc_underlying_cause text,
    drc_datafrom text, user_code text, drc_cancel text NOT NULL DEFAULT 'N', cancel_user text);

INSERT INTO doctors VALUES ('D001', 'Dr. Anil Kumar'), ('D002', 'Dr. Beena Thomas'), ('D003', 'Dr. Charles Mathew');
INSERT INTO users VALUES ('U01', 'Nurse Deepa'), ('U02', 'Dr. Ravi');
INSERT INTO ip_admission VALUES ('IP1001', 'PT5001', '2026-11-02 09:30:00'), ('IP1002', 'PT5002', '2026-11-20 16:45:00');
INSERT INTO discharge_summary (ip_no, cv_slno, dsc_approval) VALUES ('IP1001', '1', 'N'), ('IP1002', '1', 'Y');
