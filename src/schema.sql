-- Proxy listings: frmMain takes tbl_iplisting_demo's rows in turn, Form1 adds to tbl_iplisting.
CREATE DATABASE IF NOT EXISTS app_database;
USE app_database;
CREATE TABLE IF NOT EXISTS tbl_iplisting_demo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ipaddress VARCHAR(64) NOT NULL,
  portaddress VARCHAR(16) NOT NULL,
  country VARCHAR(64) NOT NULL DEFAULT '',
  speed VARCHAR(16) NOT NULL DEFAULT '',
  working VARCHAR(8) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS tbl_iplisting LIKE tbl_iplisting_demo;
