-- Tables of the EMR database that the certificate part reads and writes, in their plainest form.
-- Dates are yyyyMMdd text: the code writes '' into them.
CREATE DATABASE IF NOT EXISTS dalsanix DEFAULT CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS smartcms DEFAULT CHARACTER SET utf8mb4;
USE dalsanix;

CREATE TABLE IF NOT EXISTS setup (
  su_kwamok VARCHAR(2) NOT NULL,
  su_no VARCHAR(3) NOT NULL,
  su_value VARCHAR(200) NOT NULL DEFAULT '',
  PRIMARY KEY (su_kwamok, su_no)
);

CREATE TABLE IF NOT EXISTS member (
  user_id VARCHAR(20) NOT NULL PRIMARY KEY,
  user_name VARCHAR(40) NOT NULL DEFAULT '',
  user_bu VARCHAR(2) NOT NULL DEFAULT '',
  user_jinchal VARCHAR(10) NOT NULL DEFAULT '',
  user_part VARCHAR(1) NOT NULL DEFAULT '0',
  user_jungji VARCHAR(8) NOT NULL DEFAULT '99991231',
  user_certid VARCHAR(20) NOT NULL DEFAULT '',
  user_certssn VARCHAR(20) NOT NULL DEFAULT '',
  user_certdn VARCHAR(500) NOT NULL DEFAULT '',
  user_certnumber VARCHAR(64) NOT NULL DEFAULT '',
  user_certdate VARCHAR(8) NOT NULL DEFAULT '',
  user_certsymd VARCHAR(8) NOT NULL DEFAULT '',
  user_certeymd VARCHAR(8) NOT NULL DEFAULT '',
  user_certstatus VARCHAR(1) NOT NULL DEFAULT ''
);

CREATE TABLE IF NOT EXISTS doctor (
  doctor_saup VARCHAR(2) NOT NULL,
  doctor_code VARCHAR(10) NOT NULL,
  doctor_myung VARCHAR(40) NOT NULL DEFAULT '',
  doctor_ymd VARCHAR(8) NOT NULL DEFAULT '',
  doctor_jungji VARCHAR(8) NOT NULL DEFAULT '',
  PRIMARY KEY (doctor_saup, doctor_code)
);

CREATE TABLE IF NOT EXISTS kt (
  kt_code VARCHAR(10) NOT NULL PRIMARY KEY,
  kt_myung VARCHAR(60) NOT NULL DEFAULT ''
);

CREATE TABLE IF NOT EXISTS bsbase (
  bsb_index INT NOT NULL,
  bsb_station VARCHAR(10) NOT NULL,
  bsb_stationname VARCHAR(60) NOT NULL DEFAULT '',
  PRIMARY KEY (bsb_index, bsb_station)
);

-- Signature rows, one table per year (emrcertYYYY).
CREATE TABLE IF NOT EXISTS emrcert2026 (
  ec_auto INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ec_index VARCHAR(2) NOT NULL,
  ec_ymd VARCHAR(8) NOT NULL,
  ec_chart VARCHAR(10) NOT NULL DEFAULT '',
  ec_jinchal VARCHAR(10) NOT NULL DEFAULT '',
  ec_user VARCHAR(20) NOT NULL DEFAULT '',
  ec_check VARCHAR(1) NOT NULL DEFAULT '',
  ec_dc VARCHAR(1) NOT NULL DEFAULT '',
  ec_data MEDIUMTEXT,
  ec_sign MEDIUMTEXT
);
CREATE TABLE IF NOT EXISTS emrcert2027 LIKE emrcert2026;

-- Certificates kept by the certificate-management server of path "2".
CREATE TABLE IF NOT EXISTS smartcms.kms_cert (
  user_id VARCHAR(20) NOT NULL PRIMARY KEY,
  dn VARCHAR(500) NOT NULL DEFAULT '',
  valid_from DATETIME,
  valid_to DATETIME,
  serial VARCHAR(64) NOT NULL DEFAULT '',
  reg_date DATETIME
);
