CREATE TABLE voter_master (voter_id INTEGER PRIMARY KEY, voter_user_name TEXT, voter_name TEXT);
CREATE TABLE vote_master (vote_id INTEGER PRIMARY KEY, voter_id INTEGER, c_id INTEGER, dt_created DATETIME);
CREATE TABLE candidate_master (c_id INTEGER PRIMARY KEY, c_name TEXT);
