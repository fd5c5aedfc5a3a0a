-- The CRM tables that the Patient Search page reads. Safe to run again.
CREATE TABLE IF NOT EXISTS patient (
    ptno          varchar(10) PRIMARY KEY,
    ptfullname    varchar(100) NOT NULL,
    ptgender      varchar(1),
    ptdob         date,
    ptmobile      varchar(25),
    ptemail       varchar(70),
    ptnationality varchar(40)
);

-- The hospital settings row; hoc_hmsspath is the HIS path.
CREATE TABLE IF NOT EXISTS hospital_config (
    hoc_id       integer PRIMARY KEY,
    hoc_hmsspath varchar(200) NOT NULL
);
INSERT INTO hospital_config (hoc_id, hoc_hmsspath) VALUES (1, '/HIS/') ON CONFLICT DO NOTHING;
