-- Tables read and written by the discharge diagnosis page's business classes (PostgreSQL).
-- Loading it again leaves existing tables and rows as they are.

CREATE TABLE IF NOT EXISTS doctors (
    do_code text PRIMARY KEY,
    doc_name text NOT NULL
);

CREATE TABLE IF NOT EXISTS doctor_settings (
    do_code text PRIMARY KEY REFERENCES doctors,
    show_all_diagnosis boolean NOT NULL DEFAULT false,
    display_op_consult_to_ds char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE IF NOT EXISTS users (
    us_code text PRIMARY KEY,
    us_name text NOT NULL,
    ho_code text NOT NULL,
    mrd_verify char(1) NOT NULL DEFAULT 'N'
);

-- Menus granted to a user, with the rights on each.
CREATE TABLE IF NOT EXISTS user_menus (
    ho_code text NOT NULL,
    us_code text NOT NULL REFERENCES users,
    module text NOT NULL,
    menu_id text NOT NULL,
    cmenu_uniqueid text NOT NULL,
    nadd integer NOT NULL DEFAULT 1,
    nedit integer NOT NULL DEFAULT 1,
    ndelete integer NOT NULL DEFAULT 1,
    PRIMARY KEY (ho_code, us_code, module, menu_id)
);

CREATE TABLE IF NOT EXISTS patients (
    pt_no text PRIMARY KEY,
    pt_name text NOT NULL,
    dob date NOT NULL
);

CREATE TABLE IF NOT EXISTS admissions (
    ip_no text PRIMARY KEY,
    pt_no text NOT NULL REFERENCES patients,
    admit_date timestamp NOT NULL,
    disc_date timestamp,
    ins_code text
);

CREATE TABLE IF NOT EXISTS icd_master (
    icd_code text PRIMARY KEY,
    icd_desc text NOT NULL,
    icd_version text NOT NULL DEFAULT '10',
    dgcat_code text
);

-- Present on admission (POA) codes.
CREATE TABLE IF NOT EXISTS poa_master (
    pa_code text PRIMARY KEY,
    pac_desc text NOT NULL
);

-- ICD codes an insurance does not cover.
CREATE TABLE IF NOT EXISTS icd_exclusions (
    ins_code text NOT NULL,
    icd_code text NOT NULL,
    PRIMARY KEY (ins_code, icd_code)
);

-- One row: the insurance desk's settings.
CREATE TABLE IF NOT EXISTS insurance_settings (
    id integer PRIMARY KEY DEFAULT 1 CHECK (id = 1),
    inc_diagmandatory char(1) NOT NULL DEFAULT 'N'
);
INSERT INTO insurance_settings (id) VALUES (1) ON CONFLICT DO NOTHING;

-- In-patient (ip_no set) and out-patient (ip_no null) consultations.
CREATE TABLE IF NOT EXISTS consultations (
    tr_no serial PRIMARY KEY,
    pt_no text NOT NULL REFERENCES patients,
    ip_no text REFERENCES admissions,
    do_code text NOT NULL REFERENCES doctors,
    visit_date timestamp NOT NULL DEFAULT now(),
    other_diagnosis text,
    complaints text
);

CREATE TABLE IF NOT EXISTS consultation_diagnoses (
    tr_no integer NOT NULL REFERENCES consultations,
    icd_code text NOT NULL REFERENCES icd_master,
    icd_version text,
    icd_level integer NOT NULL DEFAULT 2,
    icd_type integer NOT NULL DEFAULT 1,
    dgcat_code text,
    pa_code text
);

CREATE TABLE IF NOT EXISTS discharge_summaries (
    ds_slno serial PRIMARY KEY,
    ip_no text NOT NULL REFERENCES admissions,
    pt_no text NOT NULL,
    do_code text NOT NULL,
    cv_slno text,
    tr_slno text,
    dsc_diagnosis text,
    dsc_seniorresident text,
    dsc_approval char(1) NOT NULL DEFAULT 'N',
    ipd_date timestamp,
    ipd_disc timestamp,
    day_age integer,
    month_age integer,
    year_age integer,
    us_code text,
    saved_by text,
    module_no text,
    complaints text
);

-- The diagnoses of a summary, kept apart per module ('' the doctor's, else the insurance desk's).
CREATE TABLE IF NOT EXISTS discharge_diagnoses (
    ds_slno integer NOT NULL REFERENCES discharge_summaries,
    module text NOT NULL DEFAULT '',
    icd_code text NOT NULL,
    icd_version text,
    icd_level integer,
    icd_type integer,
    dgcat_code text,
    do_code text,
    us_code text,
    pa_code text,
    datafrom text,
    ip_no text,
    pt_no text,
    ddc_verify char(1) NOT NULL DEFAULT 'N',
    ddc_verifyuscode text,
    ddc_verifydate timestamp
);

-- Who has a discharge summary open: one user at a time.
CREATE TABLE IF NOT EXISTS ds_open_users (
    ip_no text NOT NULL,
    cv_slno text NOT NULL,
    user_open text NOT NULL,
    PRIMARY KEY (ip_no, cv_slno)
);

CREATE OR REPLACE FUNCTION icd_excluded(p_ip_no text, p_icd_code text) RETURNS boolean AS $$
    SELECT EXISTS (SELECT 1 FROM admissions a JOIN icd_exclusions e ON e.ins_code = a.ins_code
                   WHERE a.ip_no = p_ip_no AND e.icd_code = p_icd_code)
$$ LANGUAGE sql STABLE;
