-- The tests' company: three workers, their contracts (the second worker's July one lies outside
-- the imported May) and two payroll lists.
TRUNCATE cdn.pracidx, cdn.umowy, cdn.umowyczas, cdn.defdokum RESTART IDENTITY;
INSERT INTO cdn.pracidx (pri_kod, pri_nazwisko, pri_imie1, pri_pesel) VALUES
    ('P001', 'Kowalski', 'Jan', '80010112345'), ('P002', 'Nowak', 'Anna', '85020254321'), ('P003', 'Zieliński', 'Adam', '70010100000');
INSERT INTO cdn.umowy (umw_praid, umw_dataod, umw_datado, umw_kwotanastwyp) VALUES
    (1, '2026-01-01', '2026-12-31', 0), (2, '2026-05-01', '2026-05-31', 999), (2, '2026-07-01', '2026-07-31', 999), (3, '2026-03-01', '2026-06-30', 0);
INSERT INTO cdn.defdokum (ddf_klasa, ddf_symbol) VALUES (600, 'LP1'), (600, 'LP2');
