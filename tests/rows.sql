INSERT INTO candidate_master VALUES (1, 'Ann Lee'), (2, 'Bob Ray');
INSERT INTO voter_master VALUES (1, 'one', 'Voter One'), (2, 'two', 'Voter Two'), (3, 'three', 'Voter Three');
INSERT INTO vote_master VALUES (1, 1, 1, '2026-01-02 10:00:00'), (2, 2, 1, '2026-01-03 10:00:00'), (3, 3, 2, '2026-01-04 10:00:00');
