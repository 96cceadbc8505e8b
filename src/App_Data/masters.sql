-- The hospital's master data (two hospitals, H1 and H2); safe to run again.
INSERT INTO doctor_master (do_code, doc_name, ho_code) VALUES
    ('D1', 'Dr. Anil Kumar', 'H1'),
    ('D2', 'Dr. Beena Thomas', 'H1'),
    ('D3', 'Dr. Charles Mathew', 'H1'),
    ('D4', 'Dr. Deepa Nair', 'H2'),
    ('D5', 'Dr. Eapen Joseph', 'H2')
ON CONFLICT DO NOTHING;
INSERT INTO nurse_master (nr_slno, nr_name) VALUES
    (1, 'Sr. Fathima'),
    (2, 'Sr. Gracy'),
    (3, 'Br. Harish')
ON CONFLICT DO NOTHING;
INSERT INTO surgery_master (src_code, src_desc, src_type, ho_code) VALUES
    ('S1', 'Appendicectomy', 'G', 'H1'),
    ('S2', 'Laparoscopic Cholecystectomy', 'G', 'H1'),
    ('S3', 'Total Knee Replacement', 'O', 'H1'),
    ('S4', 'Lower Segment Caesarean Section', 'OB', 'H1'),
    ('S1', 'Hernia Repair', 'G', 'H2')
ON CONFLICT DO NOTHING;
