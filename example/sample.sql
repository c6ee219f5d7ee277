-- Sample clinic data for the example runs; tools/start.sh loads it once, when it creates the databases.
USE clinic;
INSERT INTO users (user_id, user_name) VALUES ('admin', '관리자');
INSERT INTO wj (wj_chart, wj_suname, wj_jumin, wj_birthday) VALUES
  ('00000001', '홍길동', '8001011234567', '19800101'), ('00000002', '김영희', '9002022345678', '19900202');
INSERT INTO doctor (doctor_saup, doctor_code, doctor_kwamok, doctor_myung, doctor_name, doctor_meonheo, doctor_ymd, doctor_jungji) VALUES
  ('01', '01', '', '1진료실', '김한의', '12345', '20200101', ''),
  ('01', '02', '80', '2진료실', '박한의', '23456', '20200101', '');
INSERT INTO bh (bh_chart, bh_yuhyung, bh_chymd, bh_acceptno) VALUES ('00000001', '07', '20261201', '2026123456');
INSERT INTO jk (jk_yscode, jk_ycode, jk_ymd) VALUES ('C0001', '40701', '20200101');
INSERT INTO herbsrx (rx_chart, rx_yuhyung, rx_gongsang, rx_ymd, rx_yoyangkiho, rx_pr_meonheo, rx_weibgu, rx_sim, rx_chongto,
  rx_skcode, rx_skgubun, rx_code, rx_gubun, rx_gu) VALUES
  ('00000001', '04', '', '20261216', '12345678', '12345', '2', 'Y', 10, 'U2231', '1', '1', '1', '1');
INSERT INTO hcheopdata (cd_jrauto, cd_saup, cd_chart, cd_ymd, cd_acceptno, cd_chongto, cd_cheop, cd_chcode, cd_myung, cd_skcode, cd_skgubun,
  cd_skname, cd_tangjeon, cd_bangje, cd_byeonjeung, cd_agree, cd_status, cd_dc, cd_inuser) VALUES
  (2, '01', '00000001', '20261216', '2026123456', 10, 20, 'H001', '소시호탕', 'S134', '1', '목의 염좌', '1', '01', 'B01', '1', '0', '0', 'admin');
INSERT INTO hcheopdatalist (cdl_cdauto, cdl_sungbun, cdl_yakje, cdl_volumn) VALUES (1, 'H0101', '시호', 8), (1, 'H0102', '황금', 3);
USE mis01;
INSERT INTO jr202612 (jr_saup, jr_weibgu, jr_chart, jr_yuhyung, jr_jinchal, jr_ymd, jr_suname, jr_sex, jr_birthday, jr_age, jr_jumin,
  jr_jongbl, jr_gongsang, jr_dc) VALUES
  ('01', '2', '00000001', '04', '01', '20261216', '홍길동', 'M', '19800101', '46', '8001011234567', '', '', '0'),
  ('01', '2', '00000001', '07', '01', '20261216', '홍길동', 'M', '19800101', '46', '8001011234567', '', '', '0');
INSERT INTO jy202612 (jy_saup, jy_chart, jy_ymd, jy_yuhyung, jy_weibgu, jy_jinchal, jy_hcode, jy_mcode, jy_gu, jy_yscode, jy_myung,
  jy_chongto, jy_ilto, jy_dc) VALUES
  ('01', '00000001', '20261216', '04', '2', '01', '04', '53', '', 'C0001', '추나요법', 1, 1, '0');
