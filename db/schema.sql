-- valneZo tables, in their plainest form (MariaDB 10.11)
-- Part 1: the tables valneZo creates itself with TableCreate. These are smartcheckbase, smartchecklist,
-- smartcheckresult and roicheckresult, plus pcheckrslt for modPreCheck, which the outside pre-check
-- library fills.
-- Part 2: the tables of the host program that valneZo reads or writes. Only the columns valneZo uses are listed.
-- The claim tables gi, gs, gn, ge, gc and gt are templates. The host copies each one per claim set with
-- CREATE TABLE <name><suffix> LIKE <name>, and valneZo names them with that suffix (dbGFile).
-- Text columns are VARCHAR/TEXT with default '' (dates are 'yyyyMMdd' strings). Amounts and counts are
-- numeric, NOT NULL, default 0.
-- No table options are given, so each table takes the character set of the database. Create the database
-- with CHARACTER SET utf8mb4.
-- Each statement ends with a closing parenthesis and a semicolon at the end of its line, and no other
-- semicolon is used. TableCreate finds one table by the text "CREATE TABLE IF NOT EXISTS <name>"
-- and runs that statement.

-- ---------------------------------------------------------------------------------------------
-- Part 1: the tables that belong to valneZo
-- ---------------------------------------------------------------------------------------------

-- Detail panes of one check code (task id). scb_sgbn: 1 diseases, 2 codes, 3 reason lines, 4 form advice.
-- A task has several rows per kind. scb_auto keeps them apart and keeps their order.
CREATE TABLE IF NOT EXISTS smartcheckbase (
    scb_auto INT NOT NULL AUTO_INCREMENT,
    scb_taskid VARCHAR(50) NOT NULL DEFAULT '',
    scb_sgbn VARCHAR(1) NOT NULL DEFAULT '',
    scb_group VARCHAR(50) NOT NULL DEFAULT '',
    scb_gubun VARCHAR(10) NOT NULL DEFAULT '',
    scb_code VARCHAR(50) NOT NULL DEFAULT '',
    scb_symd VARCHAR(8) NOT NULL DEFAULT '',
    scb_eymd VARCHAR(8) NOT NULL DEFAULT '',
    scb_groupyn VARCHAR(1) NOT NULL DEFAULT '',
    scb_reason TEXT NOT NULL DEFAULT '',
    scb_plan TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (scb_auto),
    KEY scb_task (scb_taskid, scb_sgbn, scb_code)
);

-- One checked message: a treatment record (section 0) or a claim (section 1).
-- scl_auto is given as 0 on insert, so the server assigns it.
CREATE TABLE IF NOT EXISTS smartchecklist (
    scl_auto INT NOT NULL AUTO_INCREMENT,
    scl_section VARCHAR(1) NOT NULL DEFAULT '',
    scl_ym VARCHAR(6) NOT NULL DEFAULT '',
    scl_week VARCHAR(2) NOT NULL DEFAULT '',
    scl_saup VARCHAR(2) NOT NULL DEFAULT '',
    scl_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    scl_chart VARCHAR(20) NOT NULL DEFAULT '',
    scl_yuhyung VARCHAR(2) NOT NULL DEFAULT '',
    scl_jinchal VARCHAR(20) NOT NULL DEFAULT '',
    scl_symd VARCHAR(8) NOT NULL DEFAULT '',
    scl_eymd VARCHAR(8) NOT NULL DEFAULT '',
    scl_ackgubun VARCHAR(2) NOT NULL DEFAULT '',
    scl_inymd VARCHAR(8) NOT NULL DEFAULT '',
    scl_gidup INT NOT NULL DEFAULT 0,
    scl_milyun VARCHAR(10) NOT NULL DEFAULT '',
    scl_ibymd VARCHAR(8) NOT NULL DEFAULT '',
    scl_suname VARCHAR(50) NOT NULL DEFAULT '',
    scl_sdata MEDIUMTEXT NOT NULL DEFAULT '',
    scl_check VARCHAR(1) NOT NULL DEFAULT '',
    scl_indate VARCHAR(14) NOT NULL DEFAULT '',
    scl_inuser VARCHAR(20) NOT NULL DEFAULT '',
    scl_update VARCHAR(14) NOT NULL DEFAULT '',
    scl_upuser VARCHAR(20) NOT NULL DEFAULT '',
    scl_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    scl_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    scl_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    scl_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    scl_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    PRIMARY KEY (scl_auto)
);

-- The results of one checked message, numbered by scr_seq. scr_errorcode is the check code (task id).
CREATE TABLE IF NOT EXISTS smartcheckresult (
    scr_sclauto INT NOT NULL DEFAULT 0,
    scr_seq INT NOT NULL DEFAULT 0,
    scr_section VARCHAR(1) NOT NULL DEFAULT '',
    scr_gyobu VARCHAR(20) NOT NULL DEFAULT '',
    scr_type VARCHAR(10) NOT NULL DEFAULT '',
    scr_lineno INT NOT NULL DEFAULT 0,
    scr_ycode VARCHAR(20) NOT NULL DEFAULT '',
    scr_yscode VARCHAR(20) NOT NULL DEFAULT '',
    scr_ymd VARCHAR(8) NOT NULL DEFAULT '',
    scr_errorcode VARCHAR(50) NOT NULL DEFAULT '',
    scr_errormessage TEXT NOT NULL DEFAULT '',
    scr_exception VARCHAR(10) NOT NULL DEFAULT '',
    scr_gubun VARCHAR(10) NOT NULL DEFAULT '',
    scr_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    scr_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    scr_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    scr_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    scr_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    PRIMARY KEY (scr_sclauto, scr_seq)
);

-- Messages from the ROI pre-check program, per claim number and serial (rcr_ilyun).
-- The values are stored as the program gives them, all as text.
CREATE TABLE IF NOT EXISTS roicheckresult (
    rcr_chungno VARCHAR(10) NOT NULL DEFAULT '',
    rcr_ilyun VARCHAR(10) NOT NULL DEFAULT '',
    rcr_gyobu VARCHAR(20) NOT NULL DEFAULT '',
    rcr_lineno VARCHAR(10) NOT NULL DEFAULT '',
    rcr_msggubun VARCHAR(10) NOT NULL DEFAULT '',
    rcr_msgtype VARCHAR(10) NOT NULL DEFAULT '',
    rcr_msgcode VARCHAR(50) NOT NULL DEFAULT '',
    rcr_msgname TEXT NOT NULL DEFAULT '',
    rcr_samgubun VARCHAR(10) NOT NULL DEFAULT '',
    rcr_yakgu VARCHAR(10) NOT NULL DEFAULT '',
    rcr_ycode VARCHAR(20) NOT NULL DEFAULT '',
    rcr_except VARCHAR(10) NOT NULL DEFAULT '',
    rcr_completion VARCHAR(10) NOT NULL DEFAULT '',
    rcr_comment TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (rcr_chungno, rcr_ilyun, rcr_gyobu, rcr_lineno, rcr_ycode, rcr_msgcode)
);

-- Results of the pre-check library (PreCheckOrderCheck.dll), which writes this table itself.
-- modPreCheck only looks rows up by claim number and serial.
CREATE TABLE IF NOT EXISTS pcheckrslt (
    cl_no VARCHAR(10) NOT NULL DEFAULT '',
    dtl_seq INT NOT NULL DEFAULT 0,
    KEY pcheckrslt_claim (cl_no, dtl_seq)
);

-- ---------------------------------------------------------------------------------------------
-- Part 2: the tables of the host program
-- ---------------------------------------------------------------------------------------------

-- Settings, one value per (kwamok, no). Kwamok is a site code or '00'.
-- valneZo writes <site>/081 (service ID), 082 (password), 083 (subject) and 00/197 (pre-check flag).
CREATE TABLE IF NOT EXISTS setup (
    su_kwamok VARCHAR(4) NOT NULL DEFAULT '',
    su_no VARCHAR(4) NOT NULL DEFAULT '',
    su_value VARCHAR(255) NOT NULL DEFAULT '',
    su_image LONGBLOB,
    PRIMARY KEY (su_kwamok, su_no)
);

-- Users of the host program. user_etc1, user_etc2 and user_etc3 hold the SmartCheck user ID, its
-- computer name and its password.
CREATE TABLE IF NOT EXISTS member (
    user_id VARCHAR(20) NOT NULL DEFAULT '',
    user_name VARCHAR(50) NOT NULL DEFAULT '',
    user_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    user_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    user_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    PRIMARY KEY (user_id)
);

-- Computers of the site. computer_etc2 holds the MAC address.
CREATE TABLE IF NOT EXISTS computer (
    computer_name VARCHAR(50) NOT NULL DEFAULT '',
    computer_ip VARCHAR(50) NOT NULL DEFAULT '',
    computer_etc2 VARCHAR(50) NOT NULL DEFAULT '',
    PRIMARY KEY (computer_name)
);

-- Doctors, by site and subject. doctor_jungji is the end date, '' while still working.
CREATE TABLE IF NOT EXISTS doctor (
    doctor_saup VARCHAR(2) NOT NULL DEFAULT '',
    doctor_kwamok VARCHAR(2) NOT NULL DEFAULT '',
    doctor_ymd VARCHAR(8) NOT NULL DEFAULT '',
    doctor_jungji VARCHAR(8) NOT NULL DEFAULT ''
);

-- Patients, by chart number.
CREATE TABLE IF NOT EXISTS wj (
    wj_chart VARCHAR(20) NOT NULL DEFAULT '',
    wj_suname VARCHAR(50) NOT NULL DEFAULT '',
    PRIMARY KEY (wj_chart)
);

-- Fee codes, one row per code and start date.
CREATE TABLE IF NOT EXISTS suga (
    su_code VARCHAR(20) NOT NULL DEFAULT '',
    su_ymd VARCHAR(8) NOT NULL DEFAULT '',
    su_kormyung VARCHAR(300) NOT NULL DEFAULT '',
    PRIMARY KEY (su_code, su_ymd)
);

-- Drug codes, one row per code and start date.
CREATE TABLE IF NOT EXISTS yakga (
    ya_code VARCHAR(20) NOT NULL DEFAULT '',
    ya_ymd VARCHAR(8) NOT NULL DEFAULT '',
    ya_myung VARCHAR(300) NOT NULL DEFAULT '',
    PRIMARY KEY (ya_code, ya_ymd)
);

-- Material codes, one row per code and start date.
CREATE TABLE IF NOT EXISTS jaeryo (
    ij_code VARCHAR(20) NOT NULL DEFAULT '',
    ij_ymd VARCHAR(8) NOT NULL DEFAULT '',
    ij_myung VARCHAR(300) NOT NULL DEFAULT '',
    PRIMARY KEY (ij_code, ij_ymd)
);

-- The codes the hospital uses itself (ys_code) and their names.
CREATE TABLE IF NOT EXISTS yj (
    ys_code VARCHAR(20) NOT NULL DEFAULT '',
    jk_kormyung VARCHAR(300) NOT NULL DEFAULT '',
    KEY yj_code (ys_code)
);

-- Disease codes, one row per code and start date.
CREATE TABLE IF NOT EXISTS sk (
    sk_code VARCHAR(10) NOT NULL DEFAULT '',
    sk_ymd VARCHAR(8) NOT NULL DEFAULT '',
    sk_kormyung VARCHAR(300) NOT NULL DEFAULT '',
    PRIMARY KEY (sk_code, sk_ymd)
);

-- Claim numbers issued per month and kind.
CREATE TABLE IF NOT EXISTS chasu (
    chasu_ym VARCHAR(6) NOT NULL DEFAULT '',
    chasu_sde VARCHAR(1) NOT NULL DEFAULT '',
    chasu_chungno INT NOT NULL DEFAULT 0,
    PRIMARY KEY (chasu_ym, chasu_sde, chasu_chungno)
);

-- Licence numbers of the claim program, per layout version.
CREATE TABLE IF NOT EXISTS programlicense (
    pl_yh VARCHAR(2) NOT NULL DEFAULT '',
    pl_local VARCHAR(1) NOT NULL DEFAULT '',
    pl_gubun VARCHAR(1) NOT NULL DEFAULT '',
    pl_version VARCHAR(3) NOT NULL DEFAULT '',
    pl_license VARCHAR(50) NOT NULL DEFAULT '',
    PRIMARY KEY (pl_yh, pl_local, pl_gubun, pl_version)
);

-- Claim (template of gi<suffix>). The eight key columns identify one claim.
-- valneZo writes gi_machiname (claim number), gi_nextilyun (serial) and gi_etc11 (check status).
CREATE TABLE IF NOT EXISTS gi (
    gi_week VARCHAR(2) NOT NULL DEFAULT '',
    gi_section VARCHAR(2) NOT NULL DEFAULT '',
    gi_saup VARCHAR(2) NOT NULL DEFAULT '',
    gi_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    gi_chart VARCHAR(20) NOT NULL DEFAULT '',
    gi_yuhyung VARCHAR(2) NOT NULL DEFAULT '',
    gi_ackgubun VARCHAR(2) NOT NULL DEFAULT '',
    gi_inymd VARCHAR(8) NOT NULL DEFAULT '',
    gi_dup INT NOT NULL DEFAULT 0,
    gi_jy VARCHAR(2) NOT NULL DEFAULT '',
    gi_yulaek VARCHAR(2) NOT NULL DEFAULT '',
    gi_sutak VARCHAR(2) NOT NULL DEFAULT '',
    gi_saupkiho VARCHAR(20) NOT NULL DEFAULT '',
    gi_jungno VARCHAR(20) NOT NULL DEFAULT '',
    gi_piboname VARCHAR(50) NOT NULL DEFAULT '',
    gi_suname VARCHAR(50) NOT NULL DEFAULT '',
    gi_jumin VARCHAR(100) NOT NULL DEFAULT '',
    gi_enctype VARCHAR(10) NOT NULL DEFAULT '',
    gi_machino VARCHAR(20) NOT NULL DEFAULT '',
    gi_ilsu INT NOT NULL DEFAULT 0,
    gi_kigan INT NOT NULL DEFAULT 0,
    gi_naewonil VARCHAR(31) NOT NULL DEFAULT '',
    gi_1hap DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_2hap DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_gasanyul DECIMAL(7,2) NOT NULL DEFAULT 0,
    gi_gasankum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_chong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_bon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_chung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_gongsangchk VARCHAR(2) NOT NULL DEFAULT '',
    gi_chohaesu INT NOT NULL DEFAULT 0,
    gi_chosimhaesu INT NOT NULL DEFAULT 0,
    gi_jaehaesu INT NOT NULL DEFAULT 0,
    gi_jaesimhaesu INT NOT NULL DEFAULT 0,
    gi_balhanghaesu INT NOT NULL DEFAULT 0,
    gi_ctchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_mrichong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_jongbl VARCHAR(2) NOT NULL DEFAULT '',
    gi_jangkikum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_daebulkum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_machiname VARCHAR(20) NOT NULL DEFAULT '',
    gi_machijumin VARCHAR(20) NOT NULL DEFAULT '',
    gi_ibymd VARCHAR(8) NOT NULL DEFAULT '',
    gi_chymd VARCHAR(8) NOT NULL DEFAULT '',
    gi_teymd VARCHAR(8) NOT NULL DEFAULT '',
    gi_chojintime VARCHAR(10) NOT NULL DEFAULT '',
    gi_tetime VARCHAR(10) NOT NULL DEFAULT '',
    gi_gongjechk VARCHAR(2) NOT NULL DEFAULT '',
    gi_gongjeno VARCHAR(20) NOT NULL DEFAULT '',
    gi_ilyun VARCHAR(5) NOT NULL DEFAULT '',
    gi_beforeilyun VARCHAR(5) NOT NULL DEFAULT '',
    gi_chunggu VARCHAR(2) NOT NULL DEFAULT '',
    gi_simsachasu VARCHAR(10) NOT NULL DEFAULT '',
    gi_jupsuno VARCHAR(10) NOT NULL DEFAULT '',
    gi_nextilyun VARCHAR(20) NOT NULL DEFAULT '',
    gi_sayu VARCHAR(2) NOT NULL DEFAULT '',
    gi_style VARCHAR(2) NOT NULL DEFAULT '',
    gi_jinchalhaesu INT NOT NULL DEFAULT 0,
    gi_jinchongkum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_chachungkum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_okchk VARCHAR(2) NOT NULL DEFAULT '',
    gi_username VARCHAR(20) NOT NULL DEFAULT '',
    gi_chongkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_bchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_bchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_achong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc6 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc7 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc8 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc9 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc10 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc11 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc12 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc13 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc14 VARCHAR(100) NOT NULL DEFAULT '',
    gi_etc15 VARCHAR(100) NOT NULL DEFAULT '',
    gi_jiwon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_dischosimhaesu INT NOT NULL DEFAULT 0,
    gi_disjaesimhaesu INT NOT NULL DEFAULT 0,
    gi_disjinchalhaesu INT NOT NULL DEFAULT 0,
    gi_disjinchongkum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_schong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_drugmargin DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_achongkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_bhbonkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_acceptno VARCHAR(20) NOT NULL DEFAULT '',
    gi_vouchno VARCHAR(20) NOT NULL DEFAULT '',
    gi_jabokiho VARCHAR(20) NOT NULL DEFAULT '',
    gi_pchongkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_pbonkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_pchungkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_pbchungkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gi_wfibymd VARCHAR(8) NOT NULL DEFAULT '',
    PRIMARY KEY (gi_week, gi_saup, gi_weibgu, gi_chart, gi_yuhyung, gi_ackgubun, gi_inymd, gi_dup)
);

-- Diagnoses of a claim (template of gs<suffix>). gs_gidup is gi_dup of the claim.
-- The row with gs_dup = 1 is the main diagnosis.
CREATE TABLE IF NOT EXISTS gs (
    gs_week VARCHAR(2) NOT NULL DEFAULT '',
    gs_section VARCHAR(2) NOT NULL DEFAULT '',
    gs_saup VARCHAR(2) NOT NULL DEFAULT '',
    gs_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    gs_chart VARCHAR(20) NOT NULL DEFAULT '',
    gs_yuhyung VARCHAR(2) NOT NULL DEFAULT '',
    gs_ackgubun VARCHAR(2) NOT NULL DEFAULT '',
    gs_inymd VARCHAR(8) NOT NULL DEFAULT '',
    gs_gidup INT NOT NULL DEFAULT 0,
    gs_dup INT NOT NULL DEFAULT 0,
    gs_skcode VARCHAR(10) NOT NULL DEFAULT '',
    gs_specialcode VARCHAR(10) NOT NULL DEFAULT '',
    gs_sanghae VARCHAR(2) NOT NULL DEFAULT '',
    gs_skgubun VARCHAR(2) NOT NULL DEFAULT '',
    gs_susul VARCHAR(2) NOT NULL DEFAULT '',
    gs_kwamok VARCHAR(2) NOT NULL DEFAULT '',
    gs_ymd VARCHAR(8) NOT NULL DEFAULT '',
    gs_chakgyungro VARCHAR(1) NOT NULL DEFAULT '',
    gs_ibgyungro VARCHAR(1) NOT NULL DEFAULT '',
    gs_result VARCHAR(2) NOT NULL DEFAULT '',
    gs_yulaek VARCHAR(2) NOT NULL DEFAULT '',
    gs_sutak VARCHAR(2) NOT NULL DEFAULT '',
    gs_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    gs_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    gs_etc3 VARCHAR(300) NOT NULL DEFAULT '',
    gs_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    gs_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    KEY gs_claim (gs_week, gs_saup, gs_weibgu, gs_chart, gs_yuhyung, gs_ackgubun, gs_inymd, gs_gidup)
);

-- Treatment lines of a claim (template of gn<suffix>). gn_dup is the line number.
CREATE TABLE IF NOT EXISTS gn (
    gn_week VARCHAR(2) NOT NULL DEFAULT '',
    gn_section VARCHAR(2) NOT NULL DEFAULT '',
    gn_saup VARCHAR(2) NOT NULL DEFAULT '',
    gn_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    gn_chart VARCHAR(20) NOT NULL DEFAULT '',
    gn_yuhyung VARCHAR(2) NOT NULL DEFAULT '',
    gn_ackgubun VARCHAR(2) NOT NULL DEFAULT '',
    gn_inymd VARCHAR(8) NOT NULL DEFAULT '',
    gn_gidup INT NOT NULL DEFAULT 0,
    gn_dup INT NOT NULL DEFAULT 0,
    gn_saupkiho VARCHAR(20) NOT NULL DEFAULT '',
    gn_yscode VARCHAR(20) NOT NULL DEFAULT '',
    gn_myung VARCHAR(300) NOT NULL DEFAULT '',
    gn_hcode VARCHAR(2) NOT NULL DEFAULT '',
    gn_mcode VARCHAR(2) NOT NULL DEFAULT '',
    gn_yakgu VARCHAR(1) NOT NULL DEFAULT '',
    gn_kumak1 DECIMAL(15,2) NOT NULL DEFAULT 0,
    gn_kumak2 DECIMAL(15,2) NOT NULL DEFAULT 0,
    gn_ycode VARCHAR(20) NOT NULL DEFAULT '',
    gn_gasangu VARCHAR(2) NOT NULL DEFAULT '',
    gn_danga DECIMAL(15,2) NOT NULL DEFAULT 0,
    gn_ilto DECIMAL(12,4) NOT NULL DEFAULT 0,
    gn_haesu DECIMAL(10,2) NOT NULL DEFAULT 0,
    gn_chongto INT NOT NULL DEFAULT 0,
    gn_toyak DECIMAL(12,4) NOT NULL DEFAULT 0,
    gn_kumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gn_ymd VARCHAR(8) NOT NULL DEFAULT '',
    gn_wecode VARCHAR(20) NOT NULL DEFAULT '',
    gn_sutakgu VARCHAR(2) NOT NULL DEFAULT '',
    gn_gumymd VARCHAR(8) NOT NULL DEFAULT '',
    gn_yoyangno VARCHAR(10) NOT NULL DEFAULT '',
    gn_yewe VARCHAR(2) NOT NULL DEFAULT '',
    gn_whakcode VARCHAR(20) NOT NULL DEFAULT '',
    gn_junyong VARCHAR(20) NOT NULL DEFAULT '',
    gn_yulaek VARCHAR(2) NOT NULL DEFAULT '',
    gn_sutak VARCHAR(2) NOT NULL DEFAULT '',
    gn_symd VARCHAR(8) NOT NULL DEFAULT '',
    gn_eymd VARCHAR(8) NOT NULL DEFAULT '',
    gn_shcode VARCHAR(2) NOT NULL DEFAULT '',
    gn_smcode VARCHAR(2) NOT NULL DEFAULT '',
    gn_ehcode VARCHAR(2) NOT NULL DEFAULT '',
    gn_emcode VARCHAR(2) NOT NULL DEFAULT '',
    gn_mdanga DECIMAL(15,2) NOT NULL DEFAULT 0,
    gn_drugmargin DECIMAL(15,2) NOT NULL DEFAULT 0,
    gn_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc6 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc7 VARCHAR(100) NOT NULL DEFAULT '',
    gn_etc8 VARCHAR(100) NOT NULL DEFAULT '',
    KEY gn_claim (gn_week, gn_saup, gn_weibgu, gn_chart, gn_yuhyung, gn_ackgubun, gn_inymd, gn_gidup)
);

-- Prescription lines of a claim (template of ge<suffix>), by date, prescription number and line.
CREATE TABLE IF NOT EXISTS ge (
    ge_week VARCHAR(2) NOT NULL DEFAULT '',
    ge_section VARCHAR(2) NOT NULL DEFAULT '',
    ge_saup VARCHAR(2) NOT NULL DEFAULT '',
    ge_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    ge_chart VARCHAR(20) NOT NULL DEFAULT '',
    ge_yuhyung VARCHAR(2) NOT NULL DEFAULT '',
    ge_ackgubun VARCHAR(2) NOT NULL DEFAULT '',
    ge_inymd VARCHAR(8) NOT NULL DEFAULT '',
    ge_gidup INT NOT NULL DEFAULT 0,
    ge_ymd VARCHAR(8) NOT NULL DEFAULT '',
    ge_gyobu VARCHAR(13) NOT NULL DEFAULT '',
    ge_dup INT NOT NULL DEFAULT 0,
    ge_yscode VARCHAR(20) NOT NULL DEFAULT '',
    ge_ilsu INT NOT NULL DEFAULT 0,
    ge_jojehaesu INT NOT NULL DEFAULT 0,
    ge_ycode VARCHAR(20) NOT NULL DEFAULT '',
    ge_yewe VARCHAR(2) NOT NULL DEFAULT '',
    ge_ysmyung VARCHAR(300) NOT NULL DEFAULT '',
    ge_yakgu VARCHAR(1) NOT NULL DEFAULT '',
    ge_ilto DECIMAL(12,4) NOT NULL DEFAULT 0,
    ge_haesu INT NOT NULL DEFAULT 0,
    ge_chongto INT NOT NULL DEFAULT 0,
    ge_yulaek VARCHAR(2) NOT NULL DEFAULT '',
    ge_sutak VARCHAR(2) NOT NULL DEFAULT '',
    ge_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    ge_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    ge_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    ge_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    ge_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    KEY ge_claim (ge_week, ge_saup, ge_weibgu, ge_chart, ge_yuhyung, ge_ackgubun, ge_inymd, ge_gidup)
);

-- Specific details of a claim (template of gc<suffix>). gc_etc1 holds the prescription number and gc_gndup
-- holds the treatment line it belongs to.
CREATE TABLE IF NOT EXISTS gc (
    gc_week VARCHAR(2) NOT NULL DEFAULT '',
    gc_section VARCHAR(2) NOT NULL DEFAULT '',
    gc_saup VARCHAR(2) NOT NULL DEFAULT '',
    gc_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    gc_chart VARCHAR(20) NOT NULL DEFAULT '',
    gc_yuhyung VARCHAR(2) NOT NULL DEFAULT '',
    gc_ackgubun VARCHAR(2) NOT NULL DEFAULT '',
    gc_inymd VARCHAR(8) NOT NULL DEFAULT '',
    gc_gidup INT NOT NULL DEFAULT 0,
    gc_dup INT NOT NULL DEFAULT 0,
    gc_spgubun VARCHAR(1) NOT NULL DEFAULT '',
    gc_spcode VARCHAR(10) NOT NULL DEFAULT '',
    gc_gndup INT NOT NULL DEFAULT 0,
    gc_ymd VARCHAR(8) NOT NULL DEFAULT '',
    gc_chamgo TEXT NOT NULL DEFAULT '',
    gc_yulaek VARCHAR(2) NOT NULL DEFAULT '',
    gc_sutak VARCHAR(2) NOT NULL DEFAULT '',
    gc_etc1 VARCHAR(100) NOT NULL DEFAULT '',
    gc_etc2 VARCHAR(100) NOT NULL DEFAULT '',
    gc_etc3 VARCHAR(100) NOT NULL DEFAULT '',
    gc_etc4 VARCHAR(100) NOT NULL DEFAULT '',
    gc_etc5 VARCHAR(100) NOT NULL DEFAULT '',
    KEY gc_claim (gc_week, gc_saup, gc_weibgu, gc_chart, gc_yuhyung, gc_ackgubun, gc_inymd, gc_gidup)
);

-- Claim totals (template of gt<suffix>), per week, site, in/out type and kind (gt_sutak).
-- The column groups noon, yul, aek, old and san are summed together.
CREATE TABLE IF NOT EXISTS gt (
    gt_week VARCHAR(2) NOT NULL DEFAULT '',
    gt_saup VARCHAR(2) NOT NULL DEFAULT '',
    gt_weibgu VARCHAR(1) NOT NULL DEFAULT '',
    gt_sutak VARCHAR(2) NOT NULL DEFAULT '',
    gt_nooncnt INT NOT NULL DEFAULT 0,
    gt_noonilsu INT NOT NULL DEFAULT 0,
    gt_noontoyak INT NOT NULL DEFAULT 0,
    gt_noonchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_noonbon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_noonchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_noonkikum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_yulcnt INT NOT NULL DEFAULT 0,
    gt_yulilsu INT NOT NULL DEFAULT 0,
    gt_yultoyak INT NOT NULL DEFAULT 0,
    gt_yulchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_yulbon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_yulchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_yulkikum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_aekcnt INT NOT NULL DEFAULT 0,
    gt_aekilsu INT NOT NULL DEFAULT 0,
    gt_aektoyak INT NOT NULL DEFAULT 0,
    gt_aekchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_aekbon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_aekchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_aekkikum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_oldcnt INT NOT NULL DEFAULT 0,
    gt_oldilsu INT NOT NULL DEFAULT 0,
    gt_oldtoyak INT NOT NULL DEFAULT 0,
    gt_oldchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_oldbon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_oldchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_oldkikum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_sancnt INT NOT NULL DEFAULT 0,
    gt_sanilsu INT NOT NULL DEFAULT 0,
    gt_santoyak INT NOT NULL DEFAULT 0,
    gt_sanchong DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_sanbon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_sanchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_sankikum DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_sang DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_chachung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_chongkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_bchung DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_jiwon DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_achongkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_bhbonkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_pchongkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_pbonkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_pchungkumak DECIMAL(15,2) NOT NULL DEFAULT 0,
    gt_pbchungkumak DECIMAL(15,2) NOT NULL DEFAULT 0
);
