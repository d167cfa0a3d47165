-- Sample rows that the rest of the EMR would hold, for trying the certificate program.
-- Hospital 01 (요양기관 12345678), path "2" chosen by setup 00/180 (third character).
USE dalsanix;
DELETE FROM setup; DELETE FROM member; DELETE FROM doctor; DELETE FROM kt; DELETE FROM bsbase;
DELETE FROM smartcms.kms_cert;
INSERT INTO setup (su_kwamok, su_no, su_value) VALUES
 ('00','180','002'), ('00','189',''), ('00','190',''), ('00','191',''), ('00','192',''), ('00','193',''),
 ('01','001','12345678'), ('01','005','달사병원'), ('01','006','홍길동'), ('01','008','02-123-4567'),
 ('01','009','02-123-4568'), ('01','011','123-456'), ('01','012','서울시 중구 세종대로 1'),
 ('01','069','8001011234567'), ('01','080','N');
INSERT INTO doctor (doctor_saup, doctor_code, doctor_myung, doctor_ymd, doctor_jungji) VALUES
 ('01','D01','김의사','20200101',''), ('01','D02','이의사','20200101','');
INSERT INTO kt (kt_code, kt_myung) VALUES ('1806','진료부'), ('1807','간호부'), ('1811','검사부'), ('1901','병동간호');
INSERT INTO bsbase (bsb_index, bsb_station, bsb_stationname) VALUES (1,'S1','검사실');
INSERT INTO member (user_id, user_name, user_bu, user_jinchal, user_part, user_jungji) VALUES
 ('doc01','김의사','06','D01','9','99991231'), ('doc02','이의사','06','D02','0','99991231'),
 ('nurse01','박간호','07','01','8','99991231'), ('lab01','최검사','11','S1','0','99991231'),
 ('old01','정퇴직','07','01','0','20240101'), ('old02','한중지','06','D02','0','20250630');
