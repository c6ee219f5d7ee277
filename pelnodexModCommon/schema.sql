CREATE TABLE IF NOT EXISTS chunalist (
  cl_auto BIGINT AUTO_INCREMENT PRIMARY KEY, cl_jrauto DOUBLE DEFAULT 0, cl_jyauto DOUBLE DEFAULT 0,
  cl_saup VARCHAR(100) DEFAULT '', cl_weibgu VARCHAR(100) DEFAULT '', cl_chart VARCHAR(100) DEFAULT '',
  cl_yuhyung VARCHAR(100) DEFAULT '', cl_jinchal VARCHAR(100) DEFAULT '', cl_ymd VARCHAR(100) DEFAULT '',
  cl_seq INT DEFAULT 0, cl_status VARCHAR(100) DEFAULT '', cl_suname VARCHAR(100) DEFAULT '',
  cl_sex VARCHAR(100) DEFAULT '', cl_birthday VARCHAR(100) DEFAULT '', cl_jongbl VARCHAR(100) DEFAULT '',
  cl_gongsang VARCHAR(100) DEFAULT '', cl_acceptno VARCHAR(100) DEFAULT '', cl_yoyangkiho VARCHAR(100) DEFAULT '',
  cl_skcode VARCHAR(255) DEFAULT '', cl_yscode VARCHAR(100) DEFAULT '', cl_ycode VARCHAR(100) DEFAULT '',
  cl_ysmyung VARCHAR(255) DEFAULT '', cl_ilto DOUBLE DEFAULT 0, cl_docname VARCHAR(100) DEFAULT '',
  cl_doclicense VARCHAR(100) DEFAULT '', cl_sdate VARCHAR(100) DEFAULT '', cl_edate VARCHAR(100) DEFAULT '',
  cl_dc VARCHAR(100) DEFAULT '', cl_inuser VARCHAR(100) DEFAULT '', cl_upuser VARCHAR(100) DEFAULT '',
  cl_acuser VARCHAR(100) DEFAULT '', cl_dcuser VARCHAR(100) DEFAULT '', cl_indate VARCHAR(100) DEFAULT '',
  cl_update VARCHAR(100) DEFAULT '', cl_acdate VARCHAR(100) DEFAULT '', cl_dcdate VARCHAR(100) DEFAULT '',
  cl_etc1 VARCHAR(255) DEFAULT '', cl_etc2 VARCHAR(255) DEFAULT '', cl_etc3 VARCHAR(255) DEFAULT '',
  cl_etc4 VARCHAR(255) DEFAULT '', cl_etc5 VARCHAR(255) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS chronicdispatient (
  cdp_auto BIGINT AUTO_INCREMENT PRIMARY KEY, cdp_saup VARCHAR(100) DEFAULT '', cdp_chart VARCHAR(100) DEFAULT '',
  cdp_cycono VARCHAR(100) DEFAULT '', cdp_sno VARCHAR(100) DEFAULT '', cdp_indvinfmYn VARCHAR(100) DEFAULT '',
  cdp_indvInfmagrmtdt VARCHAR(100) DEFAULT '', cdp_cycstepcd VARCHAR(100) DEFAULT '', cdp_patnm VARCHAR(100) DEFAULT '',
  cdp_sextpcd VARCHAR(100) DEFAULT '', cdp_patage VARCHAR(100) DEFAULT '', cdp_patbth VARCHAR(100) DEFAULT '',
  cdp_telno VARCHAR(100) DEFAULT '', cdp_ykiho VARCHAR(255) DEFAULT '', cdp_drnm VARCHAR(100) DEFAULT '',
  cdp_drlcsno VARCHAR(100) DEFAULT '', cdp_chrondscd VARCHAR(100) DEFAULT '', cdp_riskmgmtlxtpcd VARCHAR(100) DEFAULT '',
  cdp_icsnasmstatnm VARCHAR(255) DEFAULT '', cdp_chcasmexecdd VARCHAR(100) DEFAULT '', cdp_patmgmtexecdd VARCHAR(100) DEFAULT '',
  cdp_educnslcnt VARCHAR(100) DEFAULT '', cdp_mntrexecdd VARCHAR(100) DEFAULT '', cdp_usetrm VARCHAR(100) DEFAULT '',
  cdp_regenddd VARCHAR(100) DEFAULT '', cdp_usestadd VARCHAR(100) DEFAULT '', cdp_dc VARCHAR(100) DEFAULT '',
  cdp_inuser VARCHAR(100) DEFAULT '', cdp_upuser VARCHAR(100) DEFAULT '', cdp_dcuser VARCHAR(100) DEFAULT '',
  cdp_indate VARCHAR(100) DEFAULT '', cdp_update VARCHAR(100) DEFAULT '', cdp_dcdate VARCHAR(100) DEFAULT '',
  cdp_etc1 VARCHAR(255) DEFAULT '', cdp_etc2 VARCHAR(255) DEFAULT '', cdp_etc3 VARCHAR(255) DEFAULT '',
  cdp_etc4 VARCHAR(255) DEFAULT '', cdp_etc5 VARCHAR(255) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS birthinfolist (
  bil_auto BIGINT AUTO_INCREMENT PRIMARY KEY, bil_saup VARCHAR(100) DEFAULT '', bil_yoyangkiho VARCHAR(100) DEFAULT '',
  bil_motherjumin VARCHAR(100) DEFAULT '', bil_mothername VARCHAR(100) DEFAULT '', bil_babyjumin VARCHAR(100) DEFAULT '',
  bil_babyname VARCHAR(100) DEFAULT '', bil_babybirthday VARCHAR(100) DEFAULT '', bil_babysex VARCHAR(100) DEFAULT '',
  bil_babygubun VARCHAR(100) DEFAULT '', bil_babyseq VARCHAR(100) DEFAULT '', bil_birthtime VARCHAR(100) DEFAULT '',
  bil_enctype VARCHAR(100) DEFAULT '', bil_status VARCHAR(100) DEFAULT '', bil_cancelreason VARCHAR(255) DEFAULT '',
  bil_dc VARCHAR(100) DEFAULT '', bil_inuser VARCHAR(100) DEFAULT '', bil_upuser VARCHAR(100) DEFAULT '',
  bil_dcuser VARCHAR(100) DEFAULT '', bil_indate VARCHAR(100) DEFAULT '', bil_update VARCHAR(100) DEFAULT '',
  bil_dcdate VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS hcheopdata (
  cd_auto BIGINT AUTO_INCREMENT PRIMARY KEY, cd_jrauto DOUBLE DEFAULT 0, cd_saup VARCHAR(100) DEFAULT '',
  cd_chart VARCHAR(100) DEFAULT '', cd_ymd VARCHAR(100) DEFAULT '', cd_acceptno VARCHAR(100) DEFAULT '',
  cd_chongto DOUBLE DEFAULT 0, cd_cheop DOUBLE DEFAULT 0, cd_chcode VARCHAR(100) DEFAULT '',
  cd_myung VARCHAR(255) DEFAULT '', cd_skcode VARCHAR(100) DEFAULT '', cd_skgubun VARCHAR(100) DEFAULT '',
  cd_skname VARCHAR(255) DEFAULT '', cd_tangjeon VARCHAR(100) DEFAULT '', cd_bangje VARCHAR(100) DEFAULT '',
  cd_byeonjeung VARCHAR(255) DEFAULT '', cd_agree VARCHAR(100) DEFAULT '', cd_reason VARCHAR(255) DEFAULT '',
  cd_chamgo VARCHAR(255) DEFAULT '', cd_notsubmit VARCHAR(100) DEFAULT '', cd_status VARCHAR(100) DEFAULT '',
  cd_dc VARCHAR(100) DEFAULT '', cd_inuser VARCHAR(100) DEFAULT '', cd_upuser VARCHAR(100) DEFAULT '',
  cd_acuser VARCHAR(100) DEFAULT '', cd_indate VARCHAR(100) DEFAULT '', cd_update VARCHAR(100) DEFAULT '',
  cd_acdate VARCHAR(100) DEFAULT '', cd_etc1 VARCHAR(255) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS hcheopdatalist (
  cdl_auto BIGINT AUTO_INCREMENT PRIMARY KEY, cdl_cdauto DOUBLE DEFAULT 0, cdl_sungbun VARCHAR(100) DEFAULT '',
  cdl_yakje VARCHAR(255) DEFAULT '', cdl_volumn DOUBLE DEFAULT 0
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS wj (
  wj_chart VARCHAR(100) PRIMARY KEY, wj_suname VARCHAR(100) DEFAULT '', wj_jumin VARCHAR(100) DEFAULT '',
  wj_birthday VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS doctor (
  doctor_saup VARCHAR(100) DEFAULT '', doctor_code VARCHAR(100) DEFAULT '', doctor_kwamok VARCHAR(100) DEFAULT '',
  doctor_myung VARCHAR(100) DEFAULT '', doctor_name VARCHAR(100) DEFAULT '', doctor_meonheo VARCHAR(100) DEFAULT '',
  doctor_ymd VARCHAR(100) DEFAULT '', doctor_jungji VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS bh (
  bh_chart VARCHAR(100) DEFAULT '', bh_yuhyung VARCHAR(100) DEFAULT '', bh_chymd VARCHAR(100) DEFAULT '',
  bh_acceptno VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS it (
  it_chart VARCHAR(100) DEFAULT '', it_ibymd VARCHAR(100) DEFAULT '', it_teymd VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS jk (
  jk_yscode VARCHAR(100) DEFAULT '', jk_ycode VARCHAR(100) DEFAULT '', jk_ymd VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS herbsrx (
  rx_auto BIGINT AUTO_INCREMENT PRIMARY KEY, rx_chart VARCHAR(100) DEFAULT '', rx_yuhyung VARCHAR(100) DEFAULT '',
  rx_gongsang VARCHAR(100) DEFAULT '', rx_ymd VARCHAR(100) DEFAULT '', rx_yoyangkiho VARCHAR(100) DEFAULT '',
  rx_pr_meonheo VARCHAR(100) DEFAULT '', rx_weibgu VARCHAR(100) DEFAULT '', rx_sim VARCHAR(100) DEFAULT '',
  rx_chongto DOUBLE DEFAULT 0, rx_skcode VARCHAR(100) DEFAULT '', rx_skgubun VARCHAR(100) DEFAULT '',
  rx_code VARCHAR(100) DEFAULT '', rx_gubun VARCHAR(100) DEFAULT '', rx_gu VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS users (
  user_id VARCHAR(100) PRIMARY KEY, user_name VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS jrYYYYMM (
  jr_auto BIGINT AUTO_INCREMENT PRIMARY KEY, jr_saup VARCHAR(100) DEFAULT '', jr_weibgu VARCHAR(100) DEFAULT '',
  jr_chart VARCHAR(100) DEFAULT '', jr_yuhyung VARCHAR(100) DEFAULT '', jr_jinchal VARCHAR(100) DEFAULT '',
  jr_ymd VARCHAR(100) DEFAULT '', jr_suname VARCHAR(100) DEFAULT '', jr_sex VARCHAR(100) DEFAULT '',
  jr_birthday VARCHAR(100) DEFAULT '', jr_age VARCHAR(100) DEFAULT '', jr_jumin VARCHAR(100) DEFAULT '',
  jr_jongbl VARCHAR(100) DEFAULT '', jr_gongsang VARCHAR(100) DEFAULT '', jr_dc VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS jyYYYYMM (
  jy_auto BIGINT AUTO_INCREMENT PRIMARY KEY, jy_saup VARCHAR(100) DEFAULT '', jy_chart VARCHAR(100) DEFAULT '',
  jy_ymd VARCHAR(100) DEFAULT '', jy_yuhyung VARCHAR(100) DEFAULT '', jy_weibgu VARCHAR(100) DEFAULT '',
  jy_jinchal VARCHAR(100) DEFAULT '', jy_hcode VARCHAR(100) DEFAULT '', jy_mcode VARCHAR(100) DEFAULT '',
  jy_gu VARCHAR(100) DEFAULT '', jy_yscode VARCHAR(100) DEFAULT '', jy_ycode VARCHAR(100) DEFAULT '',
  jy_myung VARCHAR(255) DEFAULT '', jy_chongto DOUBLE DEFAULT 0, jy_ilto DOUBLE DEFAULT 0,
  jy_dc VARCHAR(100) DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
