-- Stand-in for the registration and out-patient modules: sample patients, doctors and
-- consultations to try the dialysis request page with. Loaded after src/App_Data/schema.sql.
INSERT INTO PATIENT VALUES
    ('P0001', 'Anand Kumar', 'M', '1962-04-18', '12 Lake Road', 'Kadavanthra', 'Kochi', 'Kerala'),
    ('P0002', 'Mary Joseph', 'F', '1975-09-02', '4 Church Street', NULL, 'Thrissur', 'Kerala'),
    ('P0003', 'Ravi Shankar', 'M', '1950-12-30', '88 MG Road', 'Palarivattom', 'Kochi', NULL);
INSERT INTO DOCTOR VALUES ('D001', 'Suresh Menon'), ('D002', 'Lakshmi Nair'), ('D003', 'Thomas George');
INSERT INTO OP_CONSULT VALUES
    (1001, 'P0001', 'D001', 1, '2026-12-14', 'N'),
    (1002, 'P0002', 'D002', 1, '2026-12-15', 'N'),
    (1003, 'P0001', 'D001', 2, '2026-12-16', 'N'),
    (1004, 'P0003', 'D003', 1, '2026-12-16', 'Y');
INSERT INTO IP_CONSULT VALUES ('IP0001', 'P0003', 'D003', '2026-12-12');
