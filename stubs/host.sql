-- Stand-in for the host program's database (not its real schema): only the tables and columns that
-- the plug-in's SQL and the stand-ins in stubs/ read, in their plainest form. The per-saup
-- databases hold the month tables jyYYYYMM (prescriptions) and jrYYYYMM (receptions), made with
-- CREATE TABLE jinryo01.jy202401 LIKE jinryo01.jy (likewise jr), and the diagnoses (js).
CREATE DATABASE IF NOT EXISTS hostdb CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS test CHARACTER SET utf8mb4;
USE hostdb;
CREATE TABLE IF NOT EXISTS setup (su_saup VARCHAR(2) PRIMARY KEY, su_ksetup11 VARCHAR(1) NOT NULL DEFAULT 'N') DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS code (cd_kind VARCHAR(20), cd_code VARCHAR(20), cd_myung VARCHAR(100), PRIMARY KEY (cd_kind, cd_code)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS kt (kt_code VARCHAR(20), kt_hanbang VARCHAR(1) NOT NULL DEFAULT '0', kt_myung VARCHAR(100), PRIMARY KEY (kt_code, kt_hanbang)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS doctor (dr_code VARCHAR(10), dr_saup VARCHAR(2), dr_name VARCHAR(50), dr_kwamok VARCHAR(4),
  dr_symd VARCHAR(8) NOT NULL DEFAULT '', dr_eymd VARCHAR(8) NOT NULL DEFAULT '', PRIMARY KEY (dr_code, dr_symd)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS wj (wj_chart VARCHAR(20) PRIMARY KEY, wj_suname VARCHAR(50), wj_sex VARCHAR(1), wj_birthday VARCHAR(8),
  wj_jumin VARCHAR(14), wj_fymd VARCHAR(8), wj_tel VARCHAR(20), wj_hptel VARCHAR(20)) DEFAULT CHARSET=utf8mb4;
ALTER TABLE wj ADD COLUMN IF NOT EXISTS wj_juso VARCHAR(200) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS wj_tki VARCHAR(200) NOT NULL DEFAULT '';
CREATE TABLE IF NOT EXISTS bohoja (bo_chart VARCHAR(20), bo_seq INT, bo_tel VARCHAR(20), PRIMARY KEY (bo_chart, bo_seq)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS it (it_auto BIGINT AUTO_INCREMENT PRIMARY KEY, it_chart VARCHAR(20), it_suname VARCHAR(50), it_sex VARCHAR(1),
  it_birthday VARCHAR(8), it_fymd VARCHAR(8), it_ibymd VARCHAR(8), it_teymd VARCHAR(8) NOT NULL DEFAULT '', it_etc2 VARCHAR(2) NOT NULL DEFAULT '',
  it_chamgo VARCHAR(200) NOT NULL DEFAULT '', it_dc VARCHAR(1) NOT NULL DEFAULT '0') DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS ich (ch_auto BIGINT AUTO_INCREMENT PRIMARY KEY, ch_itauto BIGINT, ch_chart VARCHAR(20), ch_ibymd VARCHAR(8),
  ch_saup VARCHAR(2), ch_kwamok VARCHAR(4), ch_yuhyung VARCHAR(2), ch_jinchal VARCHAR(10), ch_startymd VARCHAR(8),
  ch_endymd VARCHAR(8) NOT NULL DEFAULT '', ch_gubun VARCHAR(1) NOT NULL DEFAULT '0', ch_jabo VARCHAR(1) NOT NULL DEFAULT '0',
  ch_etc2 VARCHAR(2) NOT NULL DEFAULT '', ch_etc4 VARCHAR(2) NOT NULL DEFAULT '', ch_etc9 VARCHAR(2) NOT NULL DEFAULT '',
  ch_etc12 VARCHAR(2) NOT NULL DEFAULT '', ch_dc VARCHAR(1) NOT NULL DEFAULT '0') DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS bs (bs_dong VARCHAR(3), bs_sil VARCHAR(4), bs_bed VARCHAR(4), bs_symd VARCHAR(8), bs_eymd VARCHAR(8),
  PRIMARY KEY (bs_dong, bs_sil, bs_bed, bs_symd)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS bsh (bsh_auto BIGINT AUTO_INCREMENT PRIMARY KEY, bsh_chart VARCHAR(20), bsh_ibymd VARCHAR(8), bsh_ymd VARCHAR(8),
  bsh_jinchal VARCHAR(10), bsh_bscode VARCHAR(20)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS suga (sg_code VARCHAR(20), sg_symd VARCHAR(8), sg_danga DOUBLE, sg_ycode VARCHAR(20), sg_drugkind VARCHAR(2),
  sg_behavior VARCHAR(1), sg_dementia VARCHAR(1), PRIMARY KEY (sg_code, sg_symd)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS ptsch (pt_auto BIGINT AUTO_INCREMENT PRIMARY KEY, pt_saup VARCHAR(2), pt_ymd VARCHAR(8), pt_chart VARCHAR(20),
  pt_suname VARCHAR(50), pt_sex VARCHAR(1), pt_yuhyung VARCHAR(2), pt_jinchal VARCHAR(10), pt_weibgu VARCHAR(1), pt_basename VARCHAR(50),
  pt_etcname VARCHAR(50), pt_stime VARCHAR(4), pt_etime VARCHAR(4), pt_opername VARCHAR(50), pt_chk VARCHAR(2), pt_etc2 VARCHAR(200),
  pt_yscode VARCHAR(20), pt_ysmyung VARCHAR(200), pt_dc VARCHAR(1) NOT NULL DEFAULT '0') DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS ltcdrglist (ldl_auto BIGINT AUTO_INCREMENT PRIMARY KEY, ldl_saup VARCHAR(2), ldl_chart VARCHAR(20),
  ldl_suname VARCHAR(50), ldl_sex VARCHAR(1), ldl_nai VARCHAR(3), ldl_yuhyung VARCHAR(2), ldl_jinchal VARCHAR(10), ldl_doctorname VARCHAR(50),
  ldl_byungsil VARCHAR(20), ldl_ibymd VARCHAR(8), ldl_startymd VARCHAR(8), ldl_ymd VARCHAR(8), ldl_yoyangkiho VARCHAR(20),
  ldl_index VARCHAR(2) NOT NULL DEFAULT '0', ldl_version VARCHAR(3), ldl_dc VARCHAR(1) NOT NULL DEFAULT '0', ldl_etc4 VARCHAR(20), ldl_etc5 VARCHAR(100),
  ldl_adl INT, ldl_d1 INT, ldl_d2 INT, ldl_d3 INT, ldl_d4 INT, ldl_d5 INT, ldl_d6 INT, ldl_d7 INT, ldl_d8 INT, ldl_d9 INT, ldl_d10 INT,
  ldl_g1_b INT, ldl_g1_c INT, ldl_h22 INT, ldl_h3_a INT, ldl_h3_b1 INT, ldl_e3_b INT) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS csa (csa_saup VARCHAR(2), csa_ym VARCHAR(6), csa_chasu VARCHAR(2), csa_weibgu VARCHAR(1), csa_chart VARCHAR(20),
  csa_yuhyung VARCHAR(2), csa_suname VARCHAR(50), csa_jumin VARCHAR(14)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS tc (tc_saup VARCHAR(2), tc_ym VARCHAR(6), tc_chasu VARCHAR(2), tc_weibgu VARCHAR(1), tc_chart VARCHAR(20),
  tc_yuhyung VARCHAR(2), tc_myung VARCHAR(200), tc_yscode VARCHAR(20), tc_ycode VARCHAR(20), tc_hcode VARCHAR(20), tc_mcode VARCHAR(20),
  tc_toyeo DOUBLE, tc_danga DECIMAL(14,2), tc_kumak1 DECIMAL(14,2), tc_kumak2 DECIMAL(14,2)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS snbaseinfo (sbi_auto BIGINT AUTO_INCREMENT PRIMARY KEY, sbi_chart VARCHAR(20), sbi_ymd VARCHAR(8), sbi_ibymd VARCHAR(8),
  sbi_lastymd VARCHAR(8), sbi_kind VARCHAR(20), sbi_calmethod VARCHAR(20), sbi_calday VARCHAR(8), sbi_snday VARCHAR(8),
  sbi_engagekumak DOUBLE, sbi_engagedaykumak DOUBLE, sbi_dcper DOUBLE, sbi_dcbigupper DOUBLE, sbi_guardianname VARCHAR(50),
  sbi_guardiantel VARCHAR(20), sbi_guardianname2 VARCHAR(50), sbi_guardiantel2 VARCHAR(20), sbi_chamgo VARCHAR(200)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS snbatch (sb_auto BIGINT AUTO_INCREMENT PRIMARY KEY, sb_ym VARCHAR(6), sb_ymd VARCHAR(8), sb_chart VARCHAR(20),
  sb_suname VARCHAR(50), sb_sex VARCHAR(1), sb_age INT, sb_yuhyung VARCHAR(2), sb_jongbl VARCHAR(2), sb_jinchal VARCHAR(10),
  sb_bscode VARCHAR(20), sb_ibymd VARCHAR(8), sb_calday VARCHAR(8), sb_fymd VARCHAR(8), sb_lymd VARCHAR(8), sb_kind VARCHAR(20),
  sb_snkumak DOUBLE, sb_restkumak DOUBLE, sb_engagekumak DOUBLE, sb_addkumak DOUBLE, sb_dckumak DOUBLE, sb_schong DOUBLE,
  sb_chongkumak DOUBLE, sb_chungkumak DOUBLE, sb_bonkumak DOUBLE, sb_bigupkumak DOUBLE, sb_jangkumak DOUBLE, sb_jiwonkumak DOUBLE,
  sb_pregkumak DOUBLE, sb_pregbigup DOUBLE, sb_daebulkumak DOUBLE, sb_sangkumak DOUBLE, sb_all100 DOUBLE, sb_chong DOUBLE,
  sb_duty VARCHAR(1), sb_chamgo VARCHAR(200), sb_drgcode VARCHAR(20), sb_guardianname VARCHAR(50), sb_guardiantel VARCHAR(20),
  sb_guardianname2 VARCHAR(50), sb_guardiantel2 VARCHAR(20), sb_baseengagekumak DOUBLE, sb_baseengagedaykumak DOUBLE,
  sb_addbigup VARCHAR(20), sb_dcper DOUBLE, sb_dcbigupper DOUBLE, sb_exceptionkumak DOUBLE) DEFAULT CHARSET=utf8mb4;
CREATE DATABASE IF NOT EXISTS jinryo01 CHARACTER SET utf8mb4;
USE jinryo01;
CREATE TABLE IF NOT EXISTS js (js_auto BIGINT AUTO_INCREMENT PRIMARY KEY, js_chart VARCHAR(20), js_weibgu VARCHAR(1), js_yuhyung VARCHAR(2),
  js_ymd VARCHAR(8), js_main VARCHAR(1), js_skcode VARCHAR(20), js_etc4 VARCHAR(200)) DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS jy (jy_auto BIGINT AUTO_INCREMENT PRIMARY KEY, jy_saup VARCHAR(2), jy_chart VARCHAR(20), jy_ymd VARCHAR(8),
  jy_weibgu VARCHAR(1), jy_yuhyung VARCHAR(2), jy_jinchal VARCHAR(10), jy_yscode VARCHAR(20), jy_ycode VARCHAR(20), jy_myung VARCHAR(200),
  jy_gu VARCHAR(2), jy_inout VARCHAR(1), jy_ilto DOUBLE NOT NULL DEFAULT 0, jy_chongto INT NOT NULL DEFAULT 0, jy_danga VARCHAR(20), jy_kumak DOUBLE,
  jy_hcode VARCHAR(20), jy_mcode VARCHAR(20), jy_orderday VARCHAR(8), jy_bilto VARCHAR(20), jy_dpgubun VARCHAR(2), jy_dpcode VARCHAR(20),
  jy_sutakkiho VARCHAR(20), jy_etc2 VARCHAR(20), jy_dc VARCHAR(1) NOT NULL DEFAULT '0') DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS jr (jr_auto BIGINT AUTO_INCREMENT PRIMARY KEY, jr_chart VARCHAR(20), jr_ymd VARCHAR(8), jr_weibgu VARCHAR(1),
  jr_yuhyung VARCHAR(2), jr_jinchal VARCHAR(10), jr_jrtime VARCHAR(6), jr_jdtime VARCHAR(6), jr_sntime VARCHAR(6),
  jr_dc VARCHAR(1) NOT NULL DEFAULT '0') DEFAULT CHARSET=utf8mb4;
