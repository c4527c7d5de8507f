-- The database of the registration form: one row per RFID tag.
CREATE DATABASE IF NOT EXISTS sr2s_db;
USE sr2s_db;

CREATE TABLE IF NOT EXISTS user_data_tbl (
  id VARCHAR(64) NOT NULL PRIMARY KEY,
  full_name VARCHAR(100) NOT NULL,
  company_role VARCHAR(100) NOT NULL,
  schedule_time VARCHAR(50) NOT NULL,
  schedule_day VARCHAR(20) NOT NULL,
  room VARCHAR(50) NOT NULL,
  image LONGBLOB
);
