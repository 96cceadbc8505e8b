-- Schema of the SSI page and its masters; safe to run again.
CREATE TABLE IF NOT EXISTS doctor_master (
    do_code varchar(20) PRIMARY KEY,
    doc_name varchar(100) NOT NULL,
    ho_code varchar(20) NOT NULL
);
CREATE TABLE IF NOT EXISTS nurse_master (
    nr_slno integer PRIMARY KEY,
    nr_name varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS surgery_master (
    src_code varchar(20) NOT NULL,
    src_desc varchar(200) NOT NULL,
    src_type varchar(10) NOT NULL DEFAULT '',
    ho_code varchar(20) NOT NULL,
    PRIMARY KEY (ho_code, src_code)
);
CREATE TABLE IF NOT EXISTS surgical_site_infection (
    sin_slno serial PRIMARY KEY,
    sic_mhcode varchar(20), sic_docode varchar(20), sic_uscode varchar(20),
    sic_ptno varchar(30), sic_ipno varchar(30), sic_pdcode varchar(20),
    sid_pddate timestamp, sic_event char(1),
    sic_drainage char(1), sic_pain char(1), sic_localized char(1), sic_redness char(1), sic_fever char(1),
    sic_incision char(1), sic_wound char(1), sic_abscess char(1), sic_hepothermia char(1),
    sic_positiveculture char(1), sic_positiveblood char(1), sic_bloodculturenotdone char(1),
    sic_organismsnotdetect char(1), sic_detect char(1), sic_surgerytype char(1),
    sic_surgeryduration varchar(50), sic_redo varchar(50), sic_prostheticimplant char(1),
    sic_multiprocedures char(1), sic_pagemode integer,
    sic_riskfactordm varchar(50), sic_glycosylatedhb varchar(50), sic_obesity varchar(50), sic_anemia varchar(50),
    sic_concurrentinfect varchar(50), sic_preoperativestay varchar(50), sic_hairremoval varchar(50),
    sic_surgeryroutine varchar(50), sic_obstetrics varchar(50), sic_antiprophylaxis varchar(50),
    sic_prophylaxistiming varchar(50),
    sic_surgicaldocteam varchar(1000), sic_surgicalnurseteam varchar(1000), sic_anaesthesiateam varchar(1000),
    sid_onsetdate timestamp,
    sic_patienthistory varchar(1000), sic_antibiogram varchar(1000), sic_readmission varchar(1000),
    sic_patientoutcome varchar(1000)
);
CREATE INDEX IF NOT EXISTS surgical_site_infection_admission ON surgical_site_infection (sic_ptno, sic_ipno, sic_docode);
