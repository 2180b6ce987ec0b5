-- The project's database schema (T-SQL, plainest working form): the tables, dictionary rows,
-- settings and stored procedures that 004_BrileRio and 002_BraleLio read and write.

-- Settings read by Regsettings.GetConfigSettings: one row per setting, one value per user (userId 1 = global).
CREATE TABLE web_settings (
    wsId int NOT NULL PRIMARY KEY,
    wsName nvarchar(100) NOT NULL,
    wsConfigName nvarchar(100) NOT NULL,
    wsUserSpecific int NOT NULL DEFAULT 0,
    wsOrder int NOT NULL DEFAULT 0
);
CREATE TABLE web_user_settings (
    wusId int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    wsId int NOT NULL,
    userId int NOT NULL,
    value nvarchar(4000) NULL
);
-- Seed settings: cultureLCID is global (wsUserSpecific 0, userId 1); useNormalDotMStyles is per user,
-- with the default of userId 1 and an own value of user 7.
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (1, 'cultureLCID', 'cultureLCID', 0, 1);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (2, 'useNormalDotMStyles', 'useNormalDotMStyles', 1, 2);
INSERT INTO web_user_settings (wsId, userId, value) VALUES (1, 1, 'nl-BE|2067');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (2, 1, 'false');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (2, 7, 'true');
-- The custom number format docMerger's constructor puts on the thread culture (global settings).
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (3, 'useCustomCultureForAmountInput', 'useCustomCultureForAmountInput', 0, 3);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (4, 'customCultureDecimalSeparator', 'customCultureDecimalSeparator', 0, 4);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (5, 'customCultureGroupSeparator', 'customCultureGroupSeparator', 0, 5);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (6, 'customCultureCurrencySymbol', 'customCultureCurrencySymbol', 0, 6);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (7, 'customCultureDecimalSeparatorCICData', 'customCultureDecimalSeparatorCICData', 0, 7);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (8, 'customCultureGroupSeparatorCICData', 'customCultureGroupSeparatorCICData', 0, 8);
INSERT INTO web_user_settings (wsId, userId, value) VALUES (3, 1, 'true');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (4, 1, ',');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (5, 1, '.');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (6, 1, 'EUR');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (7, 1, ',');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (8, 1, '.');

-- ============================================================================================
-- Jobs 1-7 (start-up, table rows, agenda, currency, bank, payment reference/VAT, invoice lookups)
-- Tables: the data dictionary (ttable, ttabletip, tcolumn, tcolumntip, tbrowser) and tqid,
-- tlanguage, tcurrency, tcountry, tcity, toffice, tperson, tstaff, tpartner, tclient, tgroup,
-- tcategory, tvast, ttask, tdossier, tparty, taddress, tparadd, tphone, tform, ttitle,
-- tprofession, tsynonym, tjargon, tpit, tagenda, tageiline, tagedoc, twk, tbic.
-- Row id 1 of a table is its empty ("nihil") row. Integer dates are yyyymmdd, times hhmmss.
-- ============================================================================================

-- The data dictionary that DefinitionsDcm.DefinitionsLoad reads.
CREATE TABLE ttable (
    tab_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    tab_tag nvarchar(50) NOT NULL,
    tab_prefix nvarchar(20) NOT NULL DEFAULT '',
    tab_parent nvarchar(50) NOT NULL DEFAULT '',
    tab_child nvarchar(50) NOT NULL DEFAULT '',
    tab_reference nvarchar(255) NOT NULL DEFAULT '',
    tab_cancopy int NOT NULL DEFAULT 0,
    tab_candelete int NOT NULL DEFAULT 0,
    tab_browser nvarchar(50) NOT NULL DEFAULT '',
    tab_readonly nvarchar(255) NOT NULL DEFAULT '',
    tab_hide nvarchar(255) NOT NULL DEFAULT '',
    tab_formquery nvarchar(max) NOT NULL DEFAULT '',
    tab_gridquery nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE ttabletip (
    tabtip_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    tabtip_table int NOT NULL,
    tabtip_culture nvarchar(10) NOT NULL,
    tabtip_caption nvarchar(100) NOT NULL DEFAULT ''
);
-- col_ctrl is the control code DataControlManager converts by: 6 integer date, 7 integer time,
-- 15 boolean stored as 0/1; -1 none.
CREATE TABLE tcolumn (
    col_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    col_tablename nvarchar(50) NOT NULL,
    col_tag nvarchar(50) NOT NULL,
    col_datatype nvarchar(20) NOT NULL DEFAULT 'int',
    col_maxlength int NOT NULL DEFAULT 0,
    col_isnullable int NOT NULL DEFAULT 0,
    col_defaultvalue nvarchar(100) NOT NULL DEFAULT '',
    col_textdefaultvalue nvarchar(100) NOT NULL DEFAULT '',
    col_minimum nvarchar(50) NOT NULL DEFAULT '',
    col_maximum nvarchar(50) NOT NULL DEFAULT '',
    col_isorder int NOT NULL DEFAULT 0,
    col_order int NOT NULL DEFAULT -1,
    col_required int NOT NULL DEFAULT 0,
    col_format nvarchar(50) NOT NULL DEFAULT '',
    col_mask nvarchar(50) NOT NULL DEFAULT '',
    col_expression nvarchar(255) NOT NULL DEFAULT '',
    col_isidentity int NOT NULL DEFAULT 0,
    col_isprimary int NOT NULL DEFAULT 0,
    col_isunique int NOT NULL DEFAULT 0,
    col_ignoreduplicate int NOT NULL DEFAULT 0,
    col_isuniqueconstraint int NOT NULL DEFAULT 0,
    col_reftablename nvarchar(50) NOT NULL DEFAULT '',
    col_refcolumnname nvarchar(50) NOT NULL DEFAULT '',
    col_browser nvarchar(50) NOT NULL DEFAULT '',
    col_ctrlvalue1 nvarchar(100) NOT NULL DEFAULT '',
    col_ctrlvalue2 nvarchar(100) NOT NULL DEFAULT '',
    col_ctrlvalue3 nvarchar(100) NOT NULL DEFAULT '',
    col_ctrl int NOT NULL DEFAULT -1
);
CREATE TABLE tcolumntip (
    coltip_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    coltip_column int NOT NULL,
    coltip_culture nvarchar(10) NOT NULL,
    coltip_caption nvarchar(100) NOT NULL DEFAULT '',
    coltip_tooltip nvarchar(255) NOT NULL DEFAULT ''
);
CREATE TABLE tbrowser (
    browser_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    browser_tag nvarchar(50) NOT NULL,
    browser_allrows int NOT NULL DEFAULT 0,
    browser_tablename nvarchar(50) NOT NULL,
    browser_primary nvarchar(50) NOT NULL,
    browser_value nvarchar(50) NOT NULL,
    browser_display nvarchar(50) NOT NULL,
    browser_canduplicate int NOT NULL DEFAULT 0,
    browser_hide nvarchar(255) NOT NULL DEFAULT '',
    browser_readonly nvarchar(255) NOT NULL DEFAULT '',
    browser_idquery nvarchar(max) NOT NULL DEFAULT '',
    browser_likequery nvarchar(max) NOT NULL DEFAULT ''
);

CREATE TABLE tqid (
    qid_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    qid_date int NOT NULL DEFAULT 0,
    qid_tag nvarchar(255) NOT NULL DEFAULT '',
    qid_street nvarchar(255) NOT NULL DEFAULT '',
    qid_city int NOT NULL DEFAULT 0,
    qid_country int NOT NULL DEFAULT 0,
    qid_currency int NOT NULL DEFAULT 0,
    qid_currencysymbol int NOT NULL DEFAULT 0,
    qid_jobloggertasId int NOT NULL DEFAULT 0,
    qid_autoprocesstasId int NOT NULL DEFAULT 0,
    qid_autoprocessrtasId int NOT NULL DEFAULT 0,
    qid_language int NOT NULL DEFAULT 0,
    qid_decimals int NOT NULL DEFAULT 0,
    qid_telzone nvarchar(255) NOT NULL DEFAULT '',
    qid_footer nvarchar(255) NOT NULL DEFAULT '',
    qid_modules nvarchar(255) NOT NULL DEFAULT '',
    qid_serial int NOT NULL DEFAULT 0,
    qid_maxpc int NOT NULL DEFAULT 0,
    qid_vercom int NOT NULL DEFAULT 0,
    qid_verddl int NOT NULL DEFAULT 0,
    qid_verpgm int NOT NULL DEFAULT 0,
    qid_patdoc nvarchar(255) NOT NULL DEFAULT '',
    qid_patlib nvarchar(255) NOT NULL DEFAULT '',
    qid_isbeta int NOT NULL DEFAULT 0,
    qid_isupdating int NOT NULL DEFAULT 0,
    qid_isbusy int NOT NULL DEFAULT 0,
    qid_bokbolbokcpy int NOT NULL DEFAULT 0,
    qid_bokbolbokhon int NOT NULL DEFAULT 0,
    qid_bokbolbokrap int NOT NULL DEFAULT 0,
    qid_bokbolboksec int NOT NULL DEFAULT 0,
    qid_bokbolboksecnonbillable int NOT NULL DEFAULT 0,
    qid_bokbolcntpag int NOT NULL DEFAULT 0,
    qid_bokbolcpynul int NOT NULL DEFAULT 0,
    qid_bokbolkilaut int NOT NULL DEFAULT 0,
    qid_bokbolsavdoc int NOT NULL DEFAULT 0,
    qid_bokbolsecadd int NOT NULL DEFAULT 0,
    qid_bokcnthonuur decimal(19,4) NOT NULL DEFAULT 0,
    qid_bokcntrapdag int NOT NULL DEFAULT 0,
    qid_bokcntrapdag_excel int NOT NULL DEFAULT 0,
    qid_bokcntrapdag_mail int NOT NULL DEFAULT 0,
    qid_bokpatsavdoc nvarchar(255) NOT NULL DEFAULT '',
    qid_bokridhontex int NOT NULL DEFAULT 0,
    qid_bokridrappel int NOT NULL DEFAULT 0,
    qid_bokridseccpy int NOT NULL DEFAULT 0,
    qid_bokridsecorg int NOT NULL DEFAULT 0,
    qid_boktypsavdoc int NOT NULL DEFAULT 0,
    qid_bilridbilway int NOT NULL DEFAULT 0,
    qid_bilridbilren int NOT NULL DEFAULT 0,
    qid_timerphone int NOT NULL DEFAULT 0,
    qid_timerother int NOT NULL DEFAULT 0,
    qid_bilrulsor nvarchar(255) NOT NULL DEFAULT '',
    qid_bilrulhow nvarchar(255) NOT NULL DEFAULT '',
    qid_percntdocorg int NOT NULL DEFAULT 0,
    qid_percntdoccpy int NOT NULL DEFAULT 0,
    qid_isboot int NOT NULL DEFAULT 0,
    qid_tumbag nvarchar(max) NOT NULL DEFAULT '',
    qid_tumcom nvarchar(255) NOT NULL DEFAULT '',
    qid_facridfam int NOT NULL DEFAULT 0,
    qid_facbolkan int NOT NULL DEFAULT 0,
    qid_facdodead int NOT NULL DEFAULT 0,
    qid_facmargin int NOT NULL DEFAULT 0,
    qid_facgoword int NOT NULL DEFAULT 0,
    qid_facfacnum int NOT NULL DEFAULT 0,
    qid_facmilies int NOT NULL DEFAULT 0,
    qid_facpctkan decimal(19,4) NOT NULL DEFAULT 0,
    qid_facbtwpro decimal(19,4) NOT NULL DEFAULT 0,
    qid_facbtwkan decimal(19,4) NOT NULL DEFAULT 0,
    qid_facvalmin decimal(19,4) NOT NULL DEFAULT 0,
    qid_facfacnew int NOT NULL DEFAULT 0,
    qid_dosnumfix nvarchar(255) NOT NULL DEFAULT '',
    qid_facridvor int NOT NULL DEFAULT 0,
    qid_rawcity nvarchar(255) NOT NULL DEFAULT '',
    qid_rawcountry nvarchar(255) NOT NULL DEFAULT '',
    qid_daypalgen int NOT NULL DEFAULT 0,
    qid_wopbol35plus int NOT NULL DEFAULT 0,
    qid_perbolcitlow int NOT NULL DEFAULT 0,
    qid_facridqur int NOT NULL DEFAULT 0,
    qid_facridtes int NOT NULL DEFAULT 0,
    qid_gengod int NOT NULL DEFAULT 0,
    qid_dosbolven int NOT NULL DEFAULT 0,
    qid_lexbrowse int NOT NULL DEFAULT 0,
    qid_forceoffice int NOT NULL DEFAULT 0,
    qid_validatedos int NOT NULL DEFAULT 0,
    qid_validateclteg int NOT NULL DEFAULT 0,
    qid_validatevaria int NOT NULL DEFAULT 0,
    qid_nooptionval int NOT NULL DEFAULT 0,
    qid_maxrow int NOT NULL DEFAULT 0,
    qid_puzdosplusage int NOT NULL DEFAULT 0,
    qid_bokridsemcpy int NOT NULL DEFAULT 0,
    qid_bokridsemorg int NOT NULL DEFAULT 0,
    qid_validatedeb int NOT NULL DEFAULT 0,
    qid_usecustomfolder int NOT NULL DEFAULT 0,
    qid_generatefolders int NOT NULL DEFAULT 0,
    qid_usernewmerger int NOT NULL DEFAULT 0,
    qid_usefoldersarchive int NOT NULL DEFAULT 0,
    qid_usepathunderscores int NOT NULL DEFAULT 0,
    qid_folderactiveroot nvarchar(255) NOT NULL DEFAULT '',
    qid_folderarchiveroot nvarchar(255) NOT NULL DEFAULT '',
    qid_filenamecase int NOT NULL DEFAULT 0,
    qid_bokbolsecadd_docorg int NOT NULL DEFAULT 0,
    qid_bokbolsecadd_doccpy int NOT NULL DEFAULT 0,
    qid_bokbolsecadd_mailorg int NOT NULL DEFAULT 0,
    qid_bokbolsecadd_mailcpy int NOT NULL DEFAULT 0,
    qid_bokridagenda int NOT NULL DEFAULT 0,
    qid_bokridhonmail int NOT NULL DEFAULT 0,
    qid_bokridwebview int NOT NULL DEFAULT 0,
    qid_partner int NOT NULL DEFAULT 0,
    qid_partnerrelations int NOT NULL DEFAULT 0,
    qid_terms int NOT NULL DEFAULT 0,
    qid_status int NOT NULL DEFAULT 0,
    qid_facweb int NOT NULL DEFAULT 0,
    qid_knowlex int NOT NULL DEFAULT 0,
    qid_onedrive int NOT NULL DEFAULT 0,
    qid_onedrive_sitepercase int NOT NULL DEFAULT 0,
    qid_onedrive_type int NOT NULL DEFAULT 0,
    qid_onedrive_siteID nvarchar(255) NOT NULL DEFAULT '',
    qid_onedrive_adminuser nvarchar(255) NOT NULL DEFAULT '',
    qid_onedrive_adminpwd nvarchar(255) NOT NULL DEFAULT '',
    qid_onedrive_dnsname nvarchar(255) NOT NULL DEFAULT '',
    qid_onedrive_driveID nvarchar(255) NOT NULL DEFAULT '',
    qid_onedrive_sysDriveID nvarchar(255) NOT NULL DEFAULT '',
    qid_onedrive_driveName nvarchar(255) NOT NULL DEFAULT '',
    qid_isWVFolders int NOT NULL DEFAULT 0,
    qid_isWVFiles int NOT NULL DEFAULT 0,
    qid_onedrive_CTEnabled int NOT NULL DEFAULT 0,
    qid_onedrive_SysEnabled int NOT NULL DEFAULT 0,
    qid_onedrive_proxy int NOT NULL DEFAULT 0,
    qid_onedrive_setpermissions int NOT NULL DEFAULT 0,
    qid_onedrive_connectorversion int NOT NULL DEFAULT 0,
    qid_onedrive_MFAEnabled int NOT NULL DEFAULT 0,
    qid_mollie_enabled int NOT NULL DEFAULT 0,
    qid_mollie_apikey nvarchar(255) NOT NULL DEFAULT ''
);
CREATE TABLE tlanguage (
    lan_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    lan_tag nvarchar(255) NOT NULL DEFAULT '',
    lan_code int NOT NULL DEFAULT 0
);
CREATE TABLE tcurrency (
    cur_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    cur_tag nvarchar(255) NOT NULL DEFAULT '',
    cur_dec int NOT NULL DEFAULT 2,
    cur_iseur int NOT NULL DEFAULT 0,
    cur_eur99 decimal(19,4) NOT NULL DEFAULT 0,
    cur_eur00 decimal(19,4) NOT NULL DEFAULT 0,
    cur_eur01 decimal(19,4) NOT NULL DEFAULT 0,
    cur_eur02 decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE tcountry (
    cou_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    cou_tag nvarchar(255) NOT NULL DEFAULT '',
    cou_tagnational nvarchar(255) NOT NULL DEFAULT '',
    cou_net nvarchar(255) NOT NULL DEFAULT '',
    cou_post nvarchar(255) NOT NULL DEFAULT '',
    cou_currency int NOT NULL DEFAULT 0,
    cou_islicence int NOT NULL DEFAULT 0,
    cou_code int NOT NULL DEFAULT 0,
    cou_iseurope int NOT NULL DEFAULT 0,
    cou_isiban int NOT NULL DEFAULT 0,
    cou_vatformat nvarchar(255) NOT NULL DEFAULT '',
    cou_vatpct0 decimal(19,4) NOT NULL DEFAULT 0,
    cou_vatpct1 decimal(19,4) NOT NULL DEFAULT 0,
    cou_vatpct2 decimal(19,4) NOT NULL DEFAULT 0,
    cou_vatpct3 decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE tcity (
    cit_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    cit_tag nvarchar(255) NOT NULL DEFAULT '',
    cit_zip nvarchar(255) NOT NULL DEFAULT '',
    cit_city nvarchar(255) NOT NULL DEFAULT '',
    cit_net nvarchar(255) NOT NULL DEFAULT '',
    cit_country int NOT NULL DEFAULT 0,
    cit_code int NOT NULL DEFAULT 0
);
CREATE TABLE toffice (
    off_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    off_tag nvarchar(255) NOT NULL DEFAULT '',
    off_person int NOT NULL DEFAULT 0
);
CREATE TABLE tperson (
    per_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    per_tag nvarchar(255) NOT NULL DEFAULT '',
    per_sound nvarchar(255) NOT NULL DEFAULT '',
    per_ind2 nvarchar(255) NOT NULL DEFAULT '',
    per_language int NOT NULL DEFAULT 0,
    per_shape int NOT NULL DEFAULT 0,
    per_sex int NOT NULL DEFAULT 0,
    per_plural int NOT NULL DEFAULT 0,
    per_form int NOT NULL DEFAULT 0,
    per_firstname nvarchar(255) NOT NULL DEFAULT '',
    per_lastname nvarchar(255) NOT NULL DEFAULT '',
    per_profession int NOT NULL DEFAULT 0,
    per_residence int NOT NULL DEFAULT 0,
    per_street nvarchar(255) NOT NULL DEFAULT '',
    per_city int NOT NULL DEFAULT 0,
    per_nativecity int NOT NULL DEFAULT 0,
    per_birthday int NOT NULL DEFAULT 0,
    per_majority int NOT NULL DEFAULT 0,
    per_nationality int NOT NULL DEFAULT 0,
    per_passport nvarchar(255) NOT NULL DEFAULT '',
    per_identity nvarchar(255) NOT NULL DEFAULT '',
    per_vatcode int NOT NULL DEFAULT 0,
    per_vatnumber nvarchar(255) NOT NULL DEFAULT '',
    per_fiscalid nvarchar(255) NOT NULL DEFAULT '',
    per_registercode int NOT NULL DEFAULT 0,
    per_register nvarchar(255) NOT NULL DEFAULT '',
    per_registercity int NOT NULL DEFAULT 0,
    per_memo1 nvarchar(max) NOT NULL DEFAULT '',
    per_memo2 nvarchar(max) NOT NULL DEFAULT '',
    per_createwho nvarchar(255) NOT NULL DEFAULT '',
    per_createdate int NOT NULL DEFAULT 0,
    per_modifywho nvarchar(255) NOT NULL DEFAULT '',
    per_modifydate int NOT NULL DEFAULT 0,
    per_resdagv int NOT NULL DEFAULT 0,
    per_facsuppress int NOT NULL DEFAULT 0,
    per_ridbilway int NOT NULL DEFAULT 0,
    per_facridfam int NOT NULL DEFAULT 0,
    per_rolsort nvarchar(255) NOT NULL DEFAULT '',
    per_egcode int NOT NULL DEFAULT 0,
    per_ridbilwayp int NOT NULL DEFAULT 0,
    per_debactivity int NOT NULL DEFAULT 0,
    per_ridmal int NOT NULL DEFAULT 0,
    per_streetnr nvarchar(255) NOT NULL DEFAULT '',
    per_streetbox nvarchar(255) NOT NULL DEFAULT '',
    per_datetime datetime NULL,
    per_rijksregister nvarchar(255) NOT NULL DEFAULT '',
    per_dosstem int NOT NULL DEFAULT 0,
    per_bankruptday int NOT NULL DEFAULT 0,
    per_building nvarchar(255) NOT NULL DEFAULT '',
    per_street2 nvarchar(255) NOT NULL DEFAULT '',
    per_sublocation nvarchar(255) NOT NULL DEFAULT ''
);
CREATE TABLE tstaff (
    sta_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    sta_tag nvarchar(255) NOT NULL DEFAULT '',
    sta_person int NOT NULL DEFAULT 0,
    sta_order int NOT NULL DEFAULT 0,
    sta_function nvarchar(255) NOT NULL DEFAULT '',
    sta_code int NOT NULL DEFAULT 0,
    sta_promotionamount decimal(19,4) NOT NULL DEFAULT 0,
    sta_holidays int NOT NULL DEFAULT 0,
    sta_holidaysdone int NOT NULL DEFAULT 0,
    sta_car int NOT NULL DEFAULT 0,
    sta_payunit decimal(19,4) NOT NULL DEFAULT 0,
    sta_paytime decimal(19,4) NOT NULL DEFAULT 0,
    sta_payminimum decimal(19,4) NOT NULL DEFAULT 0,
    sta_paymaximum decimal(19,4) NOT NULL DEFAULT 0,
    sta_paygross decimal(19,4) NOT NULL DEFAULT 0,
    sta_payperiod int NOT NULL DEFAULT 0,
    sta_specialityunit decimal(19,4) NOT NULL DEFAULT 0,
    sta_specialitytime decimal(19,4) NOT NULL DEFAULT 0,
    sta_language int NOT NULL DEFAULT 0,
    sta_riddog int NOT NULL DEFAULT 0,
    sta_tip1 nvarchar(255) NOT NULL DEFAULT '',
    sta_tip2 nvarchar(255) NOT NULL DEFAULT '',
    sta_bolgod int NOT NULL DEFAULT 0,
    sta_initials nvarchar(255) NOT NULL DEFAULT '',
    sta_namtet nvarchar(255) NOT NULL DEFAULT '',
    sta_partner int NOT NULL DEFAULT 0,
    sta_createwho nvarchar(255) NOT NULL DEFAULT '',
    sta_modifywho nvarchar(255) NOT NULL DEFAULT '',
    sta_dominus int NOT NULL DEFAULT 0,
    sta_panmil int NOT NULL DEFAULT 0,
    sta_type int NOT NULL DEFAULT 0,
    sta_office int NOT NULL DEFAULT 0,
    sta_rijksregister nvarchar(255) NOT NULL DEFAULT '',
    sta_contributor int NOT NULL DEFAULT 0,
    sta_sector int NOT NULL DEFAULT 0,
    sta_paytimefix decimal(19,4) NOT NULL DEFAULT 0,
    sta_prognose decimal(19,4) NOT NULL DEFAULT 0,
    sta_budget decimal(19,4) NOT NULL DEFAULT 0,
    sta_time int NOT NULL DEFAULT 0,
    sta_email nvarchar(255) NOT NULL DEFAULT '',
    sta_boss int NOT NULL DEFAULT 0,
    sta_checkprognose int NOT NULL DEFAULT 0,
    sta_checktime int NOT NULL DEFAULT 0,
    sta_todo int NOT NULL DEFAULT 0,
    sta_namemail nvarchar(255) NOT NULL DEFAULT ''
);
CREATE TABLE tpartner (
    pa_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    pa_tag nvarchar(255) NOT NULL DEFAULT '',
    pa_password nvarchar(255) NOT NULL DEFAULT '',
    pa_person int NOT NULL DEFAULT 0,
    pa_vatduty int NOT NULL DEFAULT 0,
    pa_vatnumber nvarchar(255) NOT NULL DEFAULT '',
    pa_accountant int NOT NULL DEFAULT 0,
    pa_acvatduty int NOT NULL DEFAULT 0,
    pa_acvatnumber nvarchar(255) NOT NULL DEFAULT '',
    pa_country int NOT NULL DEFAULT 0,
    pa_partners int NOT NULL DEFAULT 0,
    pa_vatterm int NOT NULL DEFAULT 0,
    pa_expterm int NOT NULL DEFAULT 0,
    pa_quaterm int NOT NULL DEFAULT 0,
    pa_deb1 int NOT NULL DEFAULT 0,
    pa_deb2 int NOT NULL DEFAULT 0,
    pa_deb3 int NOT NULL DEFAULT 0,
    pa_deb4 int NOT NULL DEFAULT 0,
    pa_deb5 int NOT NULL DEFAULT 0,
    pa_cred1 int NOT NULL DEFAULT 0,
    pa_cred2 int NOT NULL DEFAULT 0,
    pa_cred3 int NOT NULL DEFAULT 0,
    pa_cred4 int NOT NULL DEFAULT 0,
    pa_cred5 int NOT NULL DEFAULT 0,
    pa_createwho nvarchar(255) NOT NULL DEFAULT '',
    pa_modifywho nvarchar(255) NOT NULL DEFAULT '',
    pa_buyaccepted int NOT NULL DEFAULT 0,
    pa_exbillsession int NOT NULL DEFAULT 0,
    pa_modelinvoice int NOT NULL DEFAULT 0,
    pa_modelinvoicedeb int NOT NULL DEFAULT 0,
    pa_modelproformadeb int NOT NULL DEFAULT 0,
    pa_modelproforma int NOT NULL DEFAULT 0,
    pa_modelprovision int NOT NULL DEFAULT 0,
    pa_modelcreditnote int NOT NULL DEFAULT 0
);
CREATE TABLE tclient (
    cl_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    cl_person int NOT NULL DEFAULT 0,
    cl_tag nvarchar(255) NOT NULL DEFAULT '',
    cl_partner int NOT NULL DEFAULT 0,
    cl_salerule int NOT NULL DEFAULT 0,
    cl_financialrule int NOT NULL DEFAULT 0,
    cl_term int NOT NULL DEFAULT 0,
    cl_currency int NOT NULL DEFAULT 0,
    cl_climit decimal(19,4) NOT NULL DEFAULT 0,
    cl_balance decimal(19,4) NOT NULL DEFAULT 0,
    cl_banks int NOT NULL DEFAULT 0,
    cl_nbreminder int NOT NULL DEFAULT 0,
    cl_director int NOT NULL DEFAULT 0,
    cl_brief int NOT NULL DEFAULT 0,
    cl_brieffix int NOT NULL DEFAULT 0,
    cl_oldtag nvarchar(255) NOT NULL DEFAULT '',
    cl_noreminder int NOT NULL DEFAULT 0,
    cl_clcat int NOT NULL DEFAULT 0,
    cl_vatcode int NOT NULL DEFAULT 0,
    cl_egcode int NOT NULL DEFAULT 0
);
CREATE TABLE tgroup (
    gro_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    gro_tag nvarchar(255) NOT NULL DEFAULT '',
    gro_code int NOT NULL DEFAULT 0,
    gro_dossier int NOT NULL DEFAULT 0
);
CREATE TABLE tcategory (
    cat_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    cat_tag nvarchar(255) NOT NULL DEFAULT '',
    cat_code int NOT NULL DEFAULT 0,
    cat_appoin int NOT NULL DEFAULT 0
);
CREATE TABLE tvast (
    vas_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    vas_tag nvarchar(255) NOT NULL DEFAULT '',
    vas_price decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE ttask (
    tas_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    tas_category int NOT NULL DEFAULT 0,
    tas_tag nvarchar(255) NOT NULL DEFAULT '',
    tas_vatrate decimal(19,4) NOT NULL DEFAULT 0,
    tas_vatexception int NOT NULL DEFAULT 0,
    tas_timesheet int NOT NULL DEFAULT 0,
    tas_price decimal(19,4) NOT NULL DEFAULT 0,
    tas_currency int NOT NULL DEFAULT 0,
    tas_expirydays int NOT NULL DEFAULT 0,
    tas_expirymonths int NOT NULL DEFAULT 0,
    tas_expiryyears int NOT NULL DEFAULT 0,
    tas_fbegindays int NOT NULL DEFAULT 0,
    tas_fbeginmonths int NOT NULL DEFAULT 0,
    tas_fbeginyears int NOT NULL DEFAULT 0,
    tas_fenddays int NOT NULL DEFAULT 0,
    tas_fendmonths int NOT NULL DEFAULT 0,
    tas_fendyears int NOT NULL DEFAULT 0,
    tas_code int NOT NULL DEFAULT 0,
    tas_bolfut int NOT NULL DEFAULT 0,
    tas_appoin int NOT NULL DEFAULT 0,
    tas_ageday int NOT NULL DEFAULT 0,
    tas_rol int NOT NULL DEFAULT 0,
    tas_billvat int NOT NULL DEFAULT 0
);
CREATE TABLE tdossier (
    dos_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    dos_tag nvarchar(255) NOT NULL DEFAULT '',
    dos_old nvarchar(255) NOT NULL DEFAULT '',
    dos_name nvarchar(255) NOT NULL DEFAULT '',
    dos_reference nvarchar(255) NOT NULL DEFAULT '',
    dos_office nvarchar(255) NOT NULL DEFAULT '',
    dos_language int NOT NULL DEFAULT 0,
    dos_court int NOT NULL DEFAULT 0,
    dos_rollnumber nvarchar(255) NOT NULL DEFAULT '',
    dos_rollbegindate int NOT NULL DEFAULT 0,
    dos_rolldate int NOT NULL DEFAULT 0,
    dos_dominus int NOT NULL DEFAULT 0,
    dos_betaler int NOT NULL DEFAULT 0,
    dos_performer int NOT NULL DEFAULT 0,
    dos_memo1 nvarchar(max) NOT NULL DEFAULT '',
    dos_memo2 nvarchar(max) NOT NULL DEFAULT '',
    dos_openingdate int NOT NULL DEFAULT 0,
    dos_closingdate int NOT NULL DEFAULT 0,
    dos_closingtype int NOT NULL DEFAULT 0,
    dos_reopeningdate int NOT NULL DEFAULT 0,
    dos_value decimal(19,4) NOT NULL DEFAULT 0,
    dos_received decimal(19,4) NOT NULL DEFAULT 0,
    dos_payed decimal(19,4) NOT NULL DEFAULT 0,
    dos_vatcode int NOT NULL DEFAULT 0,
    dos_speciality decimal(19,4) NOT NULL DEFAULT 0,
    dos_balance decimal(19,4) NOT NULL DEFAULT 0,
    dos_eurobalance decimal(19,4) NOT NULL DEFAULT 0,
    dos_createwho nvarchar(255) NOT NULL DEFAULT '',
    dos_createdate int NOT NULL DEFAULT 0,
    dos_modifywho nvarchar(255) NOT NULL DEFAULT '',
    dos_modifydate int NOT NULL DEFAULT 0,
    dos_chamber nvarchar(255) NOT NULL DEFAULT '',
    dos_ridvast int NOT NULL DEFAULT 0,
    dos_origin int NOT NULL DEFAULT 0,
    dos_bopay decimal(19,4) NOT NULL DEFAULT 0,
    dos_vatactivity int NOT NULL DEFAULT 0,
    dos_ridmother int NOT NULL DEFAULT 0,
    dos_bolbokmam int NOT NULL DEFAULT 0,
    dos_pervat int NOT NULL DEFAULT 0,
    dos_offices int NOT NULL DEFAULT 0,
    dos_conflict int NOT NULL DEFAULT 0,
    dos_staffx int NOT NULL DEFAULT 0,
    dos_type1 int NOT NULL DEFAULT 0,
    dos_type2 int NOT NULL DEFAULT 0,
    dos_type3 int NOT NULL DEFAULT 0,
    dos_type4 int NOT NULL DEFAULT 0,
    dos_type5 int NOT NULL DEFAULT 0,
    dos_rollend int NOT NULL DEFAULT 0,
    dos_intern nvarchar(255) NOT NULL DEFAULT '',
    dos_import nvarchar(255) NOT NULL DEFAULT '',
    dos_datetime datetime NULL,
    dos_memo3 nvarchar(max) NOT NULL DEFAULT '',
    dos_memo4 nvarchar(max) NOT NULL DEFAULT '',
    dos_template int NOT NULL DEFAULT 0,
    dos_budget decimal(19,4) NOT NULL DEFAULT 0,
    dos_budgetpct int NOT NULL DEFAULT 0,
    dos_prescription int NOT NULL DEFAULT 0,
    dos_presextended int NOT NULL DEFAULT 0,
    dos_contributor int NOT NULL DEFAULT 0,
    dos_sector int NOT NULL DEFAULT 0,
    dos_maxtime int NOT NULL DEFAULT 0,
    dos_partner int NOT NULL DEFAULT 0,
    dos_oldbetaler int NOT NULL DEFAULT 0,
    dos_clbetaler int NOT NULL DEFAULT 0,
    dos_stopag int NOT NULL DEFAULT 0,
    dos_archlocation nvarchar(255) NOT NULL DEFAULT '',
    dos_archnumber nvarchar(255) NOT NULL DEFAULT '',
    dos_archdate int NOT NULL DEFAULT 0
);
CREATE TABLE tparty (
    par_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    par_dossier int NOT NULL DEFAULT 0,
    par_order int NOT NULL DEFAULT 0,
    par_group int NOT NULL DEFAULT 0,
    par_person int NOT NULL DEFAULT 0,
    par_state int NOT NULL DEFAULT 0,
    par_register nvarchar(255) NOT NULL DEFAULT '',
    par_note nvarchar(max) NOT NULL DEFAULT '',
    par_feerate decimal(19,4) NOT NULL DEFAULT 0,
    par_client int NOT NULL DEFAULT 0,
    par_isbillactivity int NOT NULL DEFAULT 0,
    par_ordernumber nvarchar(255) NOT NULL DEFAULT '',
    par_billfixcostpct decimal(19,4) NOT NULL DEFAULT 0,
    par_billfeepct decimal(19,4) NOT NULL DEFAULT 0,
    par_billcostspct decimal(19,4) NOT NULL DEFAULT 0,
    par_billcosttpct decimal(19,4) NOT NULL DEFAULT 0,
    par_billcostopct decimal(19,4) NOT NULL DEFAULT 0,
    par_billextcostpct decimal(19,4) NOT NULL DEFAULT 0,
    par_billgoodspct decimal(19,4) NOT NULL DEFAULT 0,
    par_billfeemax decimal(19,4) NOT NULL DEFAULT 0,
    par_billcostsmax decimal(19,4) NOT NULL DEFAULT 0,
    par_billcosttmax decimal(19,4) NOT NULL DEFAULT 0,
    par_billcostomax decimal(19,4) NOT NULL DEFAULT 0,
    par_billextcostmax decimal(19,4) NOT NULL DEFAULT 0,
    par_billenddate int NOT NULL DEFAULT 0
);
CREATE TABLE taddress (
    add_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    add_person int NOT NULL DEFAULT 0,
    add_dossier int NOT NULL DEFAULT 0,
    add_language int NOT NULL DEFAULT 0,
    add_address1 nvarchar(max) NOT NULL DEFAULT '',
    add_preposition nvarchar(255) NOT NULL DEFAULT '',
    add_contact nvarchar(255) NOT NULL DEFAULT '',
    add_building nvarchar(255) NOT NULL DEFAULT '',
    add_street nvarchar(255) NOT NULL DEFAULT '',
    add_streetnr nvarchar(255) NOT NULL DEFAULT '',
    add_streetbox nvarchar(255) NOT NULL DEFAULT '',
    add_sublocation nvarchar(255) NOT NULL DEFAULT '',
    add_city int NOT NULL DEFAULT 0,
    add_order int NOT NULL DEFAULT 0,
    add_title int NOT NULL DEFAULT 0,
    add_subtitle nvarchar(255) NOT NULL DEFAULT '',
    add_reference nvarchar(255) NOT NULL DEFAULT '',
    add_specimen int NOT NULL DEFAULT 0,
    add_copy int NOT NULL DEFAULT 0,
    add_mailinvoice int NOT NULL DEFAULT 0,
    add_maildossier int NOT NULL DEFAULT 0,
    add_mailnewyear int NOT NULL DEFAULT 0,
    add_mailcampaign int NOT NULL DEFAULT 0,
    add_memo nvarchar(max) NOT NULL DEFAULT '',
    add_faxcity int NOT NULL DEFAULT 0,
    add_fax nvarchar(255) NOT NULL DEFAULT '',
    add_email nvarchar(255) NOT NULL DEFAULT '',
    add_phone nvarchar(255) NOT NULL DEFAULT '',
    add_ctitle nvarchar(255) NOT NULL DEFAULT '',
    add_cfirstname nvarchar(255) NOT NULL DEFAULT '',
    add_cfunction nvarchar(255) NOT NULL DEFAULT '',
    add_street2 nvarchar(255) NOT NULL DEFAULT '',
    add_mobile nvarchar(255) NOT NULL DEFAULT '',
    add_revwho nvarchar(255) NOT NULL DEFAULT '',
    add_modifywho nvarchar(255) NOT NULL DEFAULT '',
    add_mailrappel int NOT NULL DEFAULT 0,
    add_revdate int NOT NULL DEFAULT 0,
    add_genrec int NOT NULL DEFAULT 0,
    add_change int NOT NULL DEFAULT 0,
    add_modifydate int NOT NULL DEFAULT 0
);
CREATE TABLE tparadd (
    paradd_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    paradd_party int NOT NULL DEFAULT 0,
    paradd_order int NOT NULL DEFAULT 0,
    paradd_address int NOT NULL DEFAULT 0,
    paradd_reference nvarchar(255) NOT NULL DEFAULT '',
    paradd_specimen int NOT NULL DEFAULT 0,
    paradd_copy int NOT NULL DEFAULT 0,
    paradd_invoice int NOT NULL DEFAULT 0,
    paradd_memo nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE tphone (
    pho_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    pho_person int NOT NULL DEFAULT 0,
    pho_order int NOT NULL DEFAULT 0,
    pho_type int NOT NULL DEFAULT 0,
    pho_city int NOT NULL DEFAULT 0,
    pho_number nvarchar(255) NOT NULL DEFAULT '',
    pho_memo nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE tform (
    for_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    for_tag nvarchar(255) NOT NULL DEFAULT '',
    for_sex int NOT NULL DEFAULT 0,
    for_title int NOT NULL DEFAULT 0,
    for_residence int NOT NULL DEFAULT 0,
    for_plural int NOT NULL DEFAULT 0,
    for_code int NOT NULL DEFAULT 0,
    for_resdagv int NOT NULL DEFAULT 0
);
CREATE TABLE ttitle (
    tit_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    tit_tag nvarchar(255) NOT NULL DEFAULT '',
    tit_code int NOT NULL DEFAULT 0
);
CREATE TABLE tprofession (
    pro_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    pro_tag nvarchar(255) NOT NULL DEFAULT '',
    pro_onaddress int NOT NULL DEFAULT 0,
    pro_code int NOT NULL DEFAULT 0
);
CREATE TABLE tsynonym (
    syn_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    syn_term int NOT NULL DEFAULT 0,
    syn_key int NOT NULL DEFAULT 0,
    syn_language int NOT NULL DEFAULT 0,
    syn_name nvarchar(255) NOT NULL DEFAULT '',
    syn_code int NOT NULL DEFAULT 0
);
CREATE TABLE tjargon (
    jar_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    jar_language int NOT NULL DEFAULT 0,
    jar_tag nvarchar(255) NOT NULL DEFAULT '',
    jar_text nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE tpit (
    pit_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    pit_key nvarchar(255) NOT NULL DEFAULT '',
    pit_bag nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE tagenda (
    age_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    age_batch int NOT NULL DEFAULT 0,
    age_date int NOT NULL DEFAULT 0,
    age_time int NOT NULL DEFAULT 0,
    age_expirybegin int NOT NULL DEFAULT 0,
    age_expiryend int NOT NULL DEFAULT 0,
    age_alertdate int NOT NULL DEFAULT 0,
    age_alerttime int NOT NULL DEFAULT 0,
    age_comissiondate int NOT NULL DEFAULT 0,
    age_category int NOT NULL DEFAULT 0,
    age_task int NOT NULL DEFAULT 0,
    age_tas_vatrate decimal(19,4) NOT NULL DEFAULT 0,
    age_tas_timesheet int NOT NULL DEFAULT 0,
    age_tas_price decimal(19,4) NOT NULL DEFAULT 0,
    age_tas_currency int NOT NULL DEFAULT 0,
    age_tas_code int NOT NULL DEFAULT 0,
    age_vatcode int NOT NULL DEFAULT 0,
    age_vatrate decimal(19,4) NOT NULL DEFAULT 0,
    age_sta_speciality decimal(19,4) NOT NULL DEFAULT 0,
    age_dos_speciality decimal(19,4) NOT NULL DEFAULT 0,
    age_speciality decimal(19,4) NOT NULL DEFAULT 0,
    age_quantity decimal(19,4) NOT NULL DEFAULT 0,
    age_declared decimal(19,4) NOT NULL DEFAULT 0,
    age_price decimal(19,4) NOT NULL DEFAULT 0,
    age_pricechanged decimal(19,4) NOT NULL DEFAULT 0,
    age_isdeclared int NOT NULL DEFAULT 0,
    age_isdefinitive int NOT NULL DEFAULT 0,
    age_isprovisionally int NOT NULL DEFAULT 0,
    age_invoicedate int NOT NULL DEFAULT 0,
    age_invoicenumber int NOT NULL DEFAULT 0,
    age_invoiceid int NOT NULL DEFAULT 0,
    age_lineoninvoice int NOT NULL DEFAULT 0,
    age_lineonagenda int NOT NULL DEFAULT 0,
    age_dossier int NOT NULL DEFAULT 0,
    age_performer int NOT NULL DEFAULT 0,
    age_owner int NOT NULL DEFAULT 0,
    age_payer int NOT NULL DEFAULT 0,
    age_description nvarchar(max) NOT NULL DEFAULT '',
    age_createwho nvarchar(255) NOT NULL DEFAULT '',
    age_createdate int NOT NULL DEFAULT 0,
    age_modifywho nvarchar(255) NOT NULL DEFAULT '',
    age_modifydate int NOT NULL DEFAULT 0,
    age_modifytime int NOT NULL DEFAULT 0,
    age_bupbillvat int NOT NULL DEFAULT 0,
    age_bupbuyhon decimal(19,4) NOT NULL DEFAULT 0,
    age_bupbuyjob decimal(19,4) NOT NULL DEFAULT 0,
    age_bupvatjob decimal(19,4) NOT NULL DEFAULT 0,
    age_buptypcat int NOT NULL DEFAULT 0,
    age_bupridvas int NOT NULL DEFAULT 0,
    age_bolrom int NOT NULL DEFAULT 0,
    age_offices int NOT NULL DEFAULT 0,
    age_todo decimal(19,4) NOT NULL DEFAULT 0,
    age_officesp int NOT NULL DEFAULT 0,
    age_datetime datetime NULL,
    age_outlookid int NOT NULL DEFAULT 0,
    age_lock int NOT NULL DEFAULT 0,
    age_oldpayer int NOT NULL DEFAULT 0,
    age_clpayer int NOT NULL DEFAULT 0,
    age_bupfeerate decimal(19,4) NOT NULL DEFAULT 0,
    age_billonoffice int NOT NULL DEFAULT 0,
    age_billonstaff int NOT NULL DEFAULT 0,
    age_billondossier int NOT NULL DEFAULT 0,
    age_moretobill decimal(19,4) NOT NULL DEFAULT 0,
    age_isinvoice int NOT NULL DEFAULT 0,
    age_isaccepted int NOT NULL DEFAULT 0,
    age_isdelayed int NOT NULL DEFAULT 0,
    age_islocked int NOT NULL DEFAULT 0,
    age_billdossier int NOT NULL DEFAULT 0,
    age_totalprice decimal(19,4) NOT NULL DEFAULT 0,
    age_totalparty decimal(19,4) NOT NULL DEFAULT 0,
    age_language int NOT NULL DEFAULT 0,
    age_cumulate int NOT NULL DEFAULT 0,
    age_unitprice decimal(19,4) NOT NULL DEFAULT 0,
    age_inrequest int NOT NULL DEFAULT 0,
    age_location nvarchar(255) NOT NULL DEFAULT '',
    age_toelichting nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE tageiline (
    ageilin_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ageilin_agenda int NOT NULL DEFAULT 0,
    ageilin_order int NOT NULL DEFAULT 0,
    ageilin_memo nvarchar(max) NOT NULL DEFAULT ''
);
CREATE TABLE tagedoc (
    agedoc_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    agedoc_ridmam int NOT NULL DEFAULT 0,
    agedoc_person int NOT NULL DEFAULT 0,
    agedoc_namfil nvarchar(255) NOT NULL DEFAULT '',
    agedoc_pansyn nvarchar(max) NOT NULL DEFAULT '',
    agedoc_email int NOT NULL DEFAULT 0,
    agedoc_subject nvarchar(255) NOT NULL DEFAULT '',
    agedoc_from nvarchar(255) NOT NULL DEFAULT '',
    agedoc_to nvarchar(255) NOT NULL DEFAULT '',
    agedoc_receivedon int NOT NULL DEFAULT 0,
    agedoc_senton int NOT NULL DEFAULT 0,
    agedoc_hasattachment int NOT NULL DEFAULT 0
);
CREATE TABLE twk (
    wk_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    wk_country int NOT NULL DEFAULT 0,
    wk_currency int NOT NULL DEFAULT 0,
    wk_dt int NOT NULL DEFAULT 0,
    wk_quantity int NOT NULL DEFAULT 0,
    wk_rate decimal(19,4) NOT NULL DEFAULT 0,
    wk_buy decimal(19,4) NOT NULL DEFAULT 0,
    wk_sale decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE tbic (
    bic_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    bic_identification nvarchar(255) NOT NULL DEFAULT '',
    bic_bic nvarchar(255) NOT NULL DEFAULT ''
);

-- Dictionary rows of these tables: the key, and the integer date (control 6), time (7) and boolean (15) columns.
INSERT INTO ttable (tab_tag, tab_prefix) VALUES
    ('tqid', 'qid'),
    ('tlanguage', 'lan'),
    ('tcurrency', 'cur'),
    ('tcountry', 'cou'),
    ('tcity', 'cit'),
    ('toffice', 'off'),
    ('tperson', 'per'),
    ('tstaff', 'sta'),
    ('tpartner', 'pa'),
    ('tclient', 'cl'),
    ('tgroup', 'gro'),
    ('tcategory', 'cat'),
    ('tvast', 'vas'),
    ('ttask', 'tas'),
    ('tdossier', 'dos'),
    ('tparty', 'par'),
    ('taddress', 'add'),
    ('tparadd', 'paradd'),
    ('tphone', 'pho'),
    ('tform', 'for'),
    ('ttitle', 'tit'),
    ('tprofession', 'pro'),
    ('tsynonym', 'syn'),
    ('tjargon', 'jar'),
    ('tpit', 'pit'),
    ('tagenda', 'age'),
    ('tageiline', 'ageilin'),
    ('tagedoc', 'agedoc'),
    ('twk', 'wk'),
    ('tbic', 'bic');
INSERT INTO tcolumn (col_tablename, col_tag, col_datatype, col_ctrl, col_isprimary) VALUES
    ('tqid', 'qid_id', 'int', -1, 1),
    ('tqid', 'qid_date', 'int', 6, 0),
    ('tqid', 'qid_isupdating', 'int', 15, 0),
    ('tqid', 'qid_isbusy', 'int', 15, 0),
    ('tqid', 'qid_bokbolbokcpy', 'int', 15, 0),
    ('tqid', 'qid_bokbolbokhon', 'int', 15, 0),
    ('tqid', 'qid_bokbolbokrap', 'int', 15, 0),
    ('tqid', 'qid_bokbolboksec', 'int', 15, 0),
    ('tqid', 'qid_bokbolboksecnonbillable', 'int', 15, 0),
    ('tqid', 'qid_bokbolcntpag', 'int', 15, 0),
    ('tqid', 'qid_bokbolcpynul', 'int', 15, 0),
    ('tqid', 'qid_bokbolkilaut', 'int', 15, 0),
    ('tqid', 'qid_bokbolsavdoc', 'int', 15, 0),
    ('tqid', 'qid_bokbolsecadd', 'int', 15, 0),
    ('tqid', 'qid_isboot', 'int', 15, 0),
    ('tqid', 'qid_facbolkan', 'int', 15, 0),
    ('tqid', 'qid_facdodead', 'int', 15, 0),
    ('tqid', 'qid_facmargin', 'int', 15, 0),
    ('tqid', 'qid_facgoword', 'int', 15, 0),
    ('tqid', 'qid_daypalgen', 'int', 6, 0),
    ('tqid', 'qid_wopbol35plus', 'int', 15, 0),
    ('tqid', 'qid_perbolcitlow', 'int', 15, 0),
    ('tqid', 'qid_gengod', 'int', 15, 0),
    ('tqid', 'qid_dosbolven', 'int', 15, 0),
    ('tqid', 'qid_lexbrowse', 'int', 15, 0),
    ('tqid', 'qid_forceoffice', 'int', 15, 0),
    ('tqid', 'qid_validatedos', 'int', 15, 0),
    ('tqid', 'qid_validateclteg', 'int', 15, 0),
    ('tqid', 'qid_validatevaria', 'int', 15, 0),
    ('tqid', 'qid_nooptionval', 'int', 15, 0),
    ('tqid', 'qid_puzdosplusage', 'int', 15, 0),
    ('tqid', 'qid_bokbolsecadd_docorg', 'int', 15, 0),
    ('tqid', 'qid_bokbolsecadd_doccpy', 'int', 15, 0),
    ('tqid', 'qid_bokbolsecadd_mailorg', 'int', 15, 0),
    ('tqid', 'qid_bokbolsecadd_mailcpy', 'int', 15, 0),
    ('tlanguage', 'lan_id', 'int', -1, 1),
    ('tcurrency', 'cur_id', 'int', -1, 1),
    ('tcurrency', 'cur_iseur', 'int', 15, 0),
    ('tcountry', 'cou_id', 'int', -1, 1),
    ('tcountry', 'cou_islicence', 'int', 15, 0),
    ('tcountry', 'cou_iseurope', 'int', 15, 0),
    ('tcountry', 'cou_isiban', 'int', 15, 0),
    ('tcity', 'cit_id', 'int', -1, 1),
    ('toffice', 'off_id', 'int', -1, 1),
    ('tperson', 'per_id', 'int', -1, 1),
    ('tperson', 'per_plural', 'int', 15, 0),
    ('tperson', 'per_birthday', 'int', 6, 0),
    ('tperson', 'per_facsuppress', 'int', 15, 0),
    ('tperson', 'per_bankruptday', 'int', 6, 0),
    ('tstaff', 'sta_id', 'int', -1, 1),
    ('tstaff', 'sta_car', 'int', 15, 0),
    ('tstaff', 'sta_bolgod', 'int', 15, 0),
    ('tstaff', 'sta_dominus', 'int', 15, 0),
    ('tstaff', 'sta_panmil', 'int', 15, 0),
    ('tstaff', 'sta_checkprognose', 'int', 15, 0),
    ('tstaff', 'sta_todo', 'int', 15, 0),
    ('tpartner', 'pa_id', 'int', -1, 1),
    ('tpartner', 'pa_vatduty', 'int', 15, 0),
    ('tpartner', 'pa_acvatduty', 'int', 15, 0),
    ('tpartner', 'pa_buyaccepted', 'int', 15, 0),
    ('tclient', 'cl_id', 'int', -1, 1),
    ('tclient', 'cl_noreminder', 'int', 15, 0),
    ('tgroup', 'gro_id', 'int', -1, 1),
    ('tcategory', 'cat_id', 'int', -1, 1),
    ('tvast', 'vas_id', 'int', -1, 1),
    ('ttask', 'tas_id', 'int', -1, 1),
    ('ttask', 'tas_vatexception', 'int', 15, 0),
    ('ttask', 'tas_timesheet', 'int', 15, 0),
    ('ttask', 'tas_bolfut', 'int', 15, 0),
    ('tdossier', 'dos_id', 'int', -1, 1),
    ('tdossier', 'dos_rollbegindate', 'int', 6, 0),
    ('tdossier', 'dos_rolldate', 'int', 6, 0),
    ('tdossier', 'dos_openingdate', 'int', 6, 0),
    ('tdossier', 'dos_closingdate', 'int', 6, 0),
    ('tdossier', 'dos_reopeningdate', 'int', 6, 0),
    ('tdossier', 'dos_bolbokmam', 'int', 15, 0),
    ('tdossier', 'dos_conflict', 'int', 15, 0),
    ('tdossier', 'dos_rollend', 'int', 6, 0),
    ('tdossier', 'dos_template', 'int', 15, 0),
    ('tdossier', 'dos_prescription', 'int', 6, 0),
    ('tdossier', 'dos_presextended', 'int', 6, 0),
    ('tdossier', 'dos_stopag', 'int', 15, 0),
    ('tdossier', 'dos_archdate', 'int', 6, 0),
    ('tparty', 'par_id', 'int', -1, 1),
    ('tparty', 'par_state', 'int', 15, 0),
    ('tparty', 'par_billenddate', 'int', 6, 0),
    ('taddress', 'add_id', 'int', -1, 1),
    ('taddress', 'add_mailinvoice', 'int', 15, 0),
    ('taddress', 'add_maildossier', 'int', 15, 0),
    ('taddress', 'add_mailnewyear', 'int', 15, 0),
    ('taddress', 'add_mailcampaign', 'int', 15, 0),
    ('tparadd', 'paradd_id', 'int', -1, 1),
    ('tphone', 'pho_id', 'int', -1, 1),
    ('tform', 'for_id', 'int', -1, 1),
    ('tform', 'for_plural', 'int', 15, 0),
    ('ttitle', 'tit_id', 'int', -1, 1),
    ('tprofession', 'pro_id', 'int', -1, 1),
    ('tprofession', 'pro_onaddress', 'int', 15, 0),
    ('tsynonym', 'syn_id', 'int', -1, 1),
    ('tjargon', 'jar_id', 'int', -1, 1),
    ('tpit', 'pit_id', 'int', -1, 1),
    ('tagenda', 'age_id', 'int', -1, 1),
    ('tagenda', 'age_date', 'int', 6, 0),
    ('tagenda', 'age_time', 'int', 7, 0),
    ('tagenda', 'age_isdeclared', 'int', 15, 0),
    ('tagenda', 'age_isdefinitive', 'int', 15, 0),
    ('tagenda', 'age_invoicedate', 'int', 6, 0),
    ('tagenda', 'age_lineoninvoice', 'int', 15, 0),
    ('tagenda', 'age_lineonagenda', 'int', 15, 0),
    ('tagenda', 'age_bolrom', 'int', 15, 0),
    ('tagenda', 'age_outlookid', 'int', 15, 0),
    ('tagenda', 'age_lock', 'int', 15, 0),
    ('tagenda', 'age_isaccepted', 'int', 15, 0),
    ('tagenda', 'age_isdelayed', 'int', 15, 0),
    ('tagenda', 'age_inrequest', 'int', 15, 0),
    ('tageiline', 'ageilin_id', 'int', -1, 1),
    ('tagedoc', 'agedoc_id', 'int', -1, 1),
    ('tagedoc', 'agedoc_receivedon', 'int', 6, 0),
    ('tagedoc', 'agedoc_senton', 'int', 6, 0),
    ('tagedoc', 'agedoc_hasattachment', 'int', 15, 0),
    ('twk', 'wk_id', 'int', -1, 1),
    ('twk', 'wk_dt', 'int', 6, 0),
    ('tbic', 'bic_id', 'int', -1, 1);

-- Captions in nl-NL, the culture Initialization loads for programs and anonymous callers; the
-- filter leaves rows that already have a caption alone.
INSERT INTO ttabletip (tabtip_table, tabtip_culture, tabtip_caption)
    SELECT tab_id, 'nl-NL', tab_tag FROM ttable WHERE tab_id NOT IN (SELECT tabtip_table FROM ttabletip);
INSERT INTO tcolumntip (coltip_column, coltip_culture, coltip_caption)
    SELECT col_id, 'nl-NL', col_tag FROM tcolumn WHERE col_id NOT IN (SELECT coltip_column FROM tcolumntip);
INSERT INTO tbrowser (browser_tag, browser_allrows, browser_tablename, browser_primary, browser_value, browser_display, browser_idquery, browser_likequery) VALUES
    ('person', 0, 'tperson', 'per_id', 'per_id', 'per_tag', 'select * from tperson where per_id=', 'select * from tperson where per_tag like ');

-- Reference rows. Language ids follow All.LanguageIdGetCultureName (2 nl-BE ... 11 nl-NL), codes
-- All.LanguageCodeGetCultureName (the id minus 2).
INSERT INTO tlanguage (lan_tag, lan_code) VALUES ('?', 0), ('NL', 0), ('FR', 1), ('EN', 2), ('DE', 3), ('ES', 4),
    ('IT', 5), ('PT', 6), ('DA', 7), ('RU', 8), ('NL-NL', 9);
INSERT INTO tcurrency (cur_tag, cur_dec, cur_iseur) VALUES ('?', 2, 0), ('EUR', 2, 1), ('USD', 2, 0), ('JPY', 0, 0);
-- Country 2 (tag EUROPA) holds the euro rates in twk; cou_vatpct0..3 are the rates of VAT codes 0..3.
INSERT INTO tcountry (cou_tag, cou_currency, cou_iseurope, cou_isiban, cou_vatpct0, cou_vatpct1, cou_vatpct2, cou_vatpct3) VALUES
    ('?', 1, 0, 0, 0, 0, 0, 0), ('EUROPA', 2, 1, 0, 0, 0, 0, 0), ('BE', 2, 1, 1, 0, 6, 12, 21),
    ('NL', 2, 1, 1, 0, 9, 9, 21), ('US', 3, 0, 0, 0, 0, 0, 0);
-- tqid row 2 is the firm: its language, country and currency.
INSERT INTO tqid (qid_tag, qid_language, qid_country, qid_currency) VALUES ('?', 1, 1, 1), ('FIRM', 2, 3, 2);
INSERT INTO tdossier (dos_tag, dos_name) VALUES ('NIHIL', '?');
INSERT INTO tcity (cit_tag) VALUES ('?');
INSERT INTO toffice (off_tag) VALUES ('?');
INSERT INTO tperson (per_tag) VALUES ('?');
INSERT INTO tstaff (sta_tag) VALUES ('?');
INSERT INTO tpartner (pa_tag) VALUES ('?');
INSERT INTO tclient (cl_tag) VALUES ('?');
INSERT INTO tgroup (gro_tag) VALUES ('?');
INSERT INTO tcategory (cat_tag) VALUES ('?');
INSERT INTO tvast (vas_tag) VALUES ('?');
INSERT INTO ttask (tas_tag) VALUES ('?');
INSERT INTO tparty (par_group) VALUES (1);
INSERT INTO taddress DEFAULT VALUES;
INSERT INTO tparadd (paradd_party) VALUES (1);
INSERT INTO tphone DEFAULT VALUES;
INSERT INTO tform (for_tag) VALUES ('?');
INSERT INTO ttitle (tit_tag) VALUES ('?');
INSERT INTO tprofession (pro_tag) VALUES ('?');
INSERT INTO tagenda DEFAULT VALUES;

-- Stored procedures the code calls (Db prefixes EXEC to a statement that starts with Q).
-- All.qJargon: exec QPICjargon language, firm language, 'tag' -> jar_text in the language asked,
-- else in the firm's language; no row when neither exists.
GO
CREATE PROCEDURE QPICjargon @lanId int, @qidLanId int, @tag nvarchar(100)
AS
SELECT TOP 1 jar_text FROM tjargon WHERE jar_tag = @tag AND jar_language IN (@lanId, @qidLanId)
    ORDER BY CASE WHEN jar_language = @lanId THEN 0 ELSE 1 END;
GO
-- Qnuc.qQesPartyAddress: the addresses linked to a party, in their order.
CREATE PROCEDURE QSUMparadd @parId int
AS
SELECT * FROM tparadd INNER JOIN taddress ON add_id = paradd_address WHERE paradd_party = @parId ORDER BY paradd_order;
GO
-- Qnuc.qQesPersonTelecomByType: a person's phone numbers (pho_type, pho_number, pho_memo).
CREATE PROCEDURE QSUMphone @perId int
AS
SELECT * FROM tphone WHERE pho_person = @perId ORDER BY pho_type, pho_order;
GO
-- Qnuc.FilePathNameDossier: the dossier row and the tag of its dominus person as domper_tag.
CREATE PROCEDURE QGETdossier @dosId int
AS
SELECT tdossier.*, per_tag AS domper_tag FROM tdossier LEFT OUTER JOIN tperson ON per_id = dos_dominus WHERE dos_id = @dosId;
GO
-- Qnuc.qQesPersonAddress: the person row qBap4PerLoc builds an address from.
CREATE PROCEDURE Qgetperson @perId int
AS
SELECT * FROM tperson WHERE per_id = @perId;
GO
-- End of Jobs 1-7

-- ============================================================================================
-- Jobs 8-14 (dossier folders, settings/rights/staff, texts, per-user store, job messages, paths,
-- files). tpit, tjargon, tsynonym, toffice, tstaff, tperson and the procedures QGETdossier and
-- QPICjargon are above. Rights (All.ProgramRights) and staff per office (All.StaffBelongsToOffice)
-- are read with plain SQL, so these two tables need no dictionary rows.
-- ============================================================================================
-- tdog: one row per rights profile (tstaff.sta_riddog); one column per program or table, holding the
-- level of All.Dog* (1 no rights ... 9 wipe, 99 all).
CREATE TABLE tdog (
    dog_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    dog_tag nvarchar(255) NOT NULL DEFAULT '',
    dog_tagenda int NOT NULL DEFAULT 1, dog_tbilcat int NOT NULL DEFAULT 1, dog_tbildam int NOT NULL DEFAULT 1, dog_tbildos int NOT NULL DEFAULT 1,
    dog_tbilren int NOT NULL DEFAULT 1, dog_tbilway int NOT NULL DEFAULT 1, dog_tcategory int NOT NULL DEFAULT 1, dog_tcity int NOT NULL DEFAULT 1,
    dog_tcountry int NOT NULL DEFAULT 1, dog_tcurrency int NOT NULL DEFAULT 1, dog_tdgroup int NOT NULL DEFAULT 1, dog_tdog int NOT NULL DEFAULT 1,
    dog_tdossier int NOT NULL DEFAULT 1, dog_tform int NOT NULL DEFAULT 1, dog_tgroup int NOT NULL DEFAULT 1, dog_tlanguage int NOT NULL DEFAULT 1,
    dog_tperson int NOT NULL DEFAULT 1, dog_tprofession int NOT NULL DEFAULT 1, dog_trelation int NOT NULL DEFAULT 1, dog_tresidence int NOT NULL DEFAULT 1,
    dog_tstaff int NOT NULL DEFAULT 1, dog_ttask int NOT NULL DEFAULT 1, dog_ttitle int NOT NULL DEFAULT 1, dog_tvaria int NOT NULL DEFAULT 1,
    dog_twk int NOT NULL DEFAULT 1, dog_xbok int NOT NULL DEFAULT 1, dog_xcompta int NOT NULL DEFAULT 1, dog_xconfig int NOT NULL DEFAULT 1,
    dog_xfactuur int NOT NULL DEFAULT 1, dog_xfix int NOT NULL DEFAULT 1, dog_xrol int NOT NULL DEFAULT 1, dog_xwll int NOT NULL DEFAULT 1,
    dog_xwop int NOT NULL DEFAULT 1, dog_tfamat int NOT NULL DEFAULT 1, dog_tquid int NOT NULL DEFAULT 1, dog_tjargon int NOT NULL DEFAULT 1,
    dog_tmal int NOT NULL DEFAULT 1, dog_tpartner int NOT NULL DEFAULT 1, dog_tray int NOT NULL DEFAULT 1, dog_tvast int NOT NULL DEFAULT 1,
    dog_xfinan int NOT NULL DEFAULT 1, dog_xfixrex int NOT NULL DEFAULT 1, dog_xprestl int NOT NULL DEFAULT 1, dog_xbanking int NOT NULL DEFAULT 1,
    dog_thotlib int NOT NULL DEFAULT 1, dog_xfixvox int NOT NULL DEFAULT 1, dog_mcompta1 int NOT NULL DEFAULT 1, dog_mcompta2 int NOT NULL DEFAULT 1,
    dog_mcompta3 int NOT NULL DEFAULT 1, dog_mcompta4 int NOT NULL DEFAULT 1, dog_mcomptas int NOT NULL DEFAULT 1, dog_mcomptab int NOT NULL DEFAULT 1,
    dog_mcomptaf int NOT NULL DEFAULT 1, dog_mcomptad int NOT NULL DEFAULT 1, dog_mdosmodfam int NOT NULL DEFAULT 1, dog_ttype1 int NOT NULL DEFAULT 1,
    dog_ttype2 int NOT NULL DEFAULT 1, dog_ttype3 int NOT NULL DEFAULT 1, dog_ttype4 int NOT NULL DEFAULT 1, dog_ttype5 int NOT NULL DEFAULT 1,
    dog_xoutlook1 int NOT NULL DEFAULT 1, dog_xfacf6 int NOT NULL DEFAULT 1, dog_xfacf9 int NOT NULL DEFAULT 1
);
-- tstaoff: the offices a staff member works for.
CREATE TABLE tstaoff (
    staoff_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    staoff_staff int NOT NULL DEFAULT 0,
    staoff_office int NOT NULL DEFAULT 0,
    staoff_ledger int NOT NULL DEFAULT 0,
    staoff_access int NOT NULL DEFAULT 0
);
INSERT INTO tdog (dog_tag) VALUES ('?');
INSERT INTO tstaoff DEFAULT VALUES;
-- Dictionary rows, as for the tables of jobs 1-7, so that Dcm_tdog and Dcm_tstaoff can read them too.
INSERT INTO ttable (tab_tag, tab_prefix) VALUES ('tdog', 'dog'), ('tstaoff', 'staoff');
INSERT INTO tcolumn (col_tablename, col_tag, col_datatype, col_ctrl, col_isprimary) VALUES
    ('tdog', 'dog_id', 'int', -1, 1), ('tstaoff', 'staoff_id', 'int', -1, 1);
INSERT INTO ttabletip (tabtip_table, tabtip_culture, tabtip_caption)
    SELECT tab_id, 'nl-NL', tab_tag FROM ttable WHERE tab_tag IN ('tdog', 'tstaoff');
INSERT INTO tcolumntip (coltip_column, coltip_culture, coltip_caption)
    SELECT col_id, 'nl-NL', col_tag FROM tcolumn WHERE col_tablename IN ('tdog', 'tstaoff');
-- End of Jobs 8-14
