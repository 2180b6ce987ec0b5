''' <summary>
''' Holds database table and column names as Public Const strings, in one block per table name that
''' starts with t, followed by constants that share a short prefix. Each value is normally its own
''' identifier spelled as text, so callers write Fn.tperson or Fn.per_id instead of a literal. VB
''' constants are implicitly Shared, so reading them needs no instance of Fn. The compiler copies
''' their values into calling code, so a changed value reaches other assemblies only after they are
''' rebuilt. The class also implements IDisposable with the standard two-method pattern, but holds
''' nothing to release: Dispose only records that it ran, which lets Fn sit in a Using block without
''' side effects.
''' </summary>
Public Class Fn
    Implements IDisposable
    'Classe pour la gestion des variables globales

    'Table tautbanking
    Public Const tautbanking As String = "tautbanking"
    'colonnes table tautbanking
    Public Const autb_banbic As String = "autb_banbic"
    ''' <summary>
    ''' The autb_ block follows the tautbanking constant and begins with autb_banbic on the line
    ''' above. Near its end, autb_banaccount, autb_baaccountnr and autb_babic reuse the ba stem of
    ''' the tbankp columns (ba_accountnr, ba_bic). autb_banbic, autb_bankp and autb_banks use the
    ''' ban and bank stems instead.
    ''' </summary>
    Public Const autb_bankp As String = "autb_bankp"
    Public Const autb_banks As String = "autb_banks"
    Public Const autb_dossier As String = "autb_dossier"
    Public Const autb_executed As String = "autb_executed"
    Public Const autb_expired As String = "autb_expired"
    Public Const autb_id As String = "autb_id"
    Public Const autb_info As String = "autb_info"
    Public Const autb_journalglobal As String = "autb_journalglobal"
    Public Const autb_nature As String = "autb_nature"
    Public Const autb_payamount As String = "autb_payamount"
    Public Const autb_paydt As String = "autb_paydt"
    Public Const autb_paymode As String = "autb_paymode"
    Public Const autb_person As String = "autb_person"
    Public Const autb_session As String = "autb_session"
    Public Const autb_staff As String = "autb_staff"
    Public Const autb_structured As String = "autb_structured"
    Public Const autb_toexecute As String = "autb_toexecute"
    Public Const autb_balance As String = "autb_balance"
    Public Const autb_banaccount As String = "autb_banaccount"
    Public Const autb_baaccountnr As String = "autb_baaccountnr"
    Public Const autb_babic As String = "autb_babic"
    Public Const autb_sepa As String = "autb_sepa"

    'Table tselectautbanking
    Public Const tselectautbanking As String = "tselectautbanking"
    ''' <summary>
    ''' The sab_ block belongs to tselectautbanking. Several suffixes come in parallel sets that
    ''' differ only in a final t, s or b: expireds/expiredb, dossiert/dossiers/dossierb and
    ''' dominust/dominuss/dominusb. When one variant is added or renamed, its siblings in the set
    ''' are the names to check in calling code.
    ''' </summary>
    Public Const sab_id As String = "sab_id"
    Public Const sab_buys As String = "sab_buys"
    Public Const sab_client As String = "sab_client"
    Public Const sab_thirds As String = "sab_thirds"
    Public Const sab_supplier As String = "sab_supplier"
    Public Const sab_staff As String = "sab_staff"
    Public Const sab_sales As String = "sab_sales"
    Public Const sab_partner As String = "sab_partner"
    Public Const sab_optionst As String = "sab_optionst"
    Public Const sab_officet As String = "sab_officet"
    Public Const sab_expireds As String = "sab_expireds"
    Public Const sab_expiredb As String = "sab_expiredb"
    Public Const sab_dossiert As String = "sab_dossiert"
    Public Const sab_dossiers As String = "sab_dossiers"
    Public Const sab_dossierb As String = "sab_dossierb"
    Public Const sab_dosnult As String = "sab_dosnult"
    Public Const sab_dosactivet As String = "sab_dosactivet"
    Public Const sab_dominust As String = "sab_dominust"
    Public Const sab_dominuss As String = "sab_dominuss"
    Public Const sab_dominusb As String = "sab_dominusb"
    Public Const sab_dateaftert As String = "sab_dateaftert"

    'Table trdtransfert
    Public Const trdtransfert As String = "trdtransfert"

    ''' <summary>
    ''' The rdt_ names follow the trdtransfert constant. frombankp/tobankp and
    ''' fromitemlawer/toitemlawer form from/to pairs. The suffixes dossier, client, supplier,
    ''' office, staff and ledger match the tails of other table constants here, such as tdossier or
    ''' tledger.
    ''' </summary>
    Public Const rdt_id As String = "rdt_id"
    Public Const rdt_val As String = "rdt_val"
    Public Const rdt_currency As String = "rdt_currency"
    Public Const rdt_ref As String = "rdt_ref"
    Public Const rdt_dossier As String = "rdt_dossier"
    Public Const rdt_ledger As String = "rdt_ledger"
    Public Const rdt_client As String = "rdt_client"
    Public Const rdt_supplier As String = "rdt_supplier"
    Public Const rdt_office As String = "rdt_office"
    Public Const rdt_frombankp As String = "rdt_frombankp"
    Public Const rdt_tobankp As String = "rdt_tobankp"
    Public Const rdt_staff As String = "rdt_staff"
    Public Const rdt_banking As String = "rdt_banking"
    Public Const rdt_executed As String = "rdt_executed"
    Public Const rdt_fromitemlawer As String = "rdt_fromitemlawer"
    Public Const rdt_toitemlawer As String = "rdt_toitemlawer"

    'Table tactions
    Public Const tactions As String = "tactions"
    'colonnes de la table tactions
    Public Const act_id As String = "act_id"
    Public Const act_tag As String = "act_tag"
    Public Const act_option As String = "act_option"
    Public Const act_waitdays As String = "act_waitdays"
    Public Const act_vallimit As String = "act_vallimit"
    Public Const act_document As String = "act_document"
    Public Const act_text As String = "act_text"
    Public Const act_party As String = "act_party"
    Public Const act_person As String = "act_person"
    Public Const act_executedday As String = "act_executedday"
    Public Const act_stop As String = "act_stop"
    Public Const act_stopday As String = "act_stopday"
    Public Const act_malletter As String = "act_malletter"
    Public Const act_malact As String = "act_malact"
    Public Const act_postponedday As String = "act_postponedday"
    Public Const act_organi As String = "act_organi"

    'colonnes de la table tactmodel
    Public Const tactmodel As String = "tactmodel"
    ''' <summary>
    ''' The actmod_ names belong to tactmodel. actmod_modelact and actmod_actions carry the names of
    ''' the tmodelact and tactions constants without their leading t.
    ''' </summary>
    Public Const actmod_id As String = "actmod_id"
    Public Const actmod_modelact As String = "actmod_modelact"
    Public Const actmod_nr As String = "actmod_nr"
    Public Const actmod_actions As String = "actmod_actions"

    'colonnes de la table taddress
    Public Const taddress As String = "taddress"
    ''' <summary>
    ''' The add_ names belong to taddress. The mail names (mailinvoice, maildossier, mailnewyear,
    ''' mailcampaign) and the c-prefixed suffixes ctitle, cfunction and cfirstname sit in one flat
    ''' list. add_modifydate/add_modifywho and add_revdate/add_revwho come as date-and-who pairs.
    ''' </summary>
    Public Const add_id As String = "add_id"
    Public Const add_person As String = "add_person"
    Public Const add_order As String = "add_order"
    Public Const add_language As String = "add_language"
    Public Const add_address1 As String = "add_address1"
    Public Const add_city As String = "add_city"
    Public Const add_title As String = "add_title"
    Public Const add_subtitle As String = "add_subtitle"
    Public Const add_reference As String = "add_reference"
    Public Const add_specimen As String = "add_specimen"
    Public Const add_copy As String = "add_copy"
    Public Const add_mailinvoice As String = "add_mailinvoice"
    Public Const add_maildossier As String = "add_maildossier"
    Public Const add_mailnewyear As String = "add_mailnewyear"
    Public Const add_mailcampaign As String = "add_mailcampaign"
    Public Const add_memo As String = "add_memo"
    Public Const add_faxcity As String = "add_faxcity"
    Public Const add_fax As String = "add_fax"
    Public Const add_email As String = "add_email"
    Public Const add_dossier As String = "add_dossier"
    Public Const add_street As String = "add_street"
    Public Const add_street2 As String = "add_street2"
    Public Const add_streetnr As String = "add_streetnr"
    Public Const add_streetbox As String = "add_streetbox"
    Public Const add_modifydate As String = "add_modifydate"
    Public Const add_modifywho As String = "add_modifywho"
    Public Const add_revdate As String = "add_revdate"
    Public Const add_revwho As String = "add_revwho"
    Public Const add_phone As String = "add_phone"
    Public Const add_mobile As String = "add_mobile"
    Public Const add_preposition As String = "add_preposition"
    Public Const add_ctitle As String = "add_ctitle"
    Public Const add_cfunction As String = "add_cfunction"
    Public Const add_cfirstname As String = "add_cfirstname"
    Public Const add_contact As String = "add_contact"

    ''' <summary>
    ''' add_building and add_sublocation are declared apart from the rest of the add_ list, after a
    ''' blank line. The same two suffixes appear as per_building and per_sublocation under tperson.
    ''' </summary>
    Public Const add_building As String = "add_building"
    Public Const add_sublocation As String = "add_sublocation"

    'colonnes de la table tagedoc
    Public Const tagedoc As String = "tagedoc"
    ''' <summary>
    ''' The agedoc_ names belong to tagedoc. agedoc_isKB is the one value in this block with capital
    ''' letters, so under an ordinal, case-sensitive comparison it does not equal a lowercased
    ''' "agedoc_iskb".
    ''' </summary>
    Public Const agedoc_id As String = "agedoc_id"
    Public Const agedoc_ridmam As String = "agedoc_ridmam"
    Public Const agedoc_person As String = "agedoc_person"
    Public Const agedoc_namfil As String = "agedoc_namfil"
    Public Const agedoc_pansyn As String = "agedoc_pansyn"
    Public Const agedoc_email As String = "agedoc_email"
    Public Const agedoc_subject As String = "agedoc_subject"
    Public Const agedoc_from As String = "agedoc_from"
    Public Const agedoc_to As String = "agedoc_to"
    Public Const agedoc_receivedon As String = "agedoc_receivedon"
    Public Const agedoc_senton As String = "agedoc_senton"
    Public Const agedoc_hasattachment As String = "agedoc_hasattachment"
    Public Const agedoc_isKB As String = "agedoc_isKB"

    'colonnes de la table tageiline
    Public Const tageiline As String = "tageiline"
    ''' <summary>
    ''' The ageilin_ names belong to tageiline. Their four suffixes, id, agenda, order and memo, are
    ''' the same and in the same order as the agelin_ block for tageline that follows; the prefixes
    ''' differ only by the extra i.
    ''' </summary>
    Public Const ageilin_id As String = "ageilin_id"
    Public Const ageilin_agenda As String = "ageilin_agenda"
    Public Const ageilin_order As String = "ageilin_order"
    Public Const ageilin_memo As String = "ageilin_memo"

    'colonnes de la table tageline
    Public Const tageline As String = "tageline"
    ''' <summary>
    ''' The agelin_ names belong to tageline. Because agelin_ and ageilin_ differ by one letter, a
    ''' slip in the identifier still compiles but names the other table's column.
    ''' </summary>
    Public Const agelin_id As String = "agelin_id"
    Public Const agelin_agenda As String = "agelin_agenda"
    Public Const agelin_order As String = "agelin_order"
    Public Const agelin_memo As String = "agelin_memo"

    'colonnes de la table tagenda
    Public Const tagenda As String = "tagenda"
    ''' <summary>
    ''' The age_ names belong to tagenda. The list holds create and modify audit names
    ''' (age_createwho, age_createdate, age_modifywho, age_modifydate, plus age_modifytime) and a
    ''' set of is-prefixed suffixes: isdeclared, isdefinitive, isprovisionally, isinvoice,
    ''' isaccepted, isdelayed and islocked.
    ''' </summary>
    Public Const age_id As String = "age_id"
    Public Const age_date As String = "age_date"
    Public Const age_time As String = "age_time"
    Public Const age_expirybegin As String = "age_expirybegin"
    Public Const age_expiryend As String = "age_expiryend"
    Public Const age_alertdate As String = "age_alertdate"
    Public Const age_alerttime As String = "age_alerttime"
    Public Const age_comissiondate As String = "age_comissiondate"
    Public Const age_category As String = "age_category"
    Public Const age_task As String = "age_task"

    ''' <summary>
    ''' age_tas_vatrate and age_tas_timesheet put the age_ prefix in front of suffixes from the
    ''' ttask block (tas_vatrate, tas_timesheet). Their values therefore differ from the plain tas_
    ''' constants, and the two forms are not interchangeable.
    ''' </summary>
    Public Const age_tas_vatrate As String = "age_tas_vatrate"
    Public Const tas_vatexception As String = "tas_vatexception"
    Public Const age_tas_timesheet As String = "age_tas_timesheet"

    ''' <summary>
    ''' age_tas_price, age_tas_currency and age_tas_code likewise prefix the ttask suffixes
    ''' tas_price, tas_currency and tas_code with age_. They sit next to age_vatcode and
    ''' age_vatrate, which have no tas_ part.
    ''' </summary>
    Public Const age_tas_price As String = "age_tas_price"
    Public Const age_tas_currency As String = "age_tas_currency"
    Public Const age_tas_code As String = "age_tas_code"
    Public Const age_vatcode As String = "age_vatcode"
    Public Const age_vatrate As String = "age_vatrate"

    ''' <summary>
    ''' age_sta_speciality and age_dos_speciality embed the sta_ and dos_ prefixes of the tstaff and
    ''' tdossier blocks, alongside a plain age_speciality. The three values are distinct strings.
    ''' </summary>
    Public Const age_sta_speciality As String = "age_sta_speciality"
    Public Const age_dos_speciality As String = "age_dos_speciality"
    Public Const age_speciality As String = "age_speciality"
    Public Const age_quantity As String = "age_quantity"
    Public Const age_declared As String = "age_declared"
    Public Const age_price As String = "age_price"
    Public Const age_pricechanged As String = "age_pricechanged"
    Public Const age_isdeclared As String = "age_isdeclared"
    Public Const age_isdefinitive As String = "age_isdefinitive"
    Public Const age_isprovisionally As String = "age_isprovisionally"
    Public Const age_invoicedate As String = "age_invoicedate"
    Public Const age_invoicenumber As String = "age_invoicenumber"
    Public Const age_invoiceid As String = "age_invoiceid"
    Public Const age_lineoninvoice As String = "age_lineoninvoice"
    Public Const age_lineonagenda As String = "age_lineonagenda"
    Public Const age_dossier As String = "age_dossier"
    Public Const age_performer As String = "age_performer"
    Public Const age_owner As String = "age_owner"
    Public Const age_payer As String = "age_payer"
    Public Const age_description As String = "age_description"
    Public Const age_createwho As String = "age_createwho"
    Public Const age_createdate As String = "age_createdate"
    Public Const age_modifywho As String = "age_modifywho"
    Public Const age_modifydate As String = "age_modifydate"
    Public Const age_modifytime As String = "age_modifytime"
    Public Const age_bupbillvat As String = "age_bupbillvat"
    Public Const age_bupbuyhon As String = "age_bupbuyhon"
    Public Const age_bupbuyjob As String = "age_bupbuyjob"
    Public Const age_bupvatjob As String = "age_bupvatjob"
    Public Const age_buptypcat As String = "age_buptypcat"
    Public Const age_bupridvas As String = "age_bupridvas"
    Public Const age_bolrom As String = "age_bolrom"
    Public Const age_offices As String = "age_offices"
    Public Const age_todo As String = "age_todo"
    Public Const age_officesp As String = "age_officesp"
    Public Const age_datetime As String = "age_datetime"
    Public Const age_outlookid As String = "age_outlookid"
    Public Const age_lock As String = "age_lock"
    Public Const age_oldpayer As String = "age_oldpayer"
    Public Const age_clpayer As String = "age_clpayer"
    Public Const age_bupfeerate As String = "age_bupfeerate"
    Public Const age_billonoffice As String = "age_billonoffice"
    Public Const age_billonstaff As String = "age_billonstaff"
    Public Const age_billondossier As String = "age_billondossier"
    Public Const age_moretobill As String = "age_moretobill"
    Public Const age_isinvoice As String = "age_isinvoice"
    Public Const age_isaccepted As String = "age_isaccepted"
    Public Const age_isdelayed As String = "age_isdelayed"
    Public Const age_islocked As String = "age_islocked"
    Public Const age_billdossier As String = "age_billdossier"
    Public Const age_totalprice As String = "age_totalprice"
    Public Const age_totalparty As String = "age_totalparty"
    Public Const age_language As String = "age_language"
    Public Const age_batch As String = "age_batch"
    Public Const age_cumulate As String = "age_cumulate"
    Public Const age_unitprice As String = "age_unitprice"
    Public Const age_inrequest As String = "age_inrequest"
    Public Const age_pf As String = "age_pf"
    Public Const age_exchangeId As String = "age_exchangeId"

    'colonnes de la table tgageclient
    Public Const tageclient As String = "tageclient"
    ''' <summary>
    ''' The agecl_ names belong to tageclient. Many suffixes (client, location, novat, vatpct,
    ''' vatcode, isbillactivity, dbcr, exempt, exception, rulesalecat, office) reappear under
    ''' agebill_. Code mapping between the two blocks can often swap the prefix, though the suffix
    ''' sets are not identical.
    ''' </summary>
    Public Const agecl_id As String = "agecl_id"
    Public Const agecl_client As String = "agecl_client"
    Public Const agecl_agenda As String = "agecl_agenda"
    Public Const agecl_location As String = "agecl_location"
    Public Const agecl_novat As String = "agecl_novat"
    Public Const agecl_vatpct As String = "agecl_vatpct"
    Public Const agecl_vatcode As String = "agecl_vatcode"
    Public Const agecl_isbillactivity As String = "agecl_isbillactivity"
    Public Const agecl_fixcostpct As String = "agecl_fixcostpct"
    Public Const agecl_pct As String = "agecl_pct"
    Public Const agecl_dbcr As String = "agecl_dbcr"
    Public Const agecl_moretobill As String = "agecl_moretobill"
    Public Const agecl_exempt As String = "agecl_exempt"
    Public Const agecl_exemptcom As String = "agecl_exemptcom"
    Public Const agecl_rulesalecat As String = "agecl_rulesalecat"
    Public Const agecl_exception As String = "agecl_exception"
    Public Const agecl_invoicedate As String = "agecl_invoicedate"

    ''' <summary>
    ''' agecl_invoiceid and agecl_invoicenumber follow agecl_invoicedate. Together they form the
    ''' same invoicedate/invoiceid/invoicenumber trio that the age_ block has as age_invoicedate,
    ''' age_invoiceid and age_invoicenumber.
    ''' </summary>
    Public Const agecl_invoiceid As String = "agecl_invoiceid"
    Public Const agecl_invoicenumber As String = "agecl_invoicenumber"

    ''' <summary>
    ''' agecl_agebill carries the agebill stem of the tagebill block below. The same suffix is used
    ''' by fm_agebill, mu_agebill and mun_agebill.
    ''' </summary>
    Public Const agecl_agebill As String = "agecl_agebill"
    Public Const agecl_office As String = "agecl_office"
    Public Const agecl_performer As String = "agecl_performer"

    'colonnes de la table tagebill
    Public Const tagebill As String = "tagebill"
    ''' <summary>
    ''' The agebill_ names belong to tagebill. They are listed in near-alphabetical order, so
    ''' agebill_id sits in the middle instead of first as in most blocks, and agebill_description
    ''' comes last. agebill_dbcr and agebill_dbcrbill are separate names.
    ''' </summary>
    Public Const agebill_batch As String = "agebill_batch"
    Public Const agebill_catcode As String = "agebill_catcode"
    Public Const agebill_client As String = "agebill_client"
    Public Const agebill_dbcr As String = "agebill_dbcr"
    Public Const agebill_dbcrbill As String = "agebill_dbcrbill"
    Public Const agebill_dossier As String = "agebill_dossier"
    Public Const agebill_exception As String = "agebill_exception"
    Public Const agebill_exempt As String = "agebill_exempt"
    Public Const agebill_id As String = "agebill_id"
    Public Const agebill_isbillactivity As String = "agebill_isbillactivity"
    Public Const agebill_location As String = "agebill_location"
    Public Const agebill_novat As String = "agebill_novat"
    Public Const agebill_office As String = "agebill_office"
    Public Const agebill_rulesalecat As String = "agebill_rulesalecat"
    Public Const agebill_staff As String = "agebill_staff"
    Public Const agebill_vatcode As String = "agebill_vatcode"
    Public Const agebill_vatpct As String = "agebill_vatpct"
    Public Const agebill_description As String = "agebill_description"

    'colonnes de la table tamortization
    Public Const tamortization As String = "tamortization"
    ''' <summary>
    ''' The am_ names belong to tamortization. The three ledger suffixes, ledgerinvestment,
    ''' ledgeramort and ledgercost, are separate names. The tamortizationtable block below has
    ''' at_amortization, whose suffix is this table's name without the t.
    ''' </summary>
    Public Const am_id As String = "am_id"
    Public Const am_partner As String = "am_partner"
    Public Const am_num As String = "am_num"
    Public Const am_tag As String = "am_tag"
    Public Const am_date As String = "am_date"
    Public Const am_months As String = "am_months"
    Public Const am_value As String = "am_value"
    Public Const am_time As String = "am_time"
    Public Const am_residue As String = "am_residue"
    Public Const am_type As String = "am_type"
    Public Const am_limitation As String = "am_limitation"
    Public Const am_ledgerinvestment As String = "am_ledgerinvestment"
    Public Const am_ledgeramort As String = "am_ledgeramort"
    Public Const am_ledgercost As String = "am_ledgercost"
    Public Const am_automatic As String = "am_automatic"
    Public Const am_createwho As String = "am_createwho"
    Public Const am_createdate As String = "am_createdate"
    Public Const am_modifywho As String = "am_modifywho"
    Public Const am_modifydate As String = "am_modifydate"
    Public Const am_datetime As String = "am_datetime"

    'colonnes de la table tamortizationtable
    Public Const tamortizationtable As String = "tamortizationtable"
    ''' <summary>
    ''' The at_ names belong to tamortizationtable. at_solde and at_amount are distinct names.
    ''' at_mutamort and at_mutcost echo the amort and cost parts of the am_ ledger names.
    ''' </summary>
    Public Const at_id As String = "at_id"
    Public Const at_amortization As String = "at_amortization"
    Public Const at_year As String = "at_year"
    Public Const at_amount As String = "at_amount"
    Public Const at_pct As String = "at_pct"
    Public Const at_solde As String = "at_solde"
    Public Const at_financialyear As String = "at_financialyear"
    Public Const at_header As String = "at_header"
    Public Const at_mutamort As String = "at_mutamort"
    Public Const at_mutcost As String = "at_mutcost"

    'colonnes de la table tbillbatch
    Public Const tbillbatch As String = "tbillbatch"
    ''' <summary>
    ''' The bb_ names belong to tbillbatch. bb_sessionId, bb_isProforma and bb_arrErrors keep
    ''' uppercase letters in their values, so they must be written with that exact case wherever a
    ''' case-sensitive match applies.
    ''' </summary>
    Public Const bb_id As String = "bb_id"
    Public Const bb_batch As String = "bb_batch"
    Public Const bb_lastday As String = "bb_lastday"
    Public Const bb_minamount As String = "bb_minamount"
    Public Const bb_fixcostpct As String = "bb_fixcostpct"
    Public Const bb_excludecost As String = "bb_excludecost"
    Public Const bb_inexecution As String = "bb_inexecution"
    Public Const bb_date As String = "bb_date"
    Public Const bb_splitclients As String = "bb_splitclients"
    Public Const bb_sessionId As String = "bb_sessionId"
    Public Const bb_provision As String = "bb_provision"
    Public Const bb_isProforma As String = "bb_isProforma"
    Public Const bb_executed As String = "bb_executed"
    Public Const bb_credit As String = "bb_credit"
    Public Const bb_arrErrors As String = "bb_arrErrors"

    'colonnes de la table tbalance
    Public Const tbalance As String = "tbalance"
    ''' <summary>
    ''' The b_ names belong to tbalance and use a one-letter prefix. The b_m series that follows is
    ''' not contiguous, so code that builds names as "b_m" &amp; n must use only the numbers
    ''' declared here.
    ''' </summary>
    Public Const b_id As String = "b_id"
    Public Const b_financialyear As String = "b_financialyear"
    Public Const b_client As String = "b_client"
    Public Const b_supplier As String = "b_supplier"
    Public Const b_ledger As String = "b_ledger"
    Public Const b_dossier As String = "b_dossier"
    Public Const b_person As String = "b_person"
    Public Const b_itemlawer As String = "b_itemlawer"
    ''' <summary>
    ''' The b_m numbers run 1 to 5, 10 to 14, 20, 22 to 24, 30 to 33, 40 to 43, 50 and 51. For
    ''' example, n = 6 would produce "b_m6" and n = 21 would produce "b_m21"; neither is declared in
    ''' this class.
    ''' </summary>
    Public Const b_m1 As String = "b_m1"
    Public Const b_m2 As String = "b_m2"
    Public Const b_m3 As String = "b_m3"
    Public Const b_m4 As String = "b_m4"
    Public Const b_m5 As String = "b_m5"
    Public Const b_m10 As String = "b_m10"
    Public Const b_m11 As String = "b_m11"
    Public Const b_m12 As String = "b_m12"
    Public Const b_m13 As String = "b_m13"
    Public Const b_m14 As String = "b_m14"
    Public Const b_m20 As String = "b_m20"
    Public Const b_m22 As String = "b_m22"
    Public Const b_m23 As String = "b_m23"
    Public Const b_m24 As String = "b_m24"
    Public Const b_m30 As String = "b_m30"
    Public Const b_m31 As String = "b_m31"
    Public Const b_m32 As String = "b_m32"
    Public Const b_m33 As String = "b_m33"
    Public Const b_m40 As String = "b_m40"
    Public Const b_m41 As String = "b_m41"
    Public Const b_m42 As String = "b_m42"
    Public Const b_m43 As String = "b_m43"
    Public Const b_m50 As String = "b_m50"
    Public Const b_m51 As String = "b_m51"
    ''' <summary>
    ''' b_climit, b_lstinvoice, b_lstpayment, b_lstreminder and b_nbreminder share their suffixes
    ''' with cl_climit, cl_lstinvoice, cl_lstpayment, cl_lstreminder and cl_nbreminder under
    ''' tclient, and with the matching sp_ names under tsupplier.
    ''' </summary>
    Public Const b_climit As String = "b_climit"
    Public Const b_lstinvoice As String = "b_lstinvoice"
    Public Const b_lstpayment As String = "b_lstpayment"
    Public Const b_lstreminder As String = "b_lstreminder"
    Public Const b_nbreminder As String = "b_nbreminder"

    'colonnes de la table tbankout
    Public Const tbankout As String = "tbankout"
    ''' <summary>
    ''' The bo_ names belong to tbankout. bo_createwho, bo_createdate, bo_modifywho and
    ''' bo_modifydate plus bo_datetime form the same audit set that several other blocks here carry.
    ''' bo_fheader repeats the tfheader constant without its t.
    ''' </summary>
    Public Const bo_id As String = "bo_id"
    Public Const bo_partner As String = "bo_partner"
    Public Const bo_fheader As String = "bo_fheader"
    Public Const bo_bankp As String = "bo_bankp"
    Public Const bo_paydt As String = "bo_paydt"
    Public Const bo_type As String = "bo_type"
    Public Const bo_currency As String = "bo_currency"
    Public Const bo_total As String = "bo_total"
    Public Const bo_file As String = "bo_file"
    Public Const bo_filenbr As String = "bo_filenbr"
    Public Const bo_createwho As String = "bo_createwho"
    Public Const bo_createdate As String = "bo_createdate"
    Public Const bo_modifywho As String = "bo_modifywho"
    Public Const bo_modifydate As String = "bo_modifydate"
    Public Const bo_datetime As String = "bo_datetime"
    Public Const bo_inout As String = "bo_inout"
    Public Const bo_staff As String = "bo_staff"

    'colonnes de la table tbankouthistory
    Public Const tbankouthistory As String = "tbankouthistory"
    ''' <summary>
    ''' The bh_ names belong to tbankouthistory. bh_personIdentity keeps a capital I, the same
    ''' spelling as bp_personIdentity in the tbankoutprepare block that follows.
    ''' </summary>
    Public Const bh_id As String = "bh_id"
    Public Const bh_bankout As String = "bh_bankout"
    Public Const bh_order As String = "bh_order"
    Public Const bh_fmut As String = "bh_fmut"
    Public Const bh_journalglobal As String = "bh_journalglobal"
    Public Const bh_dossier As String = "bh_dossier"
    Public Const bh_reference As String = "bh_reference"
    Public Const bh_person As String = "bh_person"
    Public Const bh_personIdentity As String = "bh_personIdentity"
    Public Const bh_pay As String = "bh_pay"
    Public Const bh_ban As String = "bh_ban"
    Public Const bh_refbank As String = "bh_refbank"
    Public Const bh_blwi As String = "bh_blwi"
    Public Const bh_blwicom As String = "bh_blwicom"
    Public Const bh_paymod As String = "bh_paymod"
    Public Const bh_itemlawer As String = "bh_itemlawer"
    Public Const bh_ledger As String = "bh_ledger"
    Public Const bh_bankaccount As String = "bh_bankaccount"
    Public Const bh_sepa As String = "bh_sepa"

    'colonnes de la table tbankoutprepare
    Public Const tbankoutprepare As String = "tbankoutprepare"
    ''' <summary>
    ''' The bp_ names belong to tbankoutprepare and are listed mostly alphabetically. They overlap
    ''' with bh_ (ban, bankaccount, dossier, itemlawer, ledger, pay, person, personIdentity,
    ''' refbank, reference) and with bo_ (bankp, currency, inout, partner, paydt, total).
    ''' </summary>
    Public Const bp_ban As String = "bp_ban"
    Public Const bp_bankaccount As String = "bp_bankaccount"
    Public Const bp_bankp As String = "bp_bankp"
    Public Const bp_currency As String = "bp_currency"
    Public Const bp_id As String = "bp_id"
    Public Const bp_dossier As String = "bp_dossier"
    Public Const bp_inout As String = "bp_inout"
    Public Const bp_itemlawer As String = "bp_itemlawer"
    Public Const bp_ledger As String = "bp_ledger"
    Public Const bp_partner As String = "bp_partner"
    Public Const bp_pay As String = "bp_pay"
    Public Const bp_paydt As String = "bp_paydt"
    Public Const bp_person As String = "bp_person"
    Public Const bp_personIdentity As String = "bp_personIdentity"
    Public Const bp_refbank As String = "bp_refbank"
    Public Const bp_reference As String = "bp_reference"
    Public Const bp_session As String = "bp_session"
    Public Const bp_total As String = "bp_total"
    Public Const bp_who As String = "bp_who"
    Public Const bp_periodicity As String = "bp_periodicity"
    Public Const bp_enddate As String = "bp_enddate"
    Public Const bp_nbr As String = "bp_nbr"
    Public Const bp_paydtlast As String = "bp_paydtlast"

    'colonnes de la table tbankp
    Public Const tbankp As String = "tbankp"
    ''' <summary>
    ''' The ba_ names belong to tbankp. Several pairs share a stem but are separate names: ba_bic
    ''' and ba_bic1, ba_registernr and ba_registernrrem, and ba_accountnr and ba_accountnrcost.
    ''' </summary>
    Public Const ba_id As String = "ba_id"
    Public Const ba_partner As String = "ba_partner"
    Public Const ba_tag As String = "ba_tag"
    Public Const ba_name As String = "ba_name"
    Public Const ba_street As String = "ba_street"
    Public Const ba_city As String = "ba_city"
    Public Const ba_accountnr As String = "ba_accountnr"
    Public Const ba_inland As String = "ba_inland"
    Public Const ba_currency As String = "ba_currency"
    Public Const ba_ledger As String = "ba_ledger"
    Public Const ba_balance As String = "ba_balance"
    Public Const ba_minimum As String = "ba_minimum"
    Public Const ba_inpayment As String = "ba_inpayment"
    Public Const ba_tot As String = "ba_tot"
    Public Const ba_batchnr As String = "ba_batchnr"
    Public Const ba_batchdate As String = "ba_batchdate"
    Public Const ba_idnr As String = "ba_idnr"
    Public Const ba_registernr As String = "ba_registernr"
    Public Const ba_paymentfile As String = "ba_paymentfile"
    Public Const ba_telebankfile As String = "ba_telebankfile"
    Public Const ba_batchcount As String = "ba_batchcount"
    Public Const ba_bic As String = "ba_bic"
    Public Const ba_bic1 As String = "ba_bic1"
    Public Const ba_iban As String = "ba_iban"
    Public Const ba_accountnrcost As String = "ba_accountnrcost"
    Public Const ba_registernrrem As String = "ba_registernrrem"
    Public Const ba_bilateral As String = "ba_bilateral"
    Public Const ba_dtexecode As String = "ba_dtexecode"
    Public Const ba_globalisation As String = "ba_globalisation"
    Public Const ba_modepay As String = "ba_modepay"
    Public Const ba_codecost As String = "ba_codecost"
    Public Const ba_com As String = "ba_com"
    Public Const ba_inscription As String = "ba_inscription"
    Public Const ba_nature As String = "ba_nature"
    Public Const ba_closedt As String = "ba_closedt"
    Public Const ba_opendt As String = "ba_opendt"
    Public Const ba_liquid As String = "ba_liquid"

    'colonnes de la table tbanks
    Public Const tbanks As String = "tbanks"
    ''' <summary>
    ''' The ban_ names belong to tbanks. ban_com and ban_com1 are separate names, and ban_bic,
    ''' ban_iban and ban_swift sit next to each other as three distinct names.
    ''' </summary>
    Public Const ban_id As String = "ban_id"
    Public Const ban_person As String = "ban_person"
    Public Const ban_order As String = "ban_order"
    Public Const ban_name As String = "ban_name"
    Public Const ban_count As String = "ban_count"
    Public Const ban_currency As String = "ban_currency"
    Public Const ban_memo As String = "ban_memo"
    Public Const ban_street As String = "ban_street"
    Public Const ban_city As String = "ban_city"
    Public Const ban_branch As String = "ban_branch"
    Public Const ban_bic As String = "ban_bic"
    Public Const ban_iban As String = "ban_iban"
    Public Const ban_clearing As String = "ban_clearing"
    Public Const ban_clearnr As String = "ban_clearnr"
    Public Const ban_swift As String = "ban_swift"
    Public Const ban_com As String = "ban_com"
    Public Const ban_com1 As String = "ban_com1"
    Public Const ban_banking As String = "ban_banking"
    Public Const ban_inl As String = "ban_inl"
    Public Const ban_country As String = "ban_country"

    'colonnes de la table tbilcat
    Public Const tbilcat As String = "tbilcat"
    ''' <summary>
    ''' The bilcat_ names belong to tbilcat and hold an id, a tag and a sorter.
    ''' </summary>
    Public Const bilcat_id As String = "bilcat_id"
    Public Const bilcat_tag As String = "bilcat_tag"
    Public Const bilcat_sorter As String = "bilcat_sorter"

    'colonnes de la table tbildam
    Public Const tbildam As String = "tbildam"
    ''' <summary>
    ''' The bildam_ names belong to tbildam and hold just an id and a tag. The bildamlin_ block that
    ''' follows extends the same stem with lin.
    ''' </summary>
    Public Const bildam_id As String = "bildam_id"
    Public Const bildam_tag As String = "bildam_tag"

    'colonnes de la table tbildamlin
    Public Const tbildamlin As String = "tbildamlin"
    ''' <summary>
    ''' The bildamlin_ names belong to tbildamlin. bildamlin_ridmam uses a rid-prefixed suffix, a
    ''' naming form that recurs in the bildos_, bildut_, bilfot_ and bilpay_ blocks and elsewhere.
    ''' </summary>
    Public Const bildamlin_id As String = "bildamlin_id"
    Public Const bildamlin_ridmam As String = "bildamlin_ridmam"
    Public Const bildamlin_valtop As String = "bildamlin_valtop"
    Public Const bildamlin_pct As String = "bildamlin_pct"

    'colonnes de la table tbildos
    Public Const tbildos As String = "tbildos"
    ''' <summary>
    ''' The bildos_ names belong to tbildos, the largest block in this class. It is made up of named
    ''' settings followed by numbered tot and dvtot series. The rid-prefixed suffixes riddos,
    ''' ridcus, ridlex, ridmun and ridbilway come first after the id.
    ''' </summary>
    Public Const bildos_id As String = "bildos_id"
    Public Const bildos_riddos As String = "bildos_riddos"
    Public Const bildos_ridcus As String = "bildos_ridcus"
    Public Const bildos_ridlex As String = "bildos_ridlex"
    Public Const bildos_ridmun As String = "bildos_ridmun"
    Public Const bildos_ridbilway As String = "bildos_ridbilway"
    Public Const bildos_bilday As String = "bildos_bilday"
    Public Const bildos_damtypmin As String = "bildos_damtypmin"
    Public Const bildos_damtypsor As String = "bildos_damtypsor"
    Public Const bildos_mixtyp As String = "bildos_mixtyp"
    Public Const bildos_mixday As String = "bildos_mixday"
    Public Const bildos_mixmul As String = "bildos_mixmul"
    Public Const bildos_mixdiv As String = "bildos_mixdiv"
    Public Const bildos_yeldamrul As String = "bildos_yeldamrul"
    Public Const bildos_yeldamwet As String = "bildos_yeldamwet"
    Public Const bildos_yelrenrul As String = "bildos_yelrenrul"
    Public Const bildos_yelrenwet As String = "bildos_yelrenwet"
    Public Const bildos_saytac As String = "bildos_saytac"
    Public Const bildos_saymic As String = "bildos_saymic"
    Public Const bildos_saysum As String = "bildos_saysum"
    Public Const bildos_createwho As String = "bildos_createwho"
    Public Const bildos_createdate As String = "bildos_createdate"
    Public Const bildos_modifywho As String = "bildos_modifywho"
    Public Const bildos_modifydate As String = "bildos_modifydate"
    Public Const bildos_country As String = "bildos_country"
    Public Const bildos_bilrul As String = "bildos_bilrul"
    Public Const bildos_autbol As String = "bildos_autbol"
    Public Const bildos_autday As String = "bildos_autday"
    Public Const bildos_autmod As String = "bildos_autmod"
    Public Const bildos_driver As String = "bildos_driver"
    Public Const bildos_viatel As String = "bildos_viatel"
    Public Const bildos_incasso As String = "bildos_incasso"
    Public Const bildos_dribeg As String = "bildos_dribeg"
    Public Const bildos_driend As String = "bildos_driend"
    Public Const bildos_dritobill As String = "bildos_dritobill"
    Public Const bildos_dribilldt As String = "bildos_dribilldt"
    Public Const bildos_viatobill As String = "bildos_viatobill"
    Public Const bildos_viabilldt As String = "bildos_viabilldt"
    Public Const bildos_inctobill As String = "bildos_inctobill"
    Public Const bildos_incbilldt As String = "bildos_incbilldt"
    Public Const bildos_viabeg As String = "bildos_viabeg"
    Public Const bildos_viaend As String = "bildos_viaend"
    Public Const bildos_incbeg As String = "bildos_incbeg"
    Public Const bildos_incend As String = "bildos_incend"
    Public Const bildos_comment As String = "bildos_comment"
    Public Const bildos_regdut As String = "bildos_regdut"
    Public Const bildos_regpay As String = "bildos_regpay"
    Public Const bildos_totdut As String = "bildos_totdut"
    Public Const bildos_totren As String = "bildos_totren"
    Public Const bildos_dutren As String = "bildos_dutren"
    Public Const bildos_totdam As String = "bildos_totdam"
    Public Const bildos_totbtw As String = "bildos_totbtw"
    Public Const bildos_dambtw As String = "bildos_dambtw"
    Public Const bildos_totpay As String = "bildos_totpay"
    Public Const bildos_totdif As String = "bildos_totdif"
    ''' <summary>
    ''' bildos_tot0 to bildos_tot20 run without gaps, so "bildos_tot" &amp; i for i from 0 to 20
    ''' yields a declared value each time. For i = 7 that is "bildos_tot7", equal to Fn.bildos_tot7.
    ''' </summary>
    Public Const bildos_tot0 As String = "bildos_tot0"
    Public Const bildos_tot1 As String = "bildos_tot1"
    Public Const bildos_tot2 As String = "bildos_tot2"
    Public Const bildos_tot3 As String = "bildos_tot3"
    Public Const bildos_tot4 As String = "bildos_tot4"
    Public Const bildos_tot5 As String = "bildos_tot5"
    Public Const bildos_tot6 As String = "bildos_tot6"
    Public Const bildos_tot7 As String = "bildos_tot7"
    Public Const bildos_tot8 As String = "bildos_tot8"
    Public Const bildos_tot9 As String = "bildos_tot9"
    Public Const bildos_tot10 As String = "bildos_tot10"
    Public Const bildos_tot11 As String = "bildos_tot11"
    Public Const bildos_tot12 As String = "bildos_tot12"
    Public Const bildos_tot13 As String = "bildos_tot13"
    Public Const bildos_tot14 As String = "bildos_tot14"
    Public Const bildos_tot15 As String = "bildos_tot15"
    Public Const bildos_tot16 As String = "bildos_tot16"
    Public Const bildos_tot17 As String = "bildos_tot17"
    Public Const bildos_tot18 As String = "bildos_tot18"
    Public Const bildos_tot19 As String = "bildos_tot19"
    Public Const bildos_tot20 As String = "bildos_tot20"
    ''' <summary>
    ''' The bildos_pay names (paybeg, payper, payday, payway, payrul, payend, payisset) sit between
    ''' the tot and dvtot series rather than with the named settings near the top of the block.
    ''' </summary>
    Public Const bildos_paybeg As String = "bildos_paybeg"
    Public Const bildos_payper As String = "bildos_payper"
    Public Const bildos_payday As String = "bildos_payday"
    Public Const bildos_payway As String = "bildos_payway"
    Public Const bildos_payrul As String = "bildos_payrul"
    Public Const bildos_payend As String = "bildos_payend"
    Public Const bildos_payisset As String = "bildos_payisset"
    ''' <summary>
    ''' bildos_dvtot0 to bildos_dvtot20 mirror the tot0 to tot20 run one for one, with dv inserted
    ''' after the prefix. For example, "bildos_dvtot" &amp; 20 gives "bildos_dvtot20".
    ''' </summary>
    Public Const bildos_dvtot0 As String = "bildos_dvtot0"
    Public Const bildos_dvtot1 As String = "bildos_dvtot1"
    Public Const bildos_dvtot2 As String = "bildos_dvtot2"
    Public Const bildos_dvtot3 As String = "bildos_dvtot3"
    Public Const bildos_dvtot4 As String = "bildos_dvtot4"
    Public Const bildos_dvtot5 As String = "bildos_dvtot5"
    Public Const bildos_dvtot6 As String = "bildos_dvtot6"
    Public Const bildos_dvtot7 As String = "bildos_dvtot7"
    Public Const bildos_dvtot8 As String = "bildos_dvtot8"
    Public Const bildos_dvtot9 As String = "bildos_dvtot9"
    Public Const bildos_dvtot10 As String = "bildos_dvtot10"
    Public Const bildos_dvtot11 As String = "bildos_dvtot11"
    Public Const bildos_dvtot12 As String = "bildos_dvtot12"
    Public Const bildos_dvtot13 As String = "bildos_dvtot13"
    Public Const bildos_dvtot14 As String = "bildos_dvtot14"
    Public Const bildos_dvtot15 As String = "bildos_dvtot15"
    Public Const bildos_dvtot16 As String = "bildos_dvtot16"
    Public Const bildos_dvtot17 As String = "bildos_dvtot17"
    Public Const bildos_dvtot18 As String = "bildos_dvtot18"
    Public Const bildos_dvtot19 As String = "bildos_dvtot19"
    Public Const bildos_dvtot20 As String = "bildos_dvtot20"
    ''' <summary>
    ''' bildos_yeldamfix, yeldamapp and yeldamexp extend the yeldam stem that bildos_yeldamrul and
    ''' bildos_yeldamwet started earlier in this block.
    ''' </summary>
    Public Const bildos_yeldamfix As String = "bildos_yeldamfix"
    Public Const bildos_yeldamapp As String = "bildos_yeldamapp"
    Public Const bildos_yeldamexp As String = "bildos_yeldamexp"
    Public Const bildos_datetime As String = "bildos_datetime"
    Public Const bildos_typinc As String = "bildos_typinc"
    Public Const bildos_exportfile As String = "bildos_exportfile"
    ''' <summary>
    ''' bildos_tot101 to bildos_tot115 form a second, unpadded run. Nothing is declared between
    ''' tot20 and tot101, so a single loop from 0 to 115 would produce undeclared names such as
    ''' "bildos_tot50".
    ''' </summary>
    Public Const bildos_tot101 As String = "bildos_tot101"
    Public Const bildos_tot102 As String = "bildos_tot102"
    Public Const bildos_tot103 As String = "bildos_tot103"
    Public Const bildos_tot104 As String = "bildos_tot104"
    Public Const bildos_tot105 As String = "bildos_tot105"
    Public Const bildos_tot106 As String = "bildos_tot106"
    Public Const bildos_tot107 As String = "bildos_tot107"
    Public Const bildos_tot108 As String = "bildos_tot108"
    Public Const bildos_tot109 As String = "bildos_tot109"
    Public Const bildos_tot110 As String = "bildos_tot110"
    Public Const bildos_tot111 As String = "bildos_tot111"
    Public Const bildos_tot112 As String = "bildos_tot112"
    Public Const bildos_tot113 As String = "bildos_tot113"
    Public Const bildos_tot114 As String = "bildos_tot114"
    Public Const bildos_tot115 As String = "bildos_tot115"
    ''' <summary>
    ''' bildos_tot200 to bildos_tot213 start the 200 series. tot214 to tot220 come later, after the
    ''' dvtot101 to dvtot213 run, so the series is split across two places in this class.
    ''' </summary>
    Public Const bildos_tot200 As String = "bildos_tot200"
    Public Const bildos_tot201 As String = "bildos_tot201"
    Public Const bildos_tot202 As String = "bildos_tot202"
    Public Const bildos_tot203 As String = "bildos_tot203"
    Public Const bildos_tot204 As String = "bildos_tot204"
    Public Const bildos_tot205 As String = "bildos_tot205"
    Public Const bildos_tot206 As String = "bildos_tot206"
    Public Const bildos_tot207 As String = "bildos_tot207"
    Public Const bildos_tot208 As String = "bildos_tot208"
    Public Const bildos_tot209 As String = "bildos_tot209"
    Public Const bildos_tot210 As String = "bildos_tot210"
    Public Const bildos_tot211 As String = "bildos_tot211"
    Public Const bildos_tot212 As String = "bildos_tot212"
    Public Const bildos_tot213 As String = "bildos_tot213"
    ''' <summary>
    ''' bildos_dvtot101 to bildos_dvtot115 and bildos_dvtot200 to bildos_dvtot213 mirror the tot
    ''' numbers declared just above, again with dv after the prefix.
    ''' </summary>
    Public Const bildos_dvtot101 As String = "bildos_dvtot101"
    Public Const bildos_dvtot102 As String = "bildos_dvtot102"
    Public Const bildos_dvtot103 As String = "bildos_dvtot103"
    Public Const bildos_dvtot104 As String = "bildos_dvtot104"
    Public Const bildos_dvtot105 As String = "bildos_dvtot105"
    Public Const bildos_dvtot106 As String = "bildos_dvtot106"
    Public Const bildos_dvtot107 As String = "bildos_dvtot107"
    Public Const bildos_dvtot108 As String = "bildos_dvtot108"
    Public Const bildos_dvtot109 As String = "bildos_dvtot109"
    Public Const bildos_dvtot110 As String = "bildos_dvtot110"
    Public Const bildos_dvtot111 As String = "bildos_dvtot111"
    Public Const bildos_dvtot112 As String = "bildos_dvtot112"
    Public Const bildos_dvtot113 As String = "bildos_dvtot113"
    Public Const bildos_dvtot114 As String = "bildos_dvtot114"
    Public Const bildos_dvtot115 As String = "bildos_dvtot115"
    Public Const bildos_dvtot200 As String = "bildos_dvtot200"
    Public Const bildos_dvtot201 As String = "bildos_dvtot201"
    Public Const bildos_dvtot202 As String = "bildos_dvtot202"
    Public Const bildos_dvtot203 As String = "bildos_dvtot203"
    Public Const bildos_dvtot204 As String = "bildos_dvtot204"
    Public Const bildos_dvtot205 As String = "bildos_dvtot205"
    Public Const bildos_dvtot206 As String = "bildos_dvtot206"
    Public Const bildos_dvtot207 As String = "bildos_dvtot207"
    Public Const bildos_dvtot208 As String = "bildos_dvtot208"
    Public Const bildos_dvtot209 As String = "bildos_dvtot209"
    Public Const bildos_dvtot210 As String = "bildos_dvtot210"
    Public Const bildos_dvtot211 As String = "bildos_dvtot211"
    Public Const bildos_dvtot212 As String = "bildos_dvtot212"
    Public Const bildos_dvtot213 As String = "bildos_dvtot213"
    ''' <summary>
    ''' bildos_tot214 to bildos_tot220 complete the 200 series. Together with the earlier lines, it
    ''' spans tot200 to tot220 without a gap.
    ''' </summary>
    Public Const bildos_tot214 As String = "bildos_tot214"
    Public Const bildos_tot215 As String = "bildos_tot215"
    Public Const bildos_tot216 As String = "bildos_tot216"
    Public Const bildos_tot217 As String = "bildos_tot217"
    Public Const bildos_tot218 As String = "bildos_tot218"
    Public Const bildos_tot219 As String = "bildos_tot219"
    Public Const bildos_tot220 As String = "bildos_tot220"
    ''' <summary>
    ''' bildos_dvtot214 to bildos_dvtot220 close the block. With them, each numbered tot name in
    ''' this block has a dvtot partner with the same number.
    ''' </summary>
    Public Const bildos_dvtot214 As String = "bildos_dvtot214"
    Public Const bildos_dvtot215 As String = "bildos_dvtot215"
    Public Const bildos_dvtot216 As String = "bildos_dvtot216"
    Public Const bildos_dvtot217 As String = "bildos_dvtot217"
    Public Const bildos_dvtot218 As String = "bildos_dvtot218"
    Public Const bildos_dvtot219 As String = "bildos_dvtot219"
    Public Const bildos_dvtot220 As String = "bildos_dvtot220"

    'colonnes de la table tbildosimport
    Public Const tbildosimport As String = "tbildosimport"
    ''' <summary>
    ''' The bildosimp_ names belong to tbildosimport and hold an id and a tag. The prefix is shorter
    ''' than the table name.
    ''' </summary>
    Public Const bildosimp_id As String = "bildosimp_id"
    Public Const bildosimp_tag As String = "bildosimp_tag"

    'colonnes de la table tbildut
    Public Const tbildut As String = "tbildut"
    ''' <summary>
    ''' The bildut_ names belong to tbildut. The suffixes group by their first three letters (all,
    ''' mix, dex, ren, dam, job). The all and mix groups, and bildut_allrex, reappear under bilpay_
    ''' for tbilpay with the same suffixes.
    ''' </summary>
    Public Const bildut_id As String = "bildut_id"
    Public Const bildut_ridbildos As String = "bildut_ridbildos"
    Public Const bildut_ridbilcat As String = "bildut_ridbilcat"
    Public Const bildut_ridmun As String = "bildut_ridmun"
    Public Const bildut_allseq As String = "bildut_allseq"
    Public Const bildut_allday As String = "bildut_allday"
    Public Const bildut_alltip As String = "bildut_alltip"
    Public Const bildut_allval As String = "bildut_allval"
    Public Const bildut_mixtyprat As String = "bildut_mixtyprat"
    Public Const bildut_mixdayrat As String = "bildut_mixdayrat"
    Public Const bildut_mixvalmul As String = "bildut_mixvalmul"
    Public Const bildut_mixvaldiv As String = "bildut_mixvaldiv"
    Public Const bildut_mixvalpop As String = "bildut_mixvalpop"
    Public Const bildut_mixvaljob As String = "bildut_mixvaljob"
    Public Const bildut_dextyp As String = "bildut_dextyp"
    Public Const bildut_dexbas As String = "bildut_dexbas"
    Public Const bildut_dexfal As String = "bildut_dexfal"
    Public Const bildut_dextun As String = "bildut_dextun"
    Public Const bildut_dextop As String = "bildut_dextop"
    Public Const bildut_dexbot As String = "bildut_dexbot"
    Public Const bildut_dexhow As String = "bildut_dexhow"
    Public Const bildut_dexcnt As String = "bildut_dexcnt"
    Public Const bildut_dexpun As String = "bildut_dexpun"
    Public Const bildut_rentypfal As String = "bildut_rentypfal"
    Public Const bildut_renqanfal As String = "bildut_renqanfal"
    Public Const bildut_renvalmin As String = "bildut_renvalmin"
    Public Const bildut_rendayyel As String = "bildut_rendayyel"
    Public Const bildut_damtypjob As String = "bildut_damtypjob"
    Public Const bildut_damridbildam As String = "bildut_damridbildam"
    Public Const bildut_dampctfix As String = "bildut_dampctfix"
    Public Const bildut_damtypfal As String = "bildut_damtypfal"
    Public Const bildut_damqanfal As String = "bildut_damqanfal"
    Public Const bildut_damvalmin As String = "bildut_damvalmin"
    Public Const bildut_damvalmax As String = "bildut_damvalmax"
    Public Const bildut_damvaladm As String = "bildut_damvaladm"
    Public Const bildut_damdayyel As String = "bildut_damdayyel"
    Public Const bildut_damboldon As String = "bildut_damboldon"
    Public Const bildut_jobdayhot As String = "bildut_jobdayhot"
    Public Const bildut_jobrenqan As String = "bildut_jobrenqan"
    Public Const bildut_jobrentop As String = "bildut_jobrentop"
    Public Const bildut_jobrengot As String = "bildut_jobrengot"
    Public Const bildut_jobremdut As String = "bildut_jobremdut"
    Public Const bildut_jobsumren As String = "bildut_jobsumren"
    Public Const bildut_jobremren As String = "bildut_jobremren"
    Public Const bildut_jobcatguf As String = "bildut_jobcatguf"
    Public Const bildut_bolguf As String = "bildut_bolguf"
    Public Const bildut_allrex As String = "bildut_allrex"
    Public Const bildut_country As String = "bildut_country"
    ''' <summary>
    ''' bildut_rentypjob to bildut_damonrenmin extend the ren and dam groups after bildut_country.
    ''' bildut_renvalminm differs from bildut_renvalmin by a trailing m, and the same pair exists as
    ''' bilway_renvalmin and bilway_renvalminm.
    ''' </summary>
    Public Const bildut_rentypjob As String = "bildut_rentypjob"
    Public Const bildut_renvalminm As String = "bildut_renvalminm"
    Public Const bildut_renpropay As String = "bildut_renpropay"
    Public Const bildut_damvatpct As String = "bildut_damvatpct"
    Public Const bildut_damtypmin As String = "bildut_damtypmin"
    Public Const bildut_damonren As String = "bildut_damonren"
    Public Const bildut_damonrenmin As String = "bildut_damonrenmin"

    'colonnes de la table tbilfot
    Public Const tbilfot As String = "tbilfot"
    ''' <summary>
    ''' The bilfot_ names belong to tbilfot. bilfot_ridbildos and bilfot_ridbilren combine the rid
    ''' form with the bildos and bilren stems of the tbildos and tbilren constants.
    ''' </summary>
    Public Const bilfot_id As String = "bilfot_id"
    Public Const bilfot_ridmam As String = "bilfot_ridmam"
    Public Const bilfot_ridbildos As String = "bilfot_ridbildos"
    Public Const bilfot_ridbilren As String = "bilfot_ridbilren"
    Public Const bilfot_daytop As String = "bilfot_daytop"
    Public Const bilfot_pctren As String = "bilfot_pctren"
    Public Const bilfot_bolguf As String = "bilfot_bolguf"
    Public Const bilfot_typjob As String = "bilfot_typjob"
    Public Const bilfot_bolkap As String = "bilfot_bolkap"
    Public Const bilfot_qankap As String = "bilfot_qankap"

    'colonnes de la table tbillclient
    Public Const tbillclient As String = "tbillclient"
    ''' <summary>
    ''' The billcl_ names belong to tbillclient. Their leading suffixes (client, location, novat,
    ''' vatpct, vatcode, isbillactivity, fixcostpct, pct, dbcr) match agecl_ names in the same
    ''' order, which keeps the two blocks parallel.
    ''' </summary>
    Public Const billcl_id As String = "billcl_id"
    Public Const billcl_client As String = "billcl_client"
    Public Const billcl_billdossier As String = "billcl_billdossier"
    Public Const billcl_agenda As String = "billcl_agenda"
    Public Const billcl_ordernumber As String = "billcl_ordernumber"
    Public Const billcl_location As String = "billcl_location"
    Public Const billcl_novat As String = "billcl_novat"
    Public Const billcl_vatpct As String = "billcl_vatpct"
    Public Const billcl_vatcode As String = "billcl_vatcode"
    Public Const billcl_isbillactivity As String = "billcl_isbillactivity"
    Public Const billcl_fixcostpct As String = "billcl_fixcostpct"
    Public Const billcl_pct As String = "billcl_pct"
    Public Const billcl_dbcr As String = "billcl_dbcr"
    ''' <summary>
    ''' billcl_vatpct0 to billcl_vatpct3 form a numbered run of four next to the unnumbered
    ''' billcl_vatpct. The same 0 to 3 run exists under billcn_, billpr_ and cou_.
    ''' </summary>
    Public Const billcl_vatpct0 As String = "billcl_vatpct0"
    Public Const billcl_vatpct1 As String = "billcl_vatpct1"
    Public Const billcl_vatpct2 As String = "billcl_vatpct2"
    Public Const billcl_vatpct3 As String = "billcl_vatpct3"

    'colonnes de la table tbillcreditnote
    Public Const tbillcreditnote As String = "tbillcreditnote"
    ''' <summary>
    ''' The billcn_ names belong to tbillcreditnote. They repeat much of the billhe_ header set
    ''' (billperiod, fiscperiod, periodoption, model, reference, address, invoicedate, volume,
    ''' isexecuted, isinjg), together with VAT names like those of billcl_.
    ''' </summary>
    Public Const billcn_id As String = "billcn_id"
    Public Const billcn_billsession As String = "billcn_billsession"
    Public Const billcn_dossier As String = "billcn_dossier"
    Public Const billcn_client As String = "billcn_client"
    Public Const billcn_billperiod As String = "billcn_billperiod"
    Public Const billcn_fiscperiod As String = "billcn_fiscperiod"
    Public Const billcn_periodoption As String = "billcn_periodoption"
    Public Const billcn_model As String = "billcn_model"
    Public Const billcn_reference As String = "billcn_reference"
    Public Const billcn_address As String = "billcn_address"
    Public Const billcn_invoicedate As String = "billcn_invoicedate"
    Public Const billcn_volume As String = "billcn_volume"
    Public Const billcn_impossible As String = "billcn_impossible"
    Public Const billcn_isexecuted As String = "billcn_isexecuted"
    Public Const billcn_isinjg As String = "billcn_isinjg"
    Public Const billcn_ordernumber As String = "billcn_ordernumber"
    Public Const billcn_location As String = "billcn_location"
    Public Const billcn_novat As String = "billcn_novat"
    Public Const billcn_vatpct As String = "billcn_vatpct"
    Public Const billcn_vatpct0 As String = "billcn_vatpct0"
    Public Const billcn_vatpct1 As String = "billcn_vatpct1"
    Public Const billcn_vatpct2 As String = "billcn_vatpct2"
    Public Const billcn_vatpct3 As String = "billcn_vatpct3"
    Public Const billcn_vatcode As String = "billcn_vatcode"
    Public Const billcn_isbillactivity As String = "billcn_isbillactivity"
    Public Const billcn_comment As String = "billcn_comment"
    Public Const billcn_person As String = "billcn_person"
    Public Const billcn_currency As String = "billcn_currency"
    Public Const billcn_rate As String = "billcn_rate"
    Public Const billcn_header As String = "billcn_header"

    ''' <summary>
    ''' billcn_itotal, billcn_vatd and billcn_total reuse suffixes from the he_ block (he_itotal,
    ''' he_vatd, he_total). billcn_filename and billcn_date match billhe_filename and billhe_date.
    ''' </summary>
    Public Const billcn_itotal As String = "billcn_itotal"
    Public Const billcn_vatd As String = "billcn_vatd"
    Public Const billcn_total As String = "billcn_total"
    Public Const billcn_filename As String = "billcn_filename"
    Public Const billcn_date As String = "billcn_date"

    'colonnes de la table tbilldossier
    Public Const tbilldossier As String = "tbilldossier"
    ''' <summary>
    ''' The billd_ names belong to tbilldossier. The amount suffixes fee, costs, costt, costo,
    ''' extcostc, extcost and goods also appear, in the same order, under bills_ for tbillsession.
    ''' </summary>
    Public Const billd_id As String = "billd_id"
    Public Const billd_billsession As String = "billd_billsession"
    Public Const billd_dossier As String = "billd_dossier"
    Public Const billd_isinvoice As String = "billd_isinvoice"
    Public Const billd_isdelayed As String = "billd_isdelayed"
    Public Const billd_impossible As String = "billd_impossible"
    Public Const billd_fee As String = "billd_fee"
    Public Const billd_costs As String = "billd_costs"
    Public Const billd_costt As String = "billd_costt"
    Public Const billd_costo As String = "billd_costo"
    Public Const billd_extcostc As String = "billd_extcostc"
    Public Const billd_extcost As String = "billd_extcost"
    Public Const billd_goods As String = "billd_goods"
    Public Const billd_total As String = "billd_total"
    Public Const billd_havetoexecute As String = "billd_havetoexecute"
    Public Const billd_isexecuted As String = "billd_isexecuted"
    Public Const billd_isinjg As String = "billd_isinjg"
    Public Const billd_comment As String = "billd_comment"
    Public Const billd_duedate As String = "billd_duedate"
    'colonnes de la table tbillheader
    Public Const tbillheader As String = "tbillheader"
    ''' <summary>
    ''' The billhe_ names belong to tbillheader. billhe_billdossier and billhe_billsession carry the
    ''' stems of the tbilldossier and tbillsession constants.
    ''' </summary>
    Public Const billhe_id As String = "billhe_id"
    Public Const billhe_billdossier As String = "billhe_billdossier"
    Public Const billhe_billperiod As String = "billhe_billperiod"
    Public Const billhe_fiscperiod As String = "billhe_fiscperiod"
    Public Const billhe_periodoption As String = "billhe_periodoption"
    Public Const billhe_model As String = "billhe_model"
    Public Const billhe_reference As String = "billhe_reference"
    Public Const billhe_client As String = "billhe_client"
    Public Const billhe_address As String = "billhe_address"
    Public Const billhe_isinvoice As String = "billhe_isinvoice"
    Public Const billhe_invoicedate As String = "billhe_invoicedate"
    Public Const billhe_billsession As String = "billhe_billsession"
    Public Const billhe_volume As String = "billhe_volume"
    Public Const billhe_isexecuted As String = "billhe_isexecuted"
    Public Const billhe_isinjg As String = "billhe_isinjg"
    Public Const billhe_filename As String = "billhe_filename"
    Public Const billhe_date As String = "billhe_date"

    'colonnes de la table tbillheaderclient
    Public Const tbillheaderclient As String = "tbillheaderclient"
    ''' <summary>
    ''' The billhecl_ names belong to tbillheaderclient. The list tracks billhe_ closely, but it has
    ''' no billdossier or reference entry and adds billhecl_tobill.
    ''' </summary>
    Public Const billhecl_id As String = "billhecl_id"
    Public Const billhecl_billsession As String = "billhecl_billsession"
    Public Const billhecl_billperiod As String = "billhecl_billperiod"
    Public Const billhecl_fiscperiod As String = "billhecl_fiscperiod"
    Public Const billhecl_periodoption As String = "billhecl_periodoption"
    Public Const billhecl_model As String = "billhecl_model"
    Public Const billhecl_client As String = "billhecl_client"
    Public Const billhecl_address As String = "billhecl_address"
    Public Const billhecl_isinvoice As String = "billhecl_isinvoice"
    Public Const billhecl_invoicedate As String = "billhecl_invoicedate"
    Public Const billhecl_volume As String = "billhecl_volume"
    Public Const billhecl_tobill As String = "billhecl_tobill"
    Public Const billhecl_isexecuted As String = "billhecl_isexecuted"
    Public Const billhecl_isinjg As String = "billhecl_isinjg"
    Public Const billhecl_filename As String = "billhecl_filename"
    Public Const billhecl_date As String = "billhecl_date"

    'colonnes de la table tbillmut
    Public Const tbillmut As String = "tbillmut"
    ''' <summary>
    ''' The billmu_ names belong to tbillmut. billmu_rulesale and billmu_rule are distinct names,
    ''' and the same pair exists as billmucl_rule and billmucl_rulesale.
    ''' </summary>
    Public Const billmu_id As String = "billmu_id"
    Public Const billmu_billheader As String = "billmu_billheader"
    Public Const billmu_rulesale As String = "billmu_rulesale"
    Public Const billmu_rule As String = "billmu_rule"
    Public Const billmu_ledger As String = "billmu_ledger"
    Public Const billmu_catcode As String = "billmu_catcode"
    Public Const billmu_staff As String = "billmu_staff"
    Public Const billmu_office As String = "billmu_office"
    Public Const billmu_vatpct As String = "billmu_vatpct"
    Public Const billmu_dbcr As String = "billmu_dbcr"

    'colonnes de la table tbillmutclient
    Public Const tbillmutclient As String = "tbillmutclient"
    ''' <summary>
    ''' The billmucl_ names belong to tbillmutclient. Beyond the billmu_ suffixes, the block adds
    ''' reference, billheaderclient and billdossier; the last two echo the tbillheaderclient and
    ''' tbilldossier names.
    ''' </summary>
    Public Const billmucl_id As String = "billmucl_id"
    Public Const billmucl_rule As String = "billmucl_rule"
    Public Const billmucl_rulesale As String = "billmucl_rulesale"
    Public Const billmucl_ledger As String = "billmucl_ledger"
    Public Const billmucl_catcode As String = "billmucl_catcode"
    Public Const billmucl_staff As String = "billmucl_staff"
    Public Const billmucl_office As String = "billmucl_office"
    Public Const billmucl_vatpct As String = "billmucl_vatpct"
    Public Const billmucl_dbcr As String = "billmucl_dbcr"
    Public Const billmucl_reference As String = "billmucl_reference"
    Public Const billmucl_billheaderclient As String = "billmucl_billheaderclient"
    Public Const billmucl_billdossier As String = "billmucl_billdossier"

    'colonnes de la table tbillmutcreditnote
    Public Const tbillmutcreditnote As String = "tbillmutcreditnote"
    ''' <summary>
    ''' The billmucn_ names belong to tbillmutcreditnote. Apart from billmucn_billcreditnote, the
    ''' suffix list and its order are identical to billmupr_ for tbillmutprovision, which has
    ''' billmupr_billprovision in that place.
    ''' </summary>
    Public Const billmucn_id As String = "billmucn_id"
    Public Const billmucn_billcreditnote As String = "billmucn_billcreditnote"
    Public Const billmucn_rulesale As String = "billmucn_rulesale"
    Public Const billmucn_ledger As String = "billmucn_ledger"
    Public Const billmucn_itemvat As String = "billmucn_itemvat"
    Public Const billmucn_itemlawer As String = "billmucn_itemlawer"
    Public Const billmucn_catcode As String = "billmucn_catcode"
    Public Const billmucn_staff As String = "billmucn_staff"
    Public Const billmucn_office As String = "billmucn_office"
    Public Const billmucn_vatpct As String = "billmucn_vatpct"
    Public Const billmucn_dbcr As String = "billmucn_dbcr"
    Public Const billmucn_reference As String = "billmucn_reference"

    'colonnes de la table tbillmutprovision
    Public Const tbillmutprovision As String = "tbillmutprovision"
    ''' <summary>
    ''' The billmupr_ names belong to tbillmutprovision and run parallel to billmucn_ above. A
    ''' change to one suffix list may need the same change in the other to keep the two blocks
    ''' interchangeable by prefix.
    ''' </summary>
    Public Const billmupr_id As String = "billmupr_id"
    Public Const billmupr_billprovision As String = "billmupr_billprovision"
    Public Const billmupr_rulesale As String = "billmupr_rulesale"
    Public Const billmupr_ledger As String = "billmupr_ledger"
    Public Const billmupr_itemvat As String = "billmupr_itemvat"
    Public Const billmupr_itemlawer As String = "billmupr_itemlawer"
    Public Const billmupr_catcode As String = "billmupr_catcode"
    Public Const billmupr_staff As String = "billmupr_staff"
    Public Const billmupr_office As String = "billmupr_office"
    Public Const billmupr_vatpct As String = "billmupr_vatpct"
    Public Const billmupr_dbcr As String = "billmupr_dbcr"
    Public Const billmupr_reference As String = "billmupr_reference"


    'colonnes de la table tbillperiod
    Public Const tbillperiod As String = "tbillperiod"
    ''' <summary>
    ''' The billp_ names belong to tbillperiod. Its six model names (modelinvoice, modelinvoicedeb,
    ''' modelproforma, modelproformadeb, modelprovision, modelcreditnote) match six pa_ names under
    ''' tpartner.
    ''' </summary>
    Public Const billp_id As String = "billp_id"
    Public Const billp_billsession As String = "billp_billsession"
    Public Const billp_fiscperiod As String = "billp_fiscperiod"
    Public Const billp_periodoption As String = "billp_periodoption"
    Public Const billp_invoicedate As String = "billp_invoicedate"
    Public Const billp_exclude As String = "billp_exclude"
    Public Const billp_impossible As String = "billp_impossible"
    Public Const billp_modelinvoice As String = "billp_modelinvoice"
    Public Const billp_modelinvoicedeb As String = "billp_modelinvoicedeb"
    Public Const billp_modelproforma As String = "billp_modelproforma"
    Public Const billp_modelproformadeb As String = "billp_modelproformadeb"
    Public Const billp_modelprovision As String = "billp_modelprovision"
    Public Const billp_modelcreditnote As String = "billp_modelcreditnote"
    Public Const billp_diaryproforma As String = "billp_diaryproforma"
    Public Const billp_diaryinvoice As String = "billp_diaryinvoice"
    Public Const billp_diarycreditnote As String = "billp_diarycreditnote"

    'colonnes de la table tbillprovision
    Public Const tbillprovision As String = "tbillprovision"
    ''' <summary>
    ''' The billpr_ names belong to tbillprovision. They share the VAT names vatpct, location,
    ''' novat, vatpct0 to vatpct3, vatcode and isbillactivity with billcn_ and billcl_.
    ''' </summary>
    Public Const billpr_id As String = "billpr_id"
    Public Const billpr_dossier As String = "billpr_dossier"
    Public Const billpr_client As String = "billpr_client"
    Public Const billpr_volume As String = "billpr_volume"
    Public Const billpr_comment As String = "billpr_comment"
    Public Const billpr_fiscperiod As String = "billpr_fiscperiod"
    Public Const billpr_periodoption As String = "billpr_periodoption"
    Public Const billpr_model As String = "billpr_model"
    Public Const billpr_reference As String = "billpr_reference"
    Public Const billpr_address As String = "billpr_address"
    Public Const billpr_invoicedate As String = "billpr_invoicedate"
    Public Const billpr_vatpct As String = "billpr_vatpct"
    Public Const billpr_location As String = "billpr_location"
    Public Const billpr_novat As String = "billpr_novat"
    Public Const billpr_vatpct0 As String = "billpr_vatpct0"
    Public Const billpr_vatpct1 As String = "billpr_vatpct1"
    Public Const billpr_vatpct2 As String = "billpr_vatpct2"
    Public Const billpr_vatpct3 As String = "billpr_vatpct3"
    Public Const billpr_vatcode As String = "billpr_vatcode"
    Public Const billpr_isbillactivity As String = "billpr_isbillactivity"
    Public Const billpr_filename As String = "billpr_filename"
    Public Const billpr_definitive As String = "billpr_definitive"
    Public Const billpr_createwho As String = "billpr_createwho"
    Public Const billpr_createdate As String = "billpr_createdate"
    Public Const billpr_modifywho As String = "billpr_modifywho"
    Public Const billpr_billpr_modifydate As String = "billpr_modifydate"
    Public Const billpr_header As String = "billpr_header"
    Public Const billpr_batch As String = "billpr_batch"

    'colonnes de la table tbillsession
    Public Const tbillsession As String = "tbillsession"
    ''' <summary>
    ''' The bills_ names belong to tbillsession. bills_isexecuted, bills_isinjg and
    ''' bills_havetoexecute echo the billd_ names with the same suffixes.
    ''' </summary>
    Public Const bills_id As String = "bills_id"
    Public Const bills_tag As String = "bills_tag"
    Public Const bills_isinvoice As String = "bills_isinvoice"
    Public Const bills_office As String = "bills_office"
    ''' <summary>
    ''' bills_type1 to bills_type5 share the numbering 1 to 5 with the ttype1 to ttype5 constants
    ''' near the end of this class, and with dos_type1 to dos_type5 and dog_ttype1 to dog_ttype5.
    ''' </summary>
    Public Const bills_type1 As String = "bills_type1"
    Public Const bills_type2 As String = "bills_type2"
    Public Const bills_type3 As String = "bills_type3"
    Public Const bills_type4 As String = "bills_type4"
    Public Const bills_type5 As String = "bills_type5"
    Public Const bills_dossier As String = "bills_dossier"
    Public Const bills_dosdominus As String = "bills_dosdominus"
    Public Const bills_dosperformer As String = "bills_dosperformer"
    Public Const bills_performer As String = "bills_performer"
    Public Const bills_client As String = "bills_client"
    Public Const bills_dgroup As String = "bills_dgroup"
    Public Const bills_datefrom As String = "bills_datefrom"
    Public Const bills_dateto As String = "bills_dateto"
    Public Const bills_minimum As String = "bills_minimum"
    Public Const bills_dosclosedincl As String = "bills_dosclosedincl"
    Public Const bills_excludecost As String = "bills_excludecost"
    Public Const bills_fixcostpct As String = "bills_fixcostpct"
    Public Const bills_fee As String = "bills_fee"
    Public Const bills_costs As String = "bills_costs"
    Public Const bills_costt As String = "bills_costt"
    Public Const bills_costo As String = "bills_costo"
    Public Const bills_extcostc As String = "bills_extcostc"
    Public Const bills_extcost As String = "bills_extcost"
    Public Const bills_goods As String = "bills_goods"
    Public Const bills_hasselection As String = "bills_hasselection"
    Public Const bills_havetoexecute As String = "bills_havetoexecute"
    Public Const bills_isexecuted As String = "bills_isexecuted"
    Public Const bills_isinjg As String = "bills_isinjg"
    Public Const bills_isended As String = "bills_isended"
    Public Const bills_createwho As String = "bills_createwho"
    Public Const bills_createdate As String = "bills_createdate"
    Public Const bills_modifywho As String = "bills_modifywho"
    Public Const bills_modifydate As String = "bills_modifydate"
    Public Const bills_project As String = "bills_project"

    'colonnes de la table tbilpay
    Public Const tbilpay As String = "tbilpay"
    ''' <summary>
    ''' The bilpay_ names belong to tbilpay. bilpay_ruldut, bilpay_rulbit and bilpay_rulseq sit next
    ''' to the all and mix groups shared with bildut_. The ruldut/rulbit pair also appears under
    ''' bilrul_ and biltac_.
    ''' </summary>
    Public Const bilpay_id As String = "bilpay_id"
    Public Const bilpay_ridbildos As String = "bilpay_ridbildos"
    Public Const bilpay_ridbilcat As String = "bilpay_ridbilcat"
    Public Const bilpay_ridmun As String = "bilpay_ridmun"
    Public Const bilpay_allseq As String = "bilpay_allseq"
    Public Const bilpay_allday As String = "bilpay_allday"
    Public Const bilpay_alltip As String = "bilpay_alltip"
    Public Const bilpay_allval As String = "bilpay_allval"
    Public Const bilpay_mixdayrat As String = "bilpay_mixdayrat"
    Public Const bilpay_mixtyprat As String = "bilpay_mixtyprat"
    Public Const bilpay_mixvalmul As String = "bilpay_mixvalmul"
    Public Const bilpay_mixvaldiv As String = "bilpay_mixvaldiv"
    Public Const bilpay_mixvalpop As String = "bilpay_mixvalpop"
    Public Const bilpay_mixvaljob As String = "bilpay_mixvaljob"
    Public Const bilpay_ruldut As String = "bilpay_ruldut"
    Public Const bilpay_rulbit As String = "bilpay_rulbit"
    Public Const bilpay_rulseq As String = "bilpay_rulseq"
    Public Const bilpay_jobcatguf As String = "bilpay_jobcatguf"
    Public Const bilpay_jobremain As String = "bilpay_jobremain"
    Public Const bilpay_bolguf As String = "bilpay_bolguf"
    Public Const bilpay_country As String = "bilpay_country"
    Public Const bilpay_allrex As String = "bilpay_allrex"
    Public Const bilpay_allcn As String = "bilpay_allcn"

    'colonnes de la table tbilren
    Public Const tbilren As String = "tbilren"
    ''' <summary>
    ''' The bilren_ names belong to tbilren and hold an id and a tag. The bilrenlin_ block below
    ''' adds the lin form in the same way bildamlin_ does for bildam_.
    ''' </summary>
    Public Const bilren_id As String = "bilren_id"
    Public Const bilren_tag As String = "bilren_tag"

    'colonnes de la table tbilrenlin
    Public Const tbilrenlin As String = "tbilrenlin"
    ''' <summary>
    ''' The bilrenlin_ names belong to tbilrenlin. bilrenlin_daytop and bilrenlin_pct parallel
    ''' bildamlin_valtop and bildamlin_pct, and bilfot_daytop and biltax_daytop reuse the daytop
    ''' suffix.
    ''' </summary>
    Public Const bilrenlin_id As String = "bilrenlin_id"
    Public Const bilrenlin_ridmam As String = "bilrenlin_ridmam"
    Public Const bilrenlin_daytop As String = "bilrenlin_daytop"
    Public Const bilrenlin_pct As String = "bilrenlin_pct"

    'colonnes de la table tbilrul
    Public Const tbilrul As String = "tbilrul"
    ''' <summary>
    ''' The bilrul_ names belong to tbilrul. Besides the id and tag, the block has only the
    ''' ruldut/rulbit pair.
    ''' </summary>
    Public Const bilrul_id As String = "bilrul_id"
    Public Const bilrul_tag As String = "bilrul_tag"
    Public Const bilrul_ruldut As String = "bilrul_ruldut"
    Public Const bilrul_rulbit As String = "bilrul_rulbit"

    'colonnes de la table tbilseq
    Public Const tbilseq As String = "tbilseq"
    ''' <summary>
    ''' The bilseq_ names belong to tbilseq. After bilseq_bildos, bilseq_num and bilseq_actions, the
    ''' suffixes repeat the act_ list of tactions from option onward.
    ''' </summary>
    Public Const bilseq_id As String = "bilseq_id"
    Public Const bilseq_bildos As String = "bilseq_bildos"
    Public Const bilseq_num As String = "bilseq_num"
    Public Const bilseq_actions As String = "bilseq_actions"
    Public Const bilseq_option As String = "bilseq_option"
    Public Const bilseq_waitdays As String = "bilseq_waitdays"
    Public Const bilseq_vallimit As String = "bilseq_vallimit"
    Public Const bilseq_document As String = "bilseq_document"
    Public Const bilseq_text As String = "bilseq_text"
    Public Const bilseq_party As String = "bilseq_party"
    Public Const bilseq_person As String = "bilseq_person"
    Public Const bilseq_executedday As String = "bilseq_executedday"
    Public Const bilseq_stop As String = "bilseq_stop"
    Public Const bilseq_stopday As String = "bilseq_stopday"
    Public Const bilseq_malletter As String = "bilseq_malletter"
    Public Const bilseq_malact As String = "bilseq_malact"
    Public Const bilseq_postponedday As String = "bilseq_postponedday"
    Public Const bilseq_organi As String = "bilseq_organi"

    'colonnes de la table tbilsetup
    Public Const tbilsetup As String = "tbilsetup"
    ''' <summary>
    ''' The bilsetup_ names belong to tbilsetup. bilsetup_organisession and bilsetup_organibusy
    ''' share the organi stem that act_organi and bilseq_organi end with.
    ''' </summary>
    Public Const bilsetup_id As String = "bilsetup_id"
    Public Const bilsetup_wetopkost As String = "bilsetup_wetopkost"
    Public Const bilsetup_organisession As String = "bilsetup_organisession"
    Public Const bilsetup_organibusy As String = "bilsetup_organibusy"
    Public Const bilsetup_curnosymbol As String = "bilsetup_curnosymbol"

    'colonnes de la table tbiltac
    Public Const tbiltac As String = "tbiltac"
    ''' <summary>
    ''' The biltac_ names belong to tbiltac. Its four rid names carry the stems of tbilpay, tbildut,
    ''' tbiltax and tbildos.
    ''' </summary>
    Public Const biltac_id As String = "biltac_id"
    Public Const biltac_ridbilpay As String = "biltac_ridbilpay"
    Public Const biltac_ridbildut As String = "biltac_ridbildut"
    Public Const biltac_ridbiltax As String = "biltac_ridbiltax"
    Public Const biltac_ridbildos As String = "biltac_ridbildos"
    Public Const biltac_bolguf As String = "biltac_bolguf"
    Public Const biltac_date As String = "biltac_date"
    Public Const biltac_value As String = "biltac_value"
    Public Const biltac_seq As String = "biltac_seq"
    Public Const biltac_ruldut As String = "biltac_ruldut"
    Public Const biltac_rulbit As String = "biltac_rulbit"

    'colonnes de la table tbiltax
    Public Const tbiltax As String = "tbiltax"
    ''' <summary>
    ''' The biltax_ names belong to tbiltax. biltax_daytop and biltax_daybot form a top/bottom pair
    ''' like bildut_dextop and bildut_dexbot.
    ''' </summary>
    Public Const biltax_id As String = "biltax_id"
    Public Const biltax_ridbildut As String = "biltax_ridbildut"
    Public Const biltax_ridbildos As String = "biltax_ridbildos"
    Public Const biltax_bilren As String = "biltax_bilren"
    Public Const biltax_bolguf As String = "biltax_bolguf"
    Public Const biltax_daytop As String = "biltax_daytop"
    Public Const biltax_daybot As String = "biltax_daybot"
    Public Const biltax_valbas As String = "biltax_valbas"
    Public Const biltax_renpct As String = "biltax_renpct"
    Public Const biltax_renval As String = "biltax_renval"
    Public Const biltax_remren As String = "biltax_remren"

    'colonnes de la table tbilway
    Public Const tbilway As String = "tbilway"
    ''' <summary>
    ''' The bilway_ names belong to tbilway. The ren group (renridtab, rentypfal, renqanfal,
    ''' renpctfix, renvalmin, renbolkap, renqankap) comes before the dam group that begins after the
    ''' blank line.
    ''' </summary>
    Public Const bilway_id As String = "bilway_id"
    Public Const bilway_tag As String = "bilway_tag"
    Public Const bilway_tip As String = "bilway_tip"
    Public Const bilway_renridtab As String = "bilway_renridtab"
    Public Const bilway_rentypfal As String = "bilway_rentypfal"
    Public Const bilway_renqanfal As String = "bilway_renqanfal"
    Public Const bilway_renpctfix As String = "bilway_renpctfix"
    Public Const bilway_renvalmin As String = "bilway_renvalmin"
    Public Const bilway_renbolkap As String = "bilway_renbolkap"
    Public Const bilway_renqankap As String = "bilway_renqankap"

    ''' <summary>
    ''' The bilway_dam suffixes damtypmin, damtypfal, damqanfal, dampctfix, damvalmin, damvalmax,
    ''' damvaladm, damvatpct, damonren and damonrenmin also appear under bildut_. bilway_damridtab,
    ''' bilway_damservice and bilway_damtypsor have no bildut_ twin.
    ''' </summary>
    Public Const bilway_damridtab As String = "bilway_damridtab"
    Public Const bilway_damtypmin As String = "bilway_damtypmin"
    Public Const bilway_damtypfal As String = "bilway_damtypfal"
    Public Const bilway_damqanfal As String = "bilway_damqanfal"
    Public Const bilway_dampctfix As String = "bilway_dampctfix"
    Public Const bilway_damvalmin As String = "bilway_damvalmin"
    Public Const bilway_damvalmax As String = "bilway_damvalmax"
    Public Const bilway_damvaladm As String = "bilway_damvaladm"
    Public Const bilway_renpropay As String = "bilway_renpropay"
    Public Const bilway_renvalminm As String = "bilway_renvalminm"
    Public Const bilway_damvatpct As String = "bilway_damvatpct"
    Public Const bilway_damonren As String = "bilway_damonren"
    Public Const bilway_damonrenmin As String = "bilway_damonrenmin"
    Public Const bilway_damservice As String = "bilway_damservice"
    Public Const bilway_damtypsor As String = "bilway_damtypsor"

    'colonnes de la table tbuy
    Public Const tbuy As String = "tbuy"
    ''' <summary>
    ''' The bu_ names belong to tbuy. The amounts come in three parallel series marked by the letter
    ''' after the prefix: i, d and y.
    ''' </summary>
    Public Const bu_id As String = "bu_id"
    Public Const bu_yeardiary As String = "bu_yeardiary"
    Public Const bu_isinvoice As String = "bu_isinvoice"
    Public Const bu_isprovision As String = "bu_isprovision"
    Public Const bu_bookdate As String = "bu_bookdate"
    Public Const bu_number As String = "bu_number"
    Public Const bu_date As String = "bu_date"
    Public Const bu_period As String = "bu_period"
    Public Const bu_session As String = "bu_session"
    Public Const bu_supplier As String = "bu_supplier"
    Public Const bu_buyrule As String = "bu_buyrule"
    Public Const bu_term As String = "bu_term"
    Public Const bu_expire As String = "bu_expire"
    Public Const bu_discountpct As String = "bu_discountpct"
    Public Const bu_vatdeducpct As String = "bu_vatdeducpct"
    Public Const bu_discountpay As String = "bu_discountpay"
    Public Const bu_lediscopay As String = "bu_lediscopay"
    Public Const bu_reference As String = "bu_reference"
    Public Const bu_refpay As String = "bu_refpay"
    Public Const bu_dossier As String = "bu_dossier"
    Public Const bu_itemlawer As String = "bu_itemlawer"
    Public Const bu_person As String = "bu_person"
    Public Const bu_currency As String = "bu_currency"
    ''' <summary>
    ''' bu_irate starts the i series. The d series from bu_drate and the y series from bu_yrate
    ''' repeat the same eight suffixes in the same order, so "bu_" &amp; letter &amp; suffix covers
    ''' all three; for example, "bu_" &amp; "d" &amp; "vatp" gives "bu_dvatp".
    ''' </summary>
    Public Const bu_irate As String = "bu_irate"
    Public Const bu_ivolume As String = "bu_ivolume"
    Public Const bu_idisco As String = "bu_idisco"
    Public Const bu_ivatno As String = "bu_ivatno"
    Public Const bu_ivatp As String = "bu_ivatp"
    Public Const bu_ivatd As String = "bu_ivatd"
    Public Const bu_itotal As String = "bu_itotal"
    Public Const bu_ibalance As String = "bu_ibalance"
    Public Const bu_drate As String = "bu_drate"
    Public Const bu_dvolume As String = "bu_dvolume"
    Public Const bu_ddisco As String = "bu_ddisco"
    Public Const bu_dvatno As String = "bu_dvatno"
    Public Const bu_dvatp As String = "bu_dvatp"
    Public Const bu_dvatd As String = "bu_dvatd"
    Public Const bu_dtotal As String = "bu_dtotal"
    Public Const bu_dbalance As String = "bu_dbalance"
    Public Const bu_yrate As String = "bu_yrate"
    Public Const bu_yvolume As String = "bu_yvolume"
    Public Const bu_ydisco As String = "bu_ydisco"
    Public Const bu_yvatno As String = "bu_yvatno"
    Public Const bu_yvatp As String = "bu_yvatp"
    Public Const bu_yvatd As String = "bu_yvatd"
    Public Const bu_ytotal As String = "bu_ytotal"
    Public Const bu_ybalance As String = "bu_ybalance"
    Public Const bu_processed As String = "bu_processed"
    Public Const bu_vatprocessed As String = "bu_vatprocessed"
    ''' <summary>
    ''' bu_code1 to bu_code5 are numbered like he_code1 to he_code5 and sa_code1 to sa_code5.
    ''' </summary>
    Public Const bu_code1 As String = "bu_code1"
    Public Const bu_code2 As String = "bu_code2"
    Public Const bu_code3 As String = "bu_code3"
    Public Const bu_code4 As String = "bu_code4"
    Public Const bu_code5 As String = "bu_code5"
    Public Const bu_createwho As String = "bu_createwho"
    Public Const bu_createdate As String = "bu_createdate"
    Public Const bu_modifywho As String = "bu_modifywho"
    Public Const bu_modifydate As String = "bu_modifydate"

    'colonnes de la table tbuyrule
    Public Const tbuyrule As String = "tbuyrule"
    ''' <summary>
    ''' The br_ names belong to tbuyrule. br_rulebuy has the same suffix as fr_rulebuy under
    ''' tfinancialrule, and sr_ for tsalerule has sr_rulesale in the matching place.
    ''' </summary>
    Public Const br_id As String = "br_id"
    Public Const br_partner As String = "br_partner"
    Public Const br_tag As String = "br_tag"
    Public Const br_ledger As String = "br_ledger"
    Public Const br_rulebuy As String = "br_rulebuy"

    'colonnes de la table tcodafamilie
    Public Const tcodafamilie As String = "tcodafamilie"
    ''' <summary>
    ''' The cf_ names belong to tcodafamilie and are declared with code and com before the id.
    ''' </summary>
    Public Const cf_code As String = "cf_code"
    Public Const cf_com As String = "cf_com"
    Public Const cf_id As String = "cf_id"

    'colonnes de la table tcategory
    Public Const tcategory As String = "tcategory"
    ''' <summary>
    ''' The cat_ names belong to tcategory. cat_appoin shares its suffix with tas_appoin under
    ''' ttask.
    ''' </summary>
    Public Const cat_id As String = "cat_id"
    Public Const cat_tag As String = "cat_tag"
    Public Const cat_code As String = "cat_code"
    Public Const cat_appoin As String = "cat_appoin"

    ''' <summary>
    ''' tcatledger starts its own block right after the cat_ names. Its columns use the cat_le_
    ''' prefix, which also begins with cat_, so a text search for "cat_" finds both blocks.
    ''' </summary>
    Public Const tcatledger As String = "tcatledger"
    Public Const cat_le_id As String = "cat_le_id"
    Public Const cat_le_catcode As String = "cat_le_catcode"
    Public Const cat_le_staff As String = "cat_le_staff"

    'colonnes de la table cities
    Public Const tcity As String = "tcity"
    ''' <summary>
    ''' The cit_ names belong to tcity. cit_net shares its suffix with cou_net under tcountry, and
    ''' cit_code uses the code suffix found in several lookup blocks.
    ''' </summary>
    Public Const cit_id As String = "cit_id"
    Public Const cit_tag As String = "cit_tag"
    Public Const cit_zip As String = "cit_zip"
    Public Const cit_city As String = "cit_city"
    Public Const cit_net As String = "cit_net"
    Public Const cit_country As String = "cit_country"
    Public Const cit_code As String = "cit_code"

    'colonnes de la table tclcat
    Public Const tclcat As String = "tclcat"
    ''' <summary>
    ''' The clcat_ names belong to tclcat and hold an id and a tag. The tclient block carries this
    ''' stem as cl_clcat.
    ''' </summary>
    Public Const clcat_id As String = "clcat_id"
    Public Const clcat_tag As String = "clcat_tag"

    'colonnes de la table tclient
    Public Const tclient As String = "tclient"
    ''' <summary>
    ''' The cl_ names belong to tclient. cl_salerule, cl_financialrule and cl_term echo the
    ''' tsalerule, tfinancialrule and tterm names. sp_ for tsupplier mirrors several of these
    ''' suffixes.
    ''' </summary>
    Public Const cl_id As String = "cl_id"
    Public Const cl_person As String = "cl_person"
    Public Const cl_tag As String = "cl_tag"
    Public Const cl_partner As String = "cl_partner"
    Public Const cl_salerule As String = "cl_salerule"
    Public Const cl_financialrule As String = "cl_financialrule"
    Public Const cl_term As String = "cl_term"
    Public Const cl_currency As String = "cl_currency"
    Public Const cl_climit As String = "cl_climit"
    Public Const cl_balance As String = "cl_balance"
    Public Const cl_banks As String = "cl_banks"
    Public Const cl_lstinvoice As String = "cl_lstinvoice"
    Public Const cl_lstpayment As String = "cl_lstpayment"
    Public Const cl_lstreminder As String = "cl_lstreminder"
    Public Const cl_nbreminder As String = "cl_nbreminder"
    Public Const cl_director As String = "cl_director"
    Public Const cl_brief As String = "cl_brief"
    Public Const cl_brieffix As String = "cl_brieffix"
    Public Const cl_oldtag As String = "cl_oldtag"
    Public Const cl_noreminder As String = "cl_noreminder"
    Public Const cl_clcat As String = "cl_clcat"
    Public Const cl_vatcode As String = "cl_vatcode"
    Public Const cl_stopped As String = "cl_stopped"
    Public Const cl_followupdate As String = "cl_followupdate"
    Public Const cl_memo As String = "cl_memo"
    Public Const cl_paymentscheme As String = "cl_paymentscheme"

    'colonnes de la table tcompta
    Public Const tcompta As String = "tcompta"
    ''' <summary>
    ''' The co_ names belong to tcompta. co_partner, co_financialyear, co_diary, co_yeardiary and
    ''' co_tab reappear with the same suffixes under cu_ for tcomptauser.
    ''' </summary>
    Public Const co_id As String = "co_id"
    Public Const co_country As String = "co_country"
    Public Const co_partner As String = "co_partner"
    Public Const co_financialyear As String = "co_financialyear"
    Public Const co_diary As String = "co_diary"
    Public Const co_yeardiary As String = "co_yeardiary"
    Public Const co_tab As String = "co_tab"

    'colonnes de la table tcomptacountry
    Public Const tcomptacountry As String = "tcomptacountry"
    ''' <summary>
    ''' The cc_ names belong to tcomptacountry. cc_banking, cc_mapbanking and cc_bankingout are
    ''' three different names despite the common banking stem.
    ''' </summary>
    Public Const cc_id As String = "cc_id"
    Public Const cc_country As String = "cc_country"
    Public Const cc_currency As String = "cc_currency"
    Public Const cc_banking As String = "cc_banking"
    Public Const cc_useridopv As String = "cc_useridopv"
    Public Const cc_toeur As String = "cc_toeur"
    Public Const cc_mapbanking As String = "cc_mapbanking"
    Public Const cc_updimpu As String = "cc_updimpu"
    Public Const cc_bankingout As String = "cc_bankingout"
    Public Const cc_updyears As String = "cc_updyears"
    Public Const cc_codasubv As String = "cc_codasubv"

    'colonnes de la table tcomptaincasso
    Public Const tcomptaincasso As String = "tcomptaincasso"
    ''' <summary>
    ''' The ci_ names belong to tcomptaincasso. ci_mut and ci_fmut are separate names and match the
    ''' tmut and tfmut constants without their t.
    ''' </summary>
    Public Const ci_id As String = "ci_id"
    Public Const ci_mut As String = "ci_mut"
    Public Const ci_fmut As String = "ci_fmut"
    Public Const ci_dossier As String = "ci_dossier"
    Public Const ci_currency As String = "ci_currency"
    Public Const ci_date As String = "ci_date"
    Public Const ci_reference As String = "ci_reference"
    Public Const ci_dbcr As String = "ci_dbcr"
    Public Const ci_isdebt As String = "ci_isdebt"
    Public Const ci_isset As String = "ci_isset"

    'colonnes de la table tcomptauser
    Public Const tcomptauser As String = "tcomptauser"
    ''' <summary>
    ''' The cu_ names belong to tcomptauser. After the shared co_ suffixes, the list runs in groups
    ''' marked by a stem after the prefix (sel, deb, cre, rek, dag, doc, btw, budget), with fr/to
    ''' pairs such as cu_debfryear and cu_debtoyear.
    ''' </summary>
    Public Const cu_id As String = "cu_id"
    Public Const cu_user As String = "cu_user"
    Public Const cu_firstdt As String = "cu_firstdt"
    Public Const cu_lastdt As String = "cu_lastdt"
    Public Const cu_partner As String = "cu_partner"
    Public Const cu_financialyear As String = "cu_financialyear"
    Public Const cu_diary As String = "cu_diary"
    Public Const cu_yeardiary As String = "cu_yeardiary"
    Public Const cu_tab As String = "cu_tab"
    Public Const cu_selpartner As String = "cu_selpartner"
    Public Const cu_seldossier As String = "cu_seldossier"
    Public Const cu_selperson As String = "cu_selperson"
    Public Const cu_selfrdt As String = "cu_selfrdt"
    Public Const cu_seltodt As String = "cu_seltodt"
    Public Const cu_sel0dossier As String = "cu_sel0dossier"
    Public Const cu_selclosed As String = "cu_selclosed"
    Public Const cu_selandere As String = "cu_selandere"
    Public Const cu_deblist As String = "cu_deblist"
    Public Const cu_deblist0 As String = "cu_deblist0"
    Public Const cu_debpartner As String = "cu_debpartner"
    Public Const cu_debsort As String = "cu_debsort"
    Public Const cu_debperiod As String = "cu_debperiod"
    Public Const cu_debfryear As String = "cu_debfryear"
    Public Const cu_debtoyear As String = "cu_debtoyear"
    Public Const cu_debfrperiod As String = "cu_debfrperiod"
    Public Const cu_debtoperiod As String = "cu_debtoperiod"
    Public Const cu_debfrdate As String = "cu_debfrdate"
    Public Const cu_debtodate As String = "cu_debtodate"
    Public Const cu_debdebiteur As String = "cu_debdebiteur"
    Public Const cu_debclient As String = "cu_debclient"
    Public Const cu_debstaff As String = "cu_debstaff"
    Public Const cu_debzero As String = "cu_debzero"
    Public Const cu_debimpu As String = "cu_debimpu"
    Public Const cu_debminval As String = "cu_debminval"
    ''' <summary>
    ''' The cu_cre names mirror the cu_deb names before them in the same order. crecrediteur and
    ''' cresupplier take the places of debdebiteur and debclient, and cu_debstaff has no cre twin.
    ''' </summary>
    Public Const cu_crelist As String = "cu_crelist"
    Public Const cu_crelist0 As String = "cu_crelist0"
    Public Const cu_crepartner As String = "cu_crepartner"
    Public Const cu_cresort As String = "cu_cresort"
    Public Const cu_creperiod As String = "cu_creperiod"
    Public Const cu_crefryear As String = "cu_crefryear"
    Public Const cu_cretoyear As String = "cu_cretoyear"
    Public Const cu_crefrperiod As String = "cu_crefrperiod"
    Public Const cu_cretoperiod As String = "cu_cretoperiod"
    Public Const cu_crefrdate As String = "cu_crefrdate"
    Public Const cu_cretodate As String = "cu_cretodate"
    Public Const cu_crecrediteur As String = "cu_crecrediteur"
    Public Const cu_cresupplier As String = "cu_cresupplier"
    Public Const cu_crezero As String = "cu_crezero"
    Public Const cu_creimpu As String = "cu_creimpu"
    Public Const cu_creminval As String = "cu_creminval"
    Public Const cu_reklist As String = "cu_reklist"
    Public Const cu_rekpartner As String = "cu_rekpartner"
    Public Const cu_reksort As String = "cu_reksort"
    Public Const cu_rekperiod As String = "cu_rekperiod"
    Public Const cu_rekfryear As String = "cu_rekfryear"
    Public Const cu_rekfrperiod As String = "cu_rekfrperiod"
    Public Const cu_rektoperiod As String = "cu_rektoperiod"
    Public Const cu_rekledger As String = "cu_rekledger"
    Public Const cu_rekfrle As String = "cu_rekfrle"
    Public Const cu_rektole As String = "cu_rektole"
    Public Const cu_rekzero As String = "cu_rekzero"
    Public Const cu_rekimpu As String = "cu_rekimpu"
    Public Const cu_daglist As String = "cu_daglist"
    Public Const cu_daglist0 As String = "cu_daglist0"
    Public Const cu_dagpartner As String = "cu_dagpartner"
    Public Const cu_dagfryear As String = "cu_dagfryear"
    Public Const cu_dagboek As String = "cu_dagboek"
    Public Const cu_dagboektype As String = "cu_dagboektype"
    Public Const cu_dagfrperiod As String = "cu_dagfrperiod"
    Public Const cu_dagtoperiod As String = "cu_dagtoperiod"
    Public Const cu_dagfrdoc As String = "cu_dagfrdoc"
    Public Const cu_dagtodoc As String = "cu_dagtodoc"
    Public Const cu_doclist As String = "cu_doclist"
    Public Const cu_doclist0 As String = "cu_doclist0"
    Public Const cu_docpartner As String = "cu_docpartner"
    Public Const cu_docfryear As String = "cu_docfryear"
    Public Const cu_docboek As String = "cu_docboek"
    Public Const cu_docboektype As String = "cu_docboektype"
    Public Const cu_docfrperiod As String = "cu_docfrperiod"
    Public Const cu_doctoperiod As String = "cu_doctoperiod"
    Public Const cu_docfrdoc As String = "cu_docfrdoc"
    Public Const cu_doctodoc As String = "cu_doctodoc"
    Public Const cu_docfrsession As String = "cu_docfrsession"
    Public Const cu_doctosession As String = "cu_doctosession"
    Public Const cu_docnoprocessed As String = "cu_docnoprocessed"
    Public Const cu_docprocessed As String = "cu_docprocessed"
    ''' <summary>
    ''' The cu_btw group uses fryear, frperiod and toperiod, continuing the fr/to style of the
    ''' groups above.
    ''' </summary>
    Public Const cu_btwpartner As String = "cu_btwpartner"
    Public Const cu_btwfryear As String = "cu_btwfryear"
    Public Const cu_btwfrperiod As String = "cu_btwfrperiod"
    Public Const cu_btwtoperiod As String = "cu_btwtoperiod"
    Public Const cu_btwoption As String = "cu_btwoption"
    Public Const cu_btwmonth As String = "cu_btwmonth"
    Public Const cu_btwquart As String = "cu_btwquart"
    Public Const cu_btwterug As String = "cu_btwterug"
    Public Const cu_btwetiket As String = "cu_btwetiket"
    Public Const cu_btwform As String = "cu_btwform"
    Public Const cu_btwdefinitif As String = "cu_btwdefinitif"
    Public Const cu_budgetpartner As String = "cu_budgetpartner"
    Public Const cu_budgetfryear As String = "cu_budgetfryear"
    Public Const cu_rekextra As String = "cu_rekextra"
    Public Const cu_budgetfrdate As String = "cu_budgetfrdate"
    Public Const cu_budgettodate As String = "cu_budgettodate"
    Public Const cu_budgetoption As String = "cu_budgetoption"
    Public Const cu_rekgro As String = "cu_rekgro"
    ''' <summary>
    ''' cu_seloffice, cu_debdominus, cu_credominus, cu_seldominus and cu_debcat are appended after
    ''' the budget group, not inside the sel, deb and cre groups whose stems they share.
    ''' </summary>
    Public Const cu_seloffice As String = "cu_seloffice"
    Public Const cu_debdominus As String = "cu_debdominus"
    Public Const cu_credominus As String = "cu_credominus"
    Public Const cu_seldominus As String = "cu_seldominus"
    Public Const cu_debcat As String = "cu_debcat"

    'colonnes de la table tcountry
    Public Const tcountry As String = "tcountry"
    ''' <summary>
    ''' The cou_ names belong to tcountry. cou_iseurope, cou_isiban and cou_issepa are three
    ''' is-prefixed names, and cou_vatformat comes before the numbered VAT run.
    ''' </summary>
    Public Const cou_id As String = "cou_id"
    Public Const cou_tag As String = "cou_tag"
    Public Const cou_tagnational As String = "cou_tagnational"
    Public Const cou_net As String = "cou_net"
    Public Const cou_post As String = "cou_post"
    Public Const cou_currency As String = "cou_currency"
    Public Const cou_islicence As String = "cou_islicence"
    Public Const cou_code As String = "cou_code"
    Public Const cou_iseurope As String = "cou_iseurope"
    Public Const cou_isiban As String = "cou_isiban"
    Public Const cou_issepa As String = "cou_issepa"
    Public Const cou_vatformat As String = "cou_vatformat"
    ''' <summary>
    ''' cou_vatpct0 to cou_vatpct3 use the same 0 to 3 numbering as billcl_, billcn_ and billpr_.
    ''' For example, "cou_vatpct" &amp; 2 gives "cou_vatpct2".
    ''' </summary>
    Public Const cou_vatpct0 As String = "cou_vatpct0"
    Public Const cou_vatpct1 As String = "cou_vatpct1"
    Public Const cou_vatpct2 As String = "cou_vatpct2"
    Public Const cou_vatpct3 As String = "cou_vatpct3"

    'colonnes table tcurrency
    Public Const tcurrency As String = "tcurrency"
    ''' <summary>
    ''' The cur_ names belong to tcurrency. cur_dec and cur_iseur come before a numbered eur run.
    ''' </summary>
    Public Const cur_id As String = "cur_id"
    Public Const cur_tag As String = "cur_tag"
    Public Const cur_dec As String = "cur_dec"
    Public Const cur_iseur As String = "cur_iseur"
    ''' <summary>
    ''' cur_eur99, cur_eur00, cur_eur01 and cur_eur02 are declared in that order. Their two-digit
    ''' endings are text, so sorting the names as strings puts eur00 first and eur99 last.
    ''' </summary>
    Public Const cur_eur99 As String = "cur_eur99"
    Public Const cur_eur00 As String = "cur_eur00"
    Public Const cur_eur01 As String = "cur_eur01"
    Public Const cur_eur02 As String = "cur_eur02"

    'colonnes de la table tdbcr
    Public Const tdbcr As String = "tdbcr"
    ''' <summary>
    ''' The dbcr_ names belong to tdbcr. dbcr_dbcr repeats the prefix as its suffix, giving the
    ''' value "dbcr_dbcr", and several other names (dbcrinc, dbcradm, dbcrkap, dbcrcvt, dbcrs,
    ''' dbcrid) extend that same stem.
    ''' </summary>
    Public Const dbcr_id As String = "dbcr_id"
    Public Const dbcr_userid As String = "dbcr_userid"
    Public Const dbcr_bildosid As String = "dbcr_bildosid"
    Public Const dbcr_type As String = "dbcr_type"
    Public Const dbcr_typerente As String = "dbcr_typerente"
    Public Const dbcr_groep As String = "dbcr_groep"
    Public Const dbcr_groeporde As String = "dbcr_groeporde"
    Public Const dbcr_nr As String = "dbcr_nr"
    Public Const dbcr_nrid As String = "dbcr_nrid"
    Public Const dbcr_nrinc As String = "dbcr_nrinc"
    Public Const dbcr_dbcrinc As String = "dbcr_dbcrinc"
    Public Const dbcr_dbcradm As String = "dbcr_dbcradm"
    Public Const dbcr_dbcrkap As String = "dbcr_dbcrkap"
    Public Const dbcr_munt As String = "dbcr_munt"
    Public Const dbcr_dttitel As String = "dbcr_dttitel"
    Public Const dbcr_com As String = "dbcr_com"
    Public Const dbcr_dbcr As String = "dbcr_dbcr"
    Public Const dbcr_dbcrcvt As String = "dbcr_dbcrcvt"
    Public Const dbcr_dbcrs As String = "dbcr_dbcrs"
    Public Const dbcr_dtafr As String = "dbcr_dtafr"
    Public Const dbcr_volgorde As String = "dbcr_volgorde"
    Public Const dbcr_regel As String = "dbcr_regel"
    Public Const dbcr_dbcrid As String = "dbcr_dbcrid"
    Public Const dbcr_dtint As String = "dbcr_dtint"
    Public Const dbcr_dbi As String = "dbcr_dbi"
    Public Const dbcr_dbis As String = "dbcr_dbis"
    Public Const dbcr_minperiode As String = "dbcr_minperiode"
    Public Const dbcr_minren As String = "dbcr_minren"
    Public Const dbcr_voorberekend As String = "dbcr_voorberekend"
    ''' <summary>
    ''' The dbcr_straf names run from strafb to strafdt, with dbcr_cn placed between strafbtwadms
    ''' and strafdt. strafbtw, strafbtwadm, strafbtws and strafbtwadms form a set where an s ending
    ''' marks the second form.
    ''' </summary>
    Public Const dbcr_strafb As String = "dbcr_strafb"
    Public Const dbcr_strafok As String = "dbcr_strafok"
    Public Const dbcr_straftabel As String = "dbcr_straftabel"
    Public Const dbcr_strafpct As String = "dbcr_strafpct"
    Public Const dbcr_strafmin As String = "dbcr_strafmin"
    Public Const dbcr_strafmax As String = "dbcr_strafmax"
    Public Const dbcr_strafadm As String = "dbcr_strafadm"
    Public Const dbcr_strafonren As String = "dbcr_strafonren"
    Public Const dbcr_strafonrenmin As String = "dbcr_strafonrenmin"
    Public Const dbcr_strafbtwvoet As String = "dbcr_strafbtwvoet"
    Public Const dbcr_strafbtw As String = "dbcr_strafbtw"
    Public Const dbcr_strafbtwadm As String = "dbcr_strafbtwadm"
    Public Const dbcr_strafbtws As String = "dbcr_strafbtws"
    Public Const dbcr_strafbtwadms As String = "dbcr_strafbtwadms"
    Public Const dbcr_cn As String = "dbcr_cn"
    Public Const dbcr_strafdt As String = "dbcr_strafdt"

    'colonnes de la table tdgroup
    Public Const tdgroup As String = "tdgroup"
    ''' <summary>
    ''' The dgr_ names belong to tdgroup and hold id, tag and code. tdosdgr and bills_dgroup reuse
    ''' the dgroup stem.
    ''' </summary>
    Public Const dgr_id As String = "dgr_id"
    Public Const dgr_tag As String = "dgr_tag"
    Public Const dgr_code As String = "dgr_code"

    'colonnes de la table tdiary
    Public Const tdiary As String = "tdiary"
    ''' <summary>
    ''' The di_ names belong to tdiary. Its is-prefixed names are split by a blank line: isinvoice
    ''' and isbegin come before it, and isxfactuur, iscontra, isstop and isxproforma come after.
    ''' </summary>
    Public Const di_id As String = "di_id"
    Public Const di_tag As String = "di_tag"
    Public Const di_name As String = "di_name"
    Public Const di_partner As String = "di_partner"
    Public Const di_diarytype As String = "di_diarytype"
    Public Const di_isinvoice As String = "di_isinvoice"
    Public Const di_isbegin As String = "di_isbegin"

    ''' <summary>
    ''' di_currency, di_ledger and di_bankp follow the blank line. di_bankp carries the stem of the
    ''' tbankp constant.
    ''' </summary>
    Public Const di_currency As String = "di_currency"
    Public Const di_ledger As String = "di_ledger"
    Public Const di_bankp As String = "di_bankp"
    Public Const di_isxfactuur As String = "di_isxfactuur"
    Public Const di_iscontra As String = "di_iscontra"
    Public Const di_isstop As String = "di_isstop"
    Public Const di_isxproforma As String = "di_isxproforma"

    'colonnes de la table tdiaryrule
    Public Const tdiaryrule As String = "tdiaryrule"
    ''' <summary>
    ''' The dr_ names belong to tdiaryrule. dr_salerule and dr_buyrule match the tsalerule and
    ''' tbuyrule stems, not trulesale and trulebuy, which are separate blocks here.
    ''' </summary>
    Public Const dr_id As String = "dr_id"
    Public Const dr_partner As String = "dr_partner"
    Public Const dr_order As String = "dr_order"
    Public Const dr_diary As String = "dr_diary"
    Public Const dr_salerule As String = "dr_salerule"
    Public Const dr_buyrule As String = "dr_buyrule"

    'colonnes de la table tdiarytype
    Public Const tdiarytype As String = "tdiarytype"
    ''' <summary>
    ''' The dt_ names belong to tdiarytype and hold id, tag and code. di_diarytype above carries
    ''' this table's stem.
    ''' </summary>
    Public Const dt_id As String = "dt_id"
    Public Const dt_tag As String = "dt_tag"
    Public Const dt_code As String = "dt_code"

    'colonnes de la table tdint
    Public Const tdint As String = "tdint"
    ''' <summary>
    ''' The dint_ names belong to tdint. dint_dtb/dint_dte and dint_dbi/dint_dbis come in pairs, and
    ''' dint_minperiode and dint_minren reuse the suffixes of dbcr_minperiode and dbcr_minren.
    ''' </summary>
    Public Const dint_id As String = "dint_id"
    Public Const dint_userid As String = "dint_userid"
    Public Const dint_dbcrid As String = "dint_dbcrid"
    Public Const dint_dtb As String = "dint_dtb"
    Public Const dint_dte As String = "dint_dte"
    Public Const dint_dagen As String = "dint_dagen"
    Public Const dint_op As String = "dint_op"
    Public Const dint_vt As String = "dint_vt"
    Public Const dint_naam As String = "dint_naam"
    Public Const dint_dbi As String = "dint_dbi"
    Public Const dint_dbis As String = "dint_dbis"
    Public Const dint_dbkap As String = "dint_dbkap"
    Public Const dint_kapinterval As String = "dint_kapinterval"
    Public Const dint_kapdagen As String = "dint_kapdagen"
    Public Const dint_minperiode As String = "dint_minperiode"
    Public Const dint_minren As String = "dint_minren"
    Public Const dint_dtkap As String = "dint_dtkap"

    'colonnes de la table tdoscheck
    Public Const tdoscheck As String = "tdoscheck"
    ''' <summary>
    ''' The dc_ names belong to tdoscheck and are declared with by, date and done before the id.
    ''' dc_doschecklist carries the stem of the tdoschecklist constant below.
    ''' </summary>
    Public Const dc_by As String = "dc_by"
    Public Const dc_date As String = "dc_date"
    Public Const dc_done As String = "dc_done"
    Public Const dc_id As String = "dc_id"
    Public Const dc_dossier As String = "dc_dossier"
    Public Const dc_doschecklist As String = "dc_doschecklist"
    Public Const dc_memo As String = "dc_memo"

    'colonnes de la table tdoschecklist
    Public Const tdoschecklist As String = "tdoschecklist"
    ''' <summary>
    ''' The dcl_ names for tdoschecklist begin here with dcl_id and dcl_tag.
    ''' </summary>
    Public Const dcl_id As String = "dcl_id"
    Public Const dcl_tag As String = "dcl_tag"
    Public Const dc_result As String = "dc_result"

    'colonnes de la table tdog
    Public Const tdog As String = "tdog"
    ''' <summary>
    ''' The dog_ names belong to tdog. Many values are "dog_" followed by the value of another table
    ''' constant in this class; for example, dog_tperson equals "dog_" &amp; tperson. The x- and
    ''' m-prefixed suffixes (xbok, xcompta, mcompta1 and so on) match no table constant here.
    ''' </summary>
    Public Const dog_id = "dog_id"
    Public Const dog_tag = "dog_tag"
    Public Const dog_tagenda As String = "dog_tagenda"
    Public Const dog_tbilcat As String = "dog_tbilcat"
    Public Const dog_tbildam As String = "dog_tbildam"
    Public Const dog_tbildos As String = "dog_tbildos"
    Public Const dog_tbilren As String = "dog_tbilren"
    Public Const dog_tbilway As String = "dog_tbilway"
    Public Const dog_tcategory As String = "dog_tcategory"
    Public Const dog_tcity As String = "dog_tcity"
    Public Const dog_tcountry As String = "dog_tcountry"
    Public Const dog_tcurrency As String = "dog_tcurrency"
    Public Const dog_tdgroup As String = "dog_tdgroup"
    Public Const dog_tdog As String = "dog_tdog"
    Public Const dog_tdossier As String = "dog_tdossier"
    Public Const dog_tform As String = "dog_tform"
    Public Const dog_tgroup As String = "dog_tgroup"
    Public Const dog_tlanguage As String = "dog_tlanguage"
    Public Const dog_tperson As String = "dog_tperson"
    Public Const dog_tprofession As String = "dog_tprofession"
    Public Const dog_trelation As String = "dog_trelation"
    Public Const dog_tresidence As String = "dog_tresidence"
    Public Const dog_tstaff As String = "dog_tstaff"
    Public Const dog_ttask As String = "dog_ttask"
    Public Const dog_ttitle As String = "dog_ttitle"
    Public Const dog_tvaria As String = "dog_tvaria"
    Public Const dog_twk As String = "dog_twk"
    Public Const dog_xbok As String = "dog_xbok"
    Public Const dog_xcompta As String = "dog_xcompta"
    Public Const dog_xconfig As String = "dog_xconfig"
    Public Const dog_xfactuur As String = "dog_xfactuur"
    Public Const dog_xfix As String = "dog_xfix"
    Public Const dog_xrol As String = "dog_xrol"
    Public Const dog_xwll As String = "dog_xwll"
    Public Const dog_xwop As String = "dog_xwop"
    Public Const dog_tfamat As String = "dog_tfamat"
    Public Const dog_tquid As String = "dog_tquid"
    Public Const dog_tjargon As String = "dog_tjargon"
    Public Const dog_tmal As String = "dog_tmal"
    Public Const dog_tpartner As String = "dog_tpartner"
    Public Const dog_tray As String = "dog_tray"
    Public Const dog_tvast As String = "dog_tvast"
    Public Const dog_xfinan As String = "dog_xfinan"
    Public Const dog_xfixrex As String = "dog_xfixrex"
    Public Const dog_xprestl As String = "dog_xprestl"
    Public Const dog_xbanking As String = "dog_xbanking"
    Public Const dog_thotlib As String = "dog_thotlib"
    Public Const dog_xfixvox As String = "dog_xfixvox"
    ''' <summary>
    ''' dog_mcompta1 to dog_mcompta4 are numbered, while dog_mcomptas, dog_mcomptab, dog_mcomptaf
    ''' and dog_mcomptad end in letters. The two forms are separate names.
    ''' </summary>
    Public Const dog_mcompta1 As String = "dog_mcompta1"
    Public Const dog_mcompta2 As String = "dog_mcompta2"
    Public Const dog_mcompta3 As String = "dog_mcompta3"
    Public Const dog_mcompta4 As String = "dog_mcompta4"
    Public Const dog_mcomptas As String = "dog_mcomptas"
    Public Const dog_mcomptab As String = "dog_mcomptab"
    Public Const dog_mcomptaf As String = "dog_mcomptaf"
    Public Const dog_mcomptad As String = "dog_mcomptad"
    Public Const dog_mdosmodfam As String = "dog_mdosmodfam"
    ''' <summary>
    ''' dog_ttype1 to dog_ttype5 each equal "dog_" &amp; the matching ttype constant. For example,
    ''' "dog_ttype" &amp; 3 gives "dog_ttype3".
    ''' </summary>
    Public Const dog_ttype1 As String = "dog_ttype1"
    Public Const dog_ttype2 As String = "dog_ttype2"
    Public Const dog_ttype3 As String = "dog_ttype3"
    Public Const dog_ttype4 As String = "dog_ttype4"
    Public Const dog_ttype5 As String = "dog_ttype5"
    Public Const dog_xoutlook1 As String = "dog_xoutlook1"
    Public Const dog_xfacf6 As String = "dog_xfacf6"
    Public Const dog_xfacf9 As String = "dog_xfacf9"
    Public Const dog_dmssettings As String = "dog_dmssettings"

    'colonnes de la table tdosdgr
    Public Const tdosdgr As String = "tdosdgr"
    ''' <summary>
    ''' The dosdgr_ names belong to tdosdgr. dosdgr_dossier and dosdgr_dgroup carry the stems of
    ''' tdossier and tdgroup, with dosdgr_order between them.
    ''' </summary>
    Public Const dosdgr_id As String = "dosdgr_id"
    Public Const dosdgr_dossier As String = "dosdgr_dossier"
    Public Const dosdgr_order As String = "dosdgr_order"
    Public Const dosdgr_dgroup As String = "dosdgr_dgroup"

    'colonnes de la table tdosdos
    Public Const tdosdos As String = "tdosdos"
    ''' <summary>
    ''' The dosdos_ names belong to tdosdos. dosdos_dossier and dosdos_todossier share a stem, the
    ''' second prefixed with to.
    ''' </summary>
    Public Const dosdos_id As String = "dosdos_id"
    Public Const dosdos_order As String = "dosdos_order"
    Public Const dosdos_dossier As String = "dosdos_dossier"
    Public Const dosdos_todossier As String = "dosdos_todossier"
    Public Const dosdos_memo1 As String = "dosdos_memo1"

    'colonnes de la table tdospre
    Public Const tdospre As String = "tdospre"
    ''' <summary>
    ''' The dospre_ names belong to tdospre. dospre_prescription matches dos_prescription under
    ''' tdossier, and dospre_begin and dospre_end precede the numbered runs.
    ''' </summary>
    Public Const dospre_id As String = "dospre_id"
    Public Const dospre_prescription As String = "dospre_prescription"
    Public Const dospre_dossier As String = "dospre_dossier"
    Public Const dospre_begin As String = "dospre_begin"
    Public Const dospre_end As String = "dospre_end"
    Public Const dospre_reporting As String = "dospre_reporting"
    ''' <summary>
    ''' The nature, begin, end and memo names repeat for 1 to 5 in that order, so "dospre_" &amp;
    ''' part &amp; n covers all twenty. For example, n = 4 with part "end" gives "dospre_end4".
    ''' </summary>
    Public Const dospre_nature1 As String = "dospre_nature1"
    Public Const dospre_begin1 As String = "dospre_begin1"
    Public Const dospre_end1 As String = "dospre_end1"
    Public Const dospre_memo1 As String = "dospre_memo1"
    Public Const dospre_nature2 As String = "dospre_nature2"
    Public Const dospre_begin2 As String = "dospre_begin2"
    Public Const dospre_end2 As String = "dospre_end2"
    Public Const dospre_memo2 As String = "dospre_memo2"
    Public Const dospre_nature3 As String = "dospre_nature3"
    Public Const dospre_begin3 As String = "dospre_begin3"
    Public Const dospre_end3 As String = "dospre_end3"
    Public Const dospre_memo3 As String = "dospre_memo3"
    Public Const dospre_nature4 As String = "dospre_nature4"
    Public Const dospre_begin4 As String = "dospre_begin4"
    Public Const dospre_end4 As String = "dospre_end4"
    Public Const dospre_memo4 As String = "dospre_memo4"
    Public Const dospre_nature5 As String = "dospre_nature5"
    Public Const dospre_begin5 As String = "dospre_begin5"
    Public Const dospre_end5 As String = "dospre_end5"
    Public Const dospre_memo5 As String = "dospre_memo5"

    'colonnes de la table tdossier
    Public Const tdossier As String = "tdossier"
    ''' <summary>
    ''' The dos_ names belong to tdossier. dos_betaler, dos_oldbetaler and dos_clbetaler use old and
    ''' cl prefixes in the same way as age_payer, age_oldpayer and age_clpayer in the agenda block.
    ''' </summary>
    Public Const dos_id As String = "dos_id"
    Public Const dos_tag As String = "dos_tag"
    Public Const dos_old As String = "dos_old"
    Public Const dos_name As String = "dos_name"
    Public Const dos_reference As String = "dos_reference"
    Public Const dos_office As String = "dos_office"
    Public Const dos_language As String = "dos_language"
    Public Const dos_court As String = "dos_court"
    Public Const dos_rollnumber As String = "dos_rollnumber"
    Public Const dos_rollbegindate As String = "dos_rollbegindate"
    Public Const dos_rolldate As String = "dos_rolldate"
    Public Const dos_dominus As String = "dos_dominus"
    Public Const dos_betaler As String = "dos_betaler"
    Public Const dos_performer As String = "dos_performer"
    Public Const dos_memo1 As String = "dos_memo1"
    Public Const dos_memo2 As String = "dos_memo2"
    Public Const dos_openingdate As String = "dos_openingdate"
    Public Const dos_closingdate As String = "dos_closingdate"
    Public Const dos_closingtype As String = "dos_closingtype"
    Public Const dos_reopeningdate As String = "dos_reopeningdate"
    Public Const dos_value As String = "dos_value"
    Public Const dos_received As String = "dos_received"
    Public Const dos_payed As String = "dos_payed"
    Public Const dos_vatcode As String = "dos_vatcode"
    Public Const dos_speciality As String = "dos_speciality"
    Public Const dos_balance As String = "dos_balance"
    Public Const dos_eurobalance As String = "dos_eurobalance"
    Public Const dos_createwho As String = "dos_createwho"
    Public Const dos_createdate As String = "dos_createdate"
    Public Const dos_modifywho As String = "dos_modifywho"
    Public Const dos_modifydate As String = "dos_modifydate"
    Public Const dos_chamber As String = "dos_chamber"
    Public Const dos_ridvast As String = "dos_ridvast"
    Public Const dos_origin As String = "dos_origin"
    Public Const dos_bopay As String = "dos_bopay"
    Public Const dos_vatactivity As String = "dos_vatactivity"
    Public Const dos_ridmother As String = "dos_ridmother"
    Public Const dos_bolbokmam As String = "dos_bolbokmam"
    Public Const dos_pervat As String = "dos_pervat"
    Public Const dos_offices As String = "dos_offices"
    Public Const dos_conflict As String = "dos_conflict"
    Public Const dos_staffx As String = "dos_staffx"
    ''' <summary>
    ''' dos_type1 to dos_type5 share the 1 to 5 numbering of bills_type1 to bills_type5 and of the
    ''' ttype1 to ttype5 constants.
    ''' </summary>
    Public Const dos_type1 As String = "dos_type1"
    Public Const dos_type2 As String = "dos_type2"
    Public Const dos_type3 As String = "dos_type3"
    Public Const dos_type4 As String = "dos_type4"
    Public Const dos_type5 As String = "dos_type5"

    ''' <summary>
    ''' dos_rollend joins dos_rollnumber, dos_rollbegindate and dos_rolldate from earlier in the
    ''' block, so the roll stem is split across two places.
    ''' </summary>
    Public Const dos_rollend As String = "dos_rollend"
    Public Const dos_intern As String = "dos_intern"
    Public Const dos_import As String = "dos_import"
    Public Const dos_datetime As String = "dos_datetime"
    Public Const dos_memo3 As String = "dos_memo3"
    Public Const dos_memo4 As String = "dos_memo4"
    Public Const dos_template As String = "dos_template"

    ''' <summary>
    ''' dos_budget and dos_budgetpct begin a group that also holds dos_prescription and
    ''' dos_presextended. dos_prescription carries the stem of the tprescription constant.
    ''' </summary>
    Public Const dos_budget As String = "dos_budget"
    Public Const dos_budgetpct As String = "dos_budgetpct"
    Public Const dos_prescription As String = "dos_prescription"
    Public Const dos_presextended As String = "dos_presextended"
    Public Const dos_contributor As String = "dos_contributor"
    Public Const dos_sector As String = "dos_sector"
    Public Const dos_maxtime As String = "dos_maxtime"
    Public Const dos_partner As String = "dos_partner"
    Public Const dos_oldbetaler As String = "dos_oldbetaler"
    Public Const dos_clbetaler As String = "dos_clbetaler"
    Public Const dos_stopag As String = "dos_stopag"
    Public Const dos_archlocation As String = "dos_archlocation"
    Public Const dos_archnumber As String = "dos_archnumber"
    Public Const dos_archdate As String = "dos_archdate"

    ''' <summary>
    ''' dos_pf and the names that extend it (pfcreatewho, pfend, pfmodifywho, pfstart) are listed
    ''' alphabetically, not grouped with the other create and modify names. age_pf in the agenda
    ''' block uses the same pf suffix.
    ''' </summary>
    Public Const dos_pf As String = "dos_pf"
    Public Const dos_pfcreatewho As String = "dos_pfcreatewho"
    Public Const dos_pfend As String = "dos_pfend"
    Public Const dos_pfmodifywho As String = "dos_pfmodifywho"
    Public Const dos_pfstart As String = "dos_pfstart"

    'colonnes de la table tdossierhistory
    Public Const tdossierhistory As String = "tdossierhistory"
    ''' <summary>
    ''' The dh_ names belong to tdossierhistory. The p series (ps, pb, pf, pt, po) and the y series
    ''' (ys, yb, yf, yt, yo) use the same second letters in the same order.
    ''' </summary>
    Public Const dh_id As String = "dh_id"
    Public Const dh_partner As String = "dh_partner"
    Public Const dh_dossier As String = "dh_dossier"
    Public Const dh_itemlawer As String = "dh_itemlawer"
    Public Const dh_person As String = "dh_person"
    Public Const dh_date As String = "dh_date"
    Public Const dh_bookdate As String = "dh_bookdate"
    Public Const dh_type As String = "dh_type"
    Public Const dh_ref As String = "dh_ref"
    Public Const dh_ps As String = "dh_ps"
    Public Const dh_pb As String = "dh_pb"
    Public Const dh_pf As String = "dh_pf"
    Public Const dh_pt As String = "dh_pt"
    Public Const dh_po As String = "dh_po"
    Public Const dh_ys As String = "dh_ys"
    Public Const dh_yb As String = "dh_yb"
    Public Const dh_yf As String = "dh_yf"
    Public Const dh_yt As String = "dh_yt"
    Public Const dh_yo As String = "dh_yo"
    Public Const dh_destinate As String = "dh_destinate"
    Public Const dh_number As String = "dh_number"
    Public Const dh_numberimpu As String = "dh_numberimpu"
    Public Const dh_tag As String = "dh_tag"
    Public Const dh_name As String = "dh_name"
    Public Const dh_bank As String = "dh_bank"
    Public Const dh_mutationsale As String = "dh_mutationsale"
    Public Const dh_mutationbuy As String = "dh_mutationbuy"
    Public Const dh_payment As String = "dh_payment"
    Public Const dh_period As String = "dh_period"
    Public Const dh_page As String = "dh_page"
    Public Const dh_order As String = "dh_order"
    ''' <summary>
    ''' dh_s1 to dh_s5 are numbered without padding, like hd_s1 to hd_s5 in thistorydossier. For
    ''' example, "dh_s" &amp; 5 gives "dh_s5".
    ''' </summary>
    Public Const dh_s1 As String = "dh_s1"
    Public Const dh_s2 As String = "dh_s2"
    Public Const dh_s3 As String = "dh_s3"
    Public Const dh_s4 As String = "dh_s4"
    Public Const dh_s5 As String = "dh_s5"

    'colonnes de la table tdosfavorite
    Public Const tdosfavorite As String = "tdosfavorite"
    ''' <summary>
    ''' The dosfav_ names belong to tdosfavorite and hold an id and a user.
    ''' </summary>
    Public Const dosfav_id As String = "dosfav_id"
    Public Const dosfav_user As String = "dosfav_user"

    'colonnes de la table tdosvar
    Public Const tdosvar As String = "tdosvar"
    ''' <summary>
    ''' The dosvar_ suffixes for tdosvar (id, dossier, order, varia, item) are the pervar_ list for
    ''' tpervar, with dossier in the place of person.
    ''' </summary>
    Public Const dosvar_id As String = "dosvar_id"
    Public Const dosvar_dossier As String = "dosvar_dossier"
    Public Const dosvar_order As String = "dosvar_order"
    Public Const dosvar_varia As String = "dosvar_varia"
    Public Const dosvar_item As String = "dosvar_item"

    'colonnes de la table tdosweb
    Public Const tdosweb As String = "tdosweb"
    ''' <summary>
    ''' The dosweb_ names belong to tdosweb. dosweb_url, dosweb_user and dosweb_pwd are only column
    ''' names and hold no data themselves.
    ''' </summary>
    Public Const dosweb_id As String = "dosweb_id"
    Public Const dosweb_dossier As String = "dosweb_dossier"
    Public Const dosweb_tag As String = "dosweb_tag"
    Public Const dosweb_loc As String = "dosweb_loc"
    Public Const dosweb_url As String = "dosweb_url"
    Public Const dosweb_user As String = "dosweb_user"
    Public Const dosweb_pwd As String = "dosweb_pwd"
    Public Const dosweb_fees As String = "dosweb_fees"

    ''' <summary>
    ''' temail follows the tdosweb names directly. Its columns use the short em_ prefix rather than
    ''' a longer stem of the table name.
    ''' </summary>
    Public Const temail As String = "temail"
    ''' <summary>
    ''' em_senton shares its suffix with agedoc_senton in the tagedoc block.
    ''' </summary>
    Public Const em_id As String = "em_id"
    Public Const em_dossier As String = "em_dossier"
    Public Const em_file As String = "em_file"
    Public Const em_createdate As String = "em_createdate"
    Public Const em_createwho As String = "em_createwho"
    Public Const em_senton As String = "em_senton"

    'colonnes de la table tfacqur
    Public Const tfacqur As String = "tfacqur"
    ''' <summary>
    ''' The facqur_ names belong to tfacqur. facqur_ridkid and facqur_ridboy use the rid form, and
    ''' facqur_exempted shares its suffix with mu_exempted and tascou_exempted.
    ''' </summary>
    Public Const facqur_id As String = "facqur_id"
    Public Const facqur_ridkid As String = "facqur_ridkid"
    Public Const facqur_ridboy As String = "facqur_ridboy"
    Public Const facqur_typcat As String = "facqur_typcat"
    Public Const facqur_valfax As String = "facqur_valfax"
    Public Const facqur_fotvat As String = "facqur_fotvat"
    Public Const facqur_officep As String = "facqur_officep"
    Public Const facqur_exempted As String = "facqur_exempted"

    'colonnes de la table tfamat
    Public Const tfamat As String = "tfamat"
    ''' <summary>
    ''' The fam_ names belong to tfamat. fam_tip and fam_siztip both end in tip, and fam_miccat and
    ''' fam_micboy share the mic stem.
    ''' </summary>
    Public Const fam_id As String = "fam_id"
    Public Const fam_tag As String = "fam_tag"
    Public Const fam_tip As String = "fam_tip"
    Public Const fam_file As String = "fam_file"
    Public Const fam_siztip As String = "fam_siztip"
    Public Const fam_miccat As String = "fam_miccat"
    Public Const fam_micboy As String = "fam_micboy"

    'colonnes de la table tfheader
    Public Const tfheader As String = "tfheader"
    ''' <summary>
    ''' The fh_ names belong to tfheader. The amounts come as two parallel letter series, d and c,
    ''' each with bval, eval, cr, db and tot after the letter: fh_dbval to fh_dtot and fh_cbval to
    ''' fh_ctot.
    ''' </summary>
    Public Const fh_id As String = "fh_id"
    Public Const fh_partner As String = "fh_partner"
    Public Const fh_financialyear As String = "fh_financialyear"
    Public Const fh_diary As String = "fh_diary"
    Public Const fh_yeardiary As String = "fh_yeardiary"
    Public Const fh_bookdate As String = "fh_bookdate"
    Public Const fh_number As String = "fh_number"
    Public Const fh_date As String = "fh_date"
    Public Const fh_period As String = "fh_period"
    Public Const fh_session As String = "fh_session"
    Public Const fh_dbval As String = "fh_dbval"
    Public Const fh_deval As String = "fh_deval"
    Public Const fh_dcr As String = "fh_dcr"
    Public Const fh_ddb As String = "fh_ddb"
    Public Const fh_dtot As String = "fh_dtot"
    Public Const fh_cbval As String = "fh_cbval"
    Public Const fh_ceval As String = "fh_ceval"
    Public Const fh_ccr As String = "fh_ccr"
    Public Const fh_cdb As String = "fh_cdb"
    Public Const fh_ctot As String = "fh_ctot"
    Public Const fh_processed As String = "fh_processed"
    Public Const fh_vatprocessed As String = "fh_vatprocessed"
    Public Const fh_createwho As String = "fh_createwho"
    Public Const fh_createdate As String = "fh_createdate"
    Public Const fh_modifywho As String = "fh_modifywho"
    Public Const fh_modifydate As String = "fh_modifydate"
    Public Const fh_datetime As String = "fh_datetime"
    ''' <summary>
    ''' fh_codafile, fh_codalinenumber and fh_codanumber share the coda stem with the fm_coda names
    ''' in the tfmut block and with the tcodafamilie constant.
    ''' </summary>
    Public Const fh_codafile As String = "fh_codafile"
    Public Const fh_codalinenumber As String = "fh_codalinenumber"
    Public Const fh_codanumber As String = "fh_codanumber"
    Public Const fh_batch As String = "fh_batch"

    'colonnes de la table tfinancial
    Public Const tfinancial As String = "tfinancial"
    ''' <summary>
    ''' The fi_ names belong to tfinancial. Its d, p and y series follow the fh_ pattern, each with
    ''' bval, eval, cr, db and tot after the letter.
    ''' </summary>
    Public Const fi_id As String = "fi_id"
    Public Const fi_yeardiary As String = "fi_yeardiary"
    Public Const fi_bookdate As String = "fi_bookdate"
    Public Const fi_number As String = "fi_number"
    Public Const fi_date As String = "fi_date"
    Public Const fi_period As String = "fi_period"
    Public Const fi_session As String = "fi_session"
    Public Const fi_dbval As String = "fi_dbval"
    Public Const fi_deval As String = "fi_deval"
    Public Const fi_dcr As String = "fi_dcr"
    Public Const fi_ddb As String = "fi_ddb"
    Public Const fi_dtot As String = "fi_dtot"
    Public Const fi_pbval As String = "fi_pbval"
    Public Const fi_peval As String = "fi_peval"
    Public Const fi_pcr As String = "fi_pcr"
    Public Const fi_pdb As String = "fi_pdb"
    Public Const fi_ptot As String = "fi_ptot"
    Public Const fi_ybval As String = "fi_ybval"
    Public Const fi_yeval As String = "fi_yeval"
    Public Const fi_ycr As String = "fi_ycr"
    Public Const fi_ydb As String = "fi_ydb"
    Public Const fi_ytot As String = "fi_ytot"
    Public Const fi_processed As String = "fi_processed"
    Public Const fi_vatprocessed As String = "fi_vatprocessed"
    Public Const fi_createwho As String = "fi_createwho"
    Public Const fi_createdate As String = "fi_createdate"
    Public Const fi_modifywho As String = "fi_modifywho"
    Public Const fi_modifydate As String = "fi_modifydate"

    'colonnes de la table tfinancialrule
    Public Const tfinancialrule As String = "tfinancialrule"
    ''' <summary>
    ''' The fr_ names belong to tfinancialrule. It has both fr_rulebuy and fr_rulesale, whereas br_
    ''' and sr_ each carry one of the two.
    ''' </summary>
    Public Const fr_id As String = "fr_id"
    Public Const fr_partner As String = "fr_partner"
    Public Const fr_tag As String = "fr_tag"
    Public Const fr_ledger As String = "fr_ledger"
    Public Const fr_rulebuy As String = "fr_rulebuy"
    Public Const fr_rulesale As String = "fr_rulesale"

    'colonnes de la table tfinancialyear
    Public Const tfinancialyear As String = "tfinancialyear"
    ''' <summary>
    ''' The fy_ names belong to tfinancialyear. fy_closed and fy_programclosed are separate names,
    ''' and the report names (reportledger, reportyear, reportdate, reportsession) are grouped
    ''' together.
    ''' </summary>
    Public Const fy_id As String = "fy_id"
    Public Const fy_partner As String = "fy_partner"
    Public Const fy_year As String = "fy_year"
    Public Const fy_begindate As String = "fy_begindate"
    Public Const fy_enddate As String = "fy_enddate"
    Public Const fy_periods As String = "fy_periods"
    Public Const fy_lastperiod As String = "fy_lastperiod"
    Public Const fy_reportledger As String = "fy_reportledger"
    Public Const fy_reportyear As String = "fy_reportyear"
    Public Const fy_reportdate As String = "fy_reportdate"
    Public Const fy_reportsession As String = "fy_reportsession"
    Public Const fy_closed As String = "fy_closed"
    Public Const fy_journal As String = "fy_journal"
    Public Const fy_programclosed As String = "fy_programclosed"

    'colonnes de la table tfiscperiod
    Public Const tfiscperiod As String = "tfiscperiod"
    ''' <summary>
    ''' The fp_ names belong to tfiscperiod. fp_closed matches fy_closed, and fp_vatperiod,
    ''' fp_vatdate and fp_vatdateclosed extend the vat stem.
    ''' </summary>
    Public Const fp_id As String = "fp_id"
    Public Const fp_financialyear As String = "fp_financialyear"
    Public Const fp_period As String = "fp_period"
    Public Const fp_startdate As String = "fp_startdate"
    Public Const fp_enddate As String = "fp_enddate"
    Public Const fp_closed As String = "fp_closed"
    Public Const fp_vatperiod As String = "fp_vatperiod"
    Public Const fp_vatdate As String = "fp_vatdate"
    Public Const fp_vatdateclosed As String = "fp_vatdateclosed"

    'colonnes de la table tfmut
    Public Const tfmut As String = "tfmut"
    ''' <summary>
    ''' The fm_ names belong to tfmut. fm_pval, fm_dval, fm_hval and fm_cval are single-letter
    ''' series names. fm_impu, fm_climpu, fm_spimpu, fm_impuv5 and fm_impusession all contain impu.
    ''' </summary>
    Public Const fm_id As String = "fm_id"
    Public Const fm_fheader As String = "fm_fheader"
    Public Const fm_order As String = "fm_order"
    Public Const fm_page As String = "fm_page"
    Public Const fm_date As String = "fm_date"
    Public Const fm_vdate As String = "fm_vdate"
    Public Const fm_currency As String = "fm_currency"
    Public Const fm_rate As String = "fm_rate"
    Public Const fm_pval As String = "fm_pval"
    Public Const fm_dval As String = "fm_dval"
    Public Const fm_hval As String = "fm_hval"
    Public Const fm_cval As String = "fm_cval"
    Public Const fm_ledger As String = "fm_ledger"
    Public Const fm_client As String = "fm_client"
    Public Const fm_sale As String = "fm_sale"
    Public Const fm_supplier As String = "fm_supplier"
    Public Const fm_buy As String = "fm_buy"
    Public Const fm_itemlawer As String = "fm_itemlawer"
    Public Const fm_dossier As String = "fm_dossier"
    Public Const fm_person As String = "fm_person"
    Public Const fm_ref As String = "fm_ref"
    Public Const fm_impu As String = "fm_impu"
    Public Const fm_report As String = "fm_report"
    Public Const fm_climpu As String = "fm_climpu"
    Public Const fm_spimpu As String = "fm_spimpu"
    Public Const fm_impuv5 As String = "fm_impuv5"
    Public Const fm_person1 As String = "fm_person1"
    Public Const fm_office As String = "fm_office"
    Public Const fm_bh As String = "fm_bh"
    Public Const fm_split As String = "fm_split"
    Public Const fm_splitbet As String = "fm_splitbet"
    Public Const fm_div As String = "fm_div"
    Public Const fm_impusession As String = "fm_impusession"
    Public Const fm_pay As String = "fm_pay"
    ''' <summary>
    ''' fm_codacom, fm_codafam, fm_codainf, fm_codaseqnum, fm_codadetail and fm_codaglobal form the
    ''' coda group, with fm_refpay breaking the run between codaseqnum and codadetail.
    ''' </summary>
    Public Const fm_codacom As String = "fm_codacom"
    Public Const fm_codafam As String = "fm_codafam"
    Public Const fm_codainf As String = "fm_codainf"
    Public Const fm_codaseqnum As String = "fm_codaseqnum"
    Public Const fm_refpay As String = "fm_refpay"
    Public Const fm_codadetail As String = "fm_codadetail"
    Public Const fm_codaglobal As String = "fm_codaglobal"
    Public Const fm_agebill As String = "fm_agebill"

    'colonnes de la table tform
    Public Const tform As String = "tform"
    ''' <summary>
    ''' The for_ names belong to tform. for_resdagv shares its suffix with per_resdagv under
    ''' tperson, and for_residence carries the stem of tresidence.
    ''' </summary>
    Public Const for_id As String = "for_id"
    Public Const for_tag As String = "for_tag"
    Public Const for_sex As String = "for_sex"
    Public Const for_title As String = "for_title"
    Public Const for_residence As String = "for_residence"
    Public Const for_plural As String = "for_plural"
    Public Const for_code As String = "for_code"
    Public Const for_resdagv As String = "for_resdagv"

    'colonnes de la table tfus
    Public Const tfus As String = "tfus"
    ''' <summary>
    ''' The fus_ names belong to tfus. fus_id1 to fus_id4 are numbered extensions of fus_id and are
    ''' distinct names from it.
    ''' </summary>
    Public Const fus_id As String = "fus_id"
    Public Const fus_nic As String = "fus_nic"
    Public Const fus_day As String = "fus_day"
    Public Const fus_tim As String = "fus_tim"
    Public Const fus_kid As String = "fus_kid"
    Public Const fus_ray As String = "fus_ray"
    Public Const fus_xec As String = "fus_xec"
    Public Const fus_id1 As String = "fus_id1"
    Public Const fus_id2 As String = "fus_id2"
    Public Const fus_id3 As String = "fus_id3"
    Public Const fus_id4 As String = "fus_id4"

    'colonnes de la table tgroup
    Public Const tgroup As String = "tgroup"
    ''' <summary>
    ''' The gro_ names belong to tgroup. gro_dossier ends the list, a suffix that rel_dossier and
    ''' var_dossier also use.
    ''' </summary>
    Public Const gro_id As String = "gro_id"
    Public Const gro_tag As String = "gro_tag"
    Public Const gro_code As String = "gro_code"
    Public Const gro_dossier As String = "gro_dossier"

    'colonnes de la table tgut
    Public Const tgut As String = "tgut"
    ''' <summary>
    ''' The gut_ names belong to tgut. gut_daygen and gut_timgen share the gen ending, the same
    ''' day/tim split seen in ray_logday/ray_logtim and fus_day/fus_tim.
    ''' </summary>
    Public Const gut_id As String = "gut_id"
    Public Const gut_spid As String = "gut_spid"
    Public Const gut_namray As String = "gut_namray"
    Public Const gut_namkid As String = "gut_namkid"
    Public Const gut_namxec As String = "gut_namxec"
    Public Const gut_daygen As String = "gut_daygen"
    Public Const gut_timgen As String = "gut_timgen"
    Public Const gut_sqltim As String = "gut_sqltim"

    'colonnes de la table theader
    Public Const theader As String = "theader"
    ''' <summary>
    ''' The he_ names belong to theader. he_client and he_supplier sit side by side, as do
    ''' he_isinvoice and he_isprovision, which bu_ and sa_ also have.
    ''' </summary>
    Public Const he_id As String = "he_id"
    Public Const he_partner As String = "he_partner"
    Public Const he_financialyear As String = "he_financialyear"
    Public Const he_diary As String = "he_diary"
    Public Const he_yeardiary As String = "he_yeardiary"
    Public Const he_isinvoice As String = "he_isinvoice"
    Public Const he_isprovision As String = "he_isprovision"
    Public Const he_bookdate As String = "he_bookdate"
    Public Const he_number As String = "he_number"
    Public Const he_date As String = "he_date"

    ''' <summary>
    ''' he_period to he_currency continue the list after a blank line. he_toexhort and he_exhorted
    ''' match sa_toexhort and sa_exhorted under tsale.
    ''' </summary>
    Public Const he_period As String = "he_period"
    Public Const he_session As String = "he_session"
    Public Const he_client As String = "he_client"
    Public Const he_supplier As String = "he_supplier"
    Public Const he_term As String = "he_term"
    Public Const he_expire As String = "he_expire"
    Public Const he_discountpay As String = "he_discountpay"
    Public Const he_toexhort As String = "he_toexhort"
    Public Const he_exhorted As String = "he_exhorted"
    Public Const he_reference As String = "he_reference"
    Public Const he_refpay As String = "he_refpay"
    Public Const he_dossier As String = "he_dossier"
    Public Const he_person As String = "he_person"
    Public Const he_currency As String = "he_currency"

    ''' <summary>
    ''' he_itotal and he_rate form a short group between blank lines. Unlike bu_irate and sa_irate,
    ''' the rate name here has no i letter.
    ''' </summary>
    Public Const he_itotal As String = "he_itotal"
    Public Const he_rate As String = "he_rate"

    ''' <summary>
    ''' he_volume, he_vatno, he_vatp and he_vatd carry no series letter, whereas bu_ has the same
    ''' suffixes as ivolume, ivatno, ivatp and ivatd.
    ''' </summary>
    Public Const he_volume As String = "he_volume"
    Public Const he_vatno As String = "he_vatno"
    Public Const he_vatp As String = "he_vatp"
    Public Const he_vatd As String = "he_vatd"


    ''' <summary>
    ''' he_total and he_balance open the next group, and he_code1 to he_code5 follow the same
    ''' numbering as bu_code1 to bu_code5.
    ''' </summary>
    Public Const he_total As String = "he_total"
    Public Const he_balance As String = "he_balance"
    Public Const he_processed As String = "he_processed"
    Public Const he_vatprocessed As String = "he_vatprocessed"
    Public Const he_code1 As String = "he_code1"
    Public Const he_code2 As String = "he_code2"
    Public Const he_code3 As String = "he_code3"
    Public Const he_code4 As String = "he_code4"
    Public Const he_code5 As String = "he_code5"
    Public Const he_createwho As String = "he_createwho"
    Public Const he_createdate As String = "he_createdate"
    Public Const he_modifywho As String = "he_modifywho"
    Public Const he_modifydate As String = "he_modifydate"

    ''' <summary>
    ''' he_impuv5 and he_facimpu match mu_impuv5 and mu_facimpu in the tmut block. he_billheader,
    ''' he_billheaderclient, he_billprovision and he_billcreditnote carry the stems of the billing
    ''' table constants.
    ''' </summary>
    Public Const he_impuv5 As String = "he_impuv5"
    Public Const he_facimpu As String = "he_facimpu"
    Public Const he_refbank As String = "he_refbank"
    Public Const he_datetime As String = "he_datetime"
    Public Const he_buyaccepted As String = "he_buyaccepted"
    Public Const he_memo As String = "he_memo"
    Public Const he_billheader As String = "he_billheader"
    Public Const he_billheaderclient As String = "he_billheaderclient"
    Public Const he_billprovision As String = "he_billprovision"
    Public Const he_billcreditnote As String = "he_billcreditnote"
    Public Const he_batch As String = "he_batch"
    Public Const he_address As String = "he_address"
    Public Const he_filename As String = "he_filename"

    'colonnes de la table thistorydossier
    Public Const thistorydossier As String = "thistorydossier"
    ''' <summary>
    ''' The hd_ names belong to thistorydossier. They match dh_ except that hd_ has no y series,
    ''' uses mutsale, mutbuy and fmut where dh_ has mutationsale, mutationbuy and payment, and adds
    ''' hd_header and hd_doctype.
    ''' </summary>
    Public Const hd_id As String = "hd_id"
    Public Const hd_partner As String = "hd_partner"
    Public Const hd_dossier As String = "hd_dossier"
    Public Const hd_itemlawer As String = "hd_itemlawer"
    Public Const hd_person As String = "hd_person"
    Public Const hd_date As String = "hd_date"
    Public Const hd_bookdate As String = "hd_bookdate"
    Public Const hd_type As String = "hd_type"
    Public Const hd_ref As String = "hd_ref"
    Public Const hd_ps As String = "hd_ps"
    Public Const hd_pb As String = "hd_pb"
    Public Const hd_pf As String = "hd_pf"
    Public Const hd_pt As String = "hd_pt"
    Public Const hd_po As String = "hd_po"
    Public Const hd_destinate As String = "hd_destinate"
    Public Const hd_number As String = "hd_number"
    Public Const hd_numberimpu As String = "hd_numberimpu"
    Public Const hd_tag As String = "hd_tag"
    Public Const hd_name As String = "hd_name"
    Public Const hd_bank As String = "hd_bank"
    Public Const hd_mutsale As String = "hd_mutsale"
    Public Const hd_mutbuy As String = "hd_mutbuy"
    Public Const hd_fmut As String = "hd_fmut"
    Public Const hd_period As String = "hd_period"
    Public Const hd_page As String = "hd_page"
    Public Const hd_order As String = "hd_order"
    Public Const hd_s1 As String = "hd_s1"
    Public Const hd_s2 As String = "hd_s2"
    Public Const hd_s3 As String = "hd_s3"
    Public Const hd_s4 As String = "hd_s4"
    Public Const hd_s5 As String = "hd_s5"
    Public Const hd_header As String = "hd_header"
    Public Const hd_doctype As String = "hd_doctype"

    'colonnes de la table tholiday
    Public Const tholiday As String = "tholiday"
    ''' <summary>
    ''' The hol_ names belong to tholiday. hol_what and hol_legal follow hol_date.
    ''' </summary>
    Public Const hol_id As String = "hol_id"
    Public Const hol_date As String = "hol_date"
    Public Const hol_what As String = "hol_what"
    Public Const hol_legal As String = "hol_legal"

    'colonnes de la table thotlib
    Public Const thotlib As String = "thotlib"
    ''' <summary>
    ''' The hot_ names belong to thotlib. hot_bag uses the bag suffix that pit_bag and tpi_bag also
    ''' use, each beside a tag or key name.
    ''' </summary>
    Public Const hot_id As String = "hot_id"
    Public Const hot_tag As String = "hot_tag"
    Public Const hot_bag As String = "hot_bag"

    'colonnes de la table timp
    Public Const timp As String = "timp"
    ''' <summary>
    ''' The imp_ names belong to timp. imp_dbcrid and imp_dintid carry the dbcr and dint stems with
    ''' an id ending, like dint_dbcrid in the tdint block.
    ''' </summary>
    Public Const imp_id As String = "imp_id"
    Public Const imp_userid As String = "imp_userid"
    Public Const imp_betimpid As String = "imp_betimpid"
    Public Const imp_dbcrid As String = "imp_dbcrid"
    Public Const imp_dintid As String = "imp_dintid"
    Public Const imp_dt As String = "imp_dt"
    Public Const imp_cr As String = "imp_cr"
    Public Const imp_nb As String = "imp_nb"
    Public Const imp_volgorde As String = "imp_volgorde"
    Public Const imp_regel As String = "imp_regel"

    'colonnes de la table tindex
    Public Const tindex As String = "tindex"
    ''' <summary>
    ''' The index_ names belong to tindex. The prefix is the whole table stem, so index_index
    ''' repeats it as its suffix.
    ''' </summary>
    Public Const index_id As String = "index_id"
    Public Const index_tabel As String = "index_tabel"
    Public Const index_dtp As String = "index_dtp"
    Public Const index_dti As String = "index_dti"
    Public Const index_index As String = "index_index"

    'colonnes de la table titemlawer
    Public Const titemlawer As String = "titemlawer"
    ''' <summary>
    ''' The il_ names belong to titemlawer. The itemlawer stem appears as a suffix in many blocks,
    ''' such as fm_itemlawer, jg_itemlawer and mu_itemlawer.
    ''' </summary>
    Public Const il_id As String = "il_id"
    Public Const il_tag As String = "il_tag"
    Public Const il_name As String = "il_name"
    Public Const il_plus As String = "il_plus"
    Public Const il_column As String = "il_column"

    'colonnes table titemquarter
    Public Const titemquarter As String = "titemquarter"
    ''' <summary>
    ''' The iq_ names belong to titemquarter. le_itemquarter, mu_itemquarter and mq_itemquarter
    ''' carry this table's stem.
    ''' </summary>
    Public Const iq_id As String = "iq_id"
    Public Const iq_tag As String = "iq_tag"
    Public Const iq_name As String = "iq_name"

    'colonnes de la table titemvat
    Public Const titemvat As String = "titemvat"
    ''' <summary>
    ''' The iv_ names belong to titemvat. iv_duty and iv_country follow iv_name.
    ''' </summary>
    Public Const iv_id As String = "iv_id"
    Public Const iv_tag As String = "iv_tag"
    Public Const iv_name As String = "iv_name"
    Public Const iv_duty As String = "iv_duty"
    Public Const iv_country As String = "iv_country"

    'colonnes de la table tjargon
    Public Const tjargon As String = "tjargon"
    ''' <summary>
    ''' The jar_ names belong to tjargon. jar_language sits before jar_tag, unlike the tag-second
    ''' order of most lookup blocks.
    ''' </summary>
    Public Const jar_id As String = "jar_id"
    Public Const jar_language As String = "jar_language"
    Public Const jar_tag As String = "jar_tag"
    Public Const jar_text As String = "jar_text"

    'colonnes de la table tjgview
    Public Const tjgview As String = "tjgview"
    Public Const jv_Id As String = "jv_Id"
    Public Const jv_jg_id As String = "jv_jg_id"
    Public Const jv_partner As String = "jv_partner"
    Public Const jv_year As String = "jv_year"
    Public Const jv_diary As String = "jv_diary"
    Public Const jv_diarytype As String = "jv_diarytype"
    Public Const jv_accounttype As String = "jv_accounttype"
    Public Const jv_movementtype As String = "jv_movementtype"
    Public Const jv_movementorder As String = "jv_movementorder"
    Public Const jv_journalnumber As String = "jv_journalnumber"
    Public Const jv_documentnumber As String = "jv_documentnumber"
    Public Const jv_documentdate As String = "jv_documentdate"
    Public Const jv_expirationdate As String = "jv_expirationdate"
    Public Const jv_accountnumber As String = "jv_accountnumber"
    Public Const jv_accountname As String = "jv_accountname"
    Public Const jv_description As String = "jv_description"
    Public Const jv_office As String = "jv_office"
    Public Const jv_dossier As String = "jv_dossier"
    Public Const jv_family As String = "jv_family"
    Public Const jv_assistant As String = "jv_assistant"
    Public Const jv_currency As String = "jv_currency"
    Public Const jv_debit As String = "jv_debit"
    Public Const jv_credit As String = "jv_credit"
    Public Const jv_balance As String = "jv_balance"
    Public Const jv_bookdate As String = "jv_bookdate"
    Public Const jv_period As String = "jv_period"

    'colonnes de la table tjournal
    Public Const tjournal As String = "tjournal"
    ''' <summary>
    ''' The jo_ names belong to tjournal. A blank line after jo_id separates it from the next group.
    ''' </summary>
    Public Const jo_id As String = "jo_id"

    ''' <summary>
    ''' jo_sale, jo_buy and jo_financial sit with jo_mutationsale, jo_mutationbuy and
    ''' jo_mutationfin, whose suffixes are the stems of the tsale, tbuy, tfinancial and tmutation
    ''' table constants.
    ''' </summary>
    Public Const jo_yeardiary As String = "jo_yeardiary"
    Public Const jo_sale As String = "jo_sale"
    Public Const jo_buy As String = "jo_buy"
    Public Const jo_financial As String = "jo_financial"
    Public Const jo_mutationsale As String = "jo_mutationsale"
    Public Const jo_mutationbuy As String = "jo_mutationbuy"
    Public Const jo_mutationfin As String = "jo_mutationfin"
    Public Const jo_payment As String = "jo_payment"

    ''' <summary>
    ''' jo_period starts the last group. Its amounts come in four letter series (i, d, p, y), each
    ''' with db, cr and balance, so "jo_" &amp; "p" &amp; "cr" gives "jo_pcr".
    ''' </summary>
    Public Const jo_period As String = "jo_period"
    Public Const jo_bookdate As String = "jo_bookdate"
    Public Const jo_date As String = "jo_date"
    Public Const jo_number As String = "jo_number"
    Public Const jo_page As String = "jo_page"
    Public Const jo_order As String = "jo_order"
    Public Const jo_tag As String = "jo_tag"
    Public Const jo_name As String = "jo_name"
    Public Const jo_code As String = "jo_code"
    Public Const jo_lebank As String = "jo_lebank"
    Public Const jo_ledger As String = "jo_ledger"
    Public Const jo_client As String = "jo_client"
    Public Const jo_supplier As String = "jo_supplier"
    Public Const jo_reference As String = "jo_reference"
    Public Const jo_refpay As String = "jo_refpay"
    Public Const jo_dossier As String = "jo_dossier"
    Public Const jo_itemlawer As String = "jo_itemlawer"
    Public Const jo_person As String = "jo_person"
    Public Const jo_currency As String = "jo_currency"
    Public Const jo_irate As String = "jo_irate"
    Public Const jo_idb As String = "jo_idb"
    Public Const jo_icr As String = "jo_icr"
    Public Const jo_ibalance As String = "jo_ibalance"
    Public Const jo_ddb As String = "jo_ddb"
    Public Const jo_dcr As String = "jo_dcr"
    Public Const jo_dbalance As String = "jo_dbalance"
    Public Const jo_pdb As String = "jo_pdb"
    Public Const jo_pcr As String = "jo_pcr"
    Public Const jo_pbalance As String = "jo_pbalance"
    Public Const jo_ydb As String = "jo_ydb"
    Public Const jo_ycr As String = "jo_ycr"
    Public Const jo_ybalance As String = "jo_ybalance"

    'colonnes de la table tjournalexpire
    Public Const tjournalexpire As String = "tjournalexpire"
    ''' <summary>
    ''' The je_ names belong to tjournalexpire. je_j0 to je_j6 are numbered from zero and sit next
    ''' to je_jc.
    ''' </summary>
    Public Const je_id As String = "je_id"
    Public Const je_user As String = "je_user"
    Public Const je_tri As String = "je_tri"
    Public Const je_partnertag As String = "je_partnertag"
    Public Const je_partner As String = "je_partner"
    Public Const je_diarytag As String = "je_diarytag"
    Public Const je_debiteurtag As String = "je_debiteurtag"
    Public Const je_debiteur As String = "je_debiteur"
    Public Const je_dossiertag As String = "je_dossiertag"
    Public Const je_dossier As String = "je_dossier"
    Public Const je_name As String = "je_name"
    Public Const je_date As String = "je_date"
    Public Const je_expire As String = "je_expire"
    Public Const je_number As String = "je_number"
    Public Const je_days As String = "je_days"
    Public Const je_todate As String = "je_todate"
    Public Const je_jc As String = "je_jc"
    Public Const je_j0 As String = "je_j0"
    Public Const je_j1 As String = "je_j1"
    Public Const je_j2 As String = "je_j2"
    Public Const je_j3 As String = "je_j3"
    Public Const je_j4 As String = "je_j4"
    Public Const je_j5 As String = "je_j5"
    Public Const je_j6 As String = "je_j6"
    Public Const je_pardeb As String = "je_pardeb"
    Public Const je_pardom As String = "je_pardom"
    Public Const je_parresp As String = "je_parresp"
    Public Const je_debnbreminder As String = "je_debnbreminder"


    'colonnes de la table tjournalfinancial
    Public Const tjournalfinancial As String = "tjournalfinancial"
    ''' <summary>
    ''' The jf_ names belong to tjournalfinancial. jf_c3 to jf_c18 start at 3 while jf_s1 to jf_s10
    ''' start at 1, so a loop for the c names must run from 3 to 18: "jf_c" &amp; 3 gives "jf_c3",
    ''' and "jf_c1" is not declared.
    ''' </summary>
    Public Const jf_id As String = "jf_id"
    Public Const jf_financialyear As String = "jf_financialyear"
    Public Const jf_date As String = "jf_date"
    Public Const jf_reference As String = "jf_reference"
    Public Const jf_c3 As String = "jf_c3"
    Public Const jf_c4 As String = "jf_c4"
    Public Const jf_c5 As String = "jf_c5"
    Public Const jf_c6 As String = "jf_c6"
    Public Const jf_c7 As String = "jf_c7"
    Public Const jf_c8 As String = "jf_c8"
    Public Const jf_c9 As String = "jf_c9"
    Public Const jf_c10 As String = "jf_c10"
    Public Const jf_c11 As String = "jf_c11"
    Public Const jf_c12 As String = "jf_c12"
    Public Const jf_c13 As String = "jf_c13"
    Public Const jf_c14 As String = "jf_c14"
    Public Const jf_c15 As String = "jf_c15"
    Public Const jf_c16 As String = "jf_c16"
    Public Const jf_c17 As String = "jf_c17"
    Public Const jf_c18 As String = "jf_c18"
    Public Const jf_s1 As String = "jf_s1"
    Public Const jf_s2 As String = "jf_s2"
    Public Const jf_s3 As String = "jf_s3"
    Public Const jf_s4 As String = "jf_s4"
    Public Const jf_s5 As String = "jf_s5"
    Public Const jf_s6 As String = "jf_s6"
    Public Const jf_s7 As String = "jf_s7"
    Public Const jf_s8 As String = "jf_s8"
    Public Const jf_s9 As String = "jf_s9"
    Public Const jf_s10 As String = "jf_s10"
    Public Const jf_dossier As String = "jf_dossier"
    Public Const jf_person As String = "jf_person"
    Public Const jf_ledger As String = "jf_ledger"
    Public Const jf_client As String = "jf_client"
    Public Const jf_supplier As String = "jf_supplier"
    Public Const jf_sale As String = "jf_sale"
    Public Const jf_buy As String = "jf_buy"
    Public Const jf_fheader As String = "jf_fheader"
    Public Const jf_fmut As String = "jf_fmut"
    Public Const jf_partner As String = "jf_partner"
    Public Const jf_docdate As String = "jf_docdate"

    'colonnes de la table tjournalglobal
    Public Const tjournalglobal As String = "tjournalglobal"
    ''' <summary>
    ''' The jg_ names belong to tjournalglobal. jg_nr follows jg_id before a blank line.
    ''' </summary>
    Public Const jg_id As String = "jg_id"
    Public Const jg_nr As String = "jg_nr"

    ''' <summary>
    ''' The jg_ amounts come in letter pairs and triples: idb/icr, ddb/dcr/dbalance,
    ''' cdb/ccr/cbalance and badb/bacr. jg_report, jg_reportfrom, jg_reportto and jg_reportsession
    ''' share the report stem.
    ''' </summary>
    Public Const jg_partner As String = "jg_partner"
    Public Const jg_financialyear As String = "jg_financialyear"
    Public Const jg_diary As String = "jg_diary"
    Public Const jg_yeardiary As String = "jg_yeardiary"
    Public Const jg_sale As String = "jg_sale"
    Public Const jg_buy As String = "jg_buy"
    Public Const jg_fheader As String = "jg_fheader"
    Public Const jg_mutsale As String = "jg_mutsale"
    Public Const jg_mutbuy As String = "jg_mutbuy"
    Public Const jg_fmut As String = "jg_fmut"
    Public Const jg_period As String = "jg_period"
    Public Const jg_bookdate As String = "jg_bookdate"
    Public Const jg_date As String = "jg_date"
    Public Const jg_expire As String = "jg_expire"
    Public Const jg_number As String = "jg_number"
    Public Const jg_page As String = "jg_page"
    Public Const jg_order As String = "jg_order"
    Public Const jg_tag As String = "jg_tag"
    Public Const jg_name As String = "jg_name"
    Public Const jg_code As String = "jg_code"
    Public Const jg_lebank As String = "jg_lebank"
    Public Const jg_ledger As String = "jg_ledger"
    Public Const jg_client As String = "jg_client"
    Public Const jg_supplier As String = "jg_supplier"
    Public Const jg_reference As String = "jg_reference"
    Public Const jg_refpay As String = "jg_refpay"
    Public Const jg_dossier As String = "jg_dossier"
    Public Const jg_itemlawer As String = "jg_itemlawer"
    Public Const jg_person As String = "jg_person"
    Public Const jg_person1 As String = "jg_person1"
    Public Const jg_currency As String = "jg_currency"
    Public Const jg_irate As String = "jg_irate"
    Public Const jg_idb As String = "jg_idb"
    Public Const jg_icr As String = "jg_icr"
    Public Const jg_ddb As String = "jg_ddb"
    Public Const jg_dcr As String = "jg_dcr"
    Public Const jg_dbalance As String = "jg_dbalance"
    Public Const jg_cdb As String = "jg_cdb"
    Public Const jg_ccr As String = "jg_ccr"
    Public Const jg_cbalance As String = "jg_cbalance"
    Public Const jg_badb As String = "jg_badb"
    Public Const jg_bacr As String = "jg_bacr"
    Public Const jg_clsple As String = "jg_clsple"
    Public Const jg_impuv5 As String = "jg_impuv5"
    Public Const jg_impu As String = "jg_impu"
    Public Const jg_impudt As String = "jg_impudt"
    Public Const jg_impuyear As String = "jg_impuyear"
    Public Const jg_report As String = "jg_report"
    Public Const jg_bankout As String = "jg_bankout"
    Public Const jg_bankpay As String = "jg_bankpay"
    Public Const jg_rappel As String = "jg_rappel"
    Public Const jg_refbank As String = "jg_refbank"
    Public Const jg_office As String = "jg_office"
    Public Const jg_reportfrom As String = "jg_reportfrom"
    Public Const jg_reportto As String = "jg_reportto"
    Public Const jg_reportsession As String = "jg_reportsession"

    'colonnes de la table tjournaljl
    Public Const tjournallawer As String = "tjournallawer"
    ''' <summary>
    ''' The jl_ names belong to the table named tjournallawer. The c3 to c18 and s1 to s10 runs
    ''' match jf_ exactly, but the tail differs: jl_financial, jl_mutationfin and jl_payment replace
    ''' jf_fheader, jf_fmut, jf_partner and jf_docdate.
    ''' </summary>
    Public Const jl_id As String = "jl_id"
    Public Const jl_financialyear As String = "jl_financialyear"
    Public Const jl_date As String = "jl_date"
    Public Const jl_reference As String = "jl_reference"
    Public Const jl_c3 As String = "jl_c3"
    Public Const jl_c4 As String = "jl_c4"
    Public Const jl_c5 As String = "jl_c5"
    Public Const jl_c6 As String = "jl_c6"
    Public Const jl_c7 As String = "jl_c7"
    Public Const jl_c8 As String = "jl_c8"
    Public Const jl_c9 As String = "jl_c9"
    Public Const jl_c10 As String = "jl_c10"
    Public Const jl_c11 As String = "jl_c11"
    Public Const jl_c12 As String = "jl_c12"
    Public Const jl_c13 As String = "jl_c13"
    Public Const jl_c14 As String = "jl_c14"
    Public Const jl_c15 As String = "jl_c15"
    Public Const jl_c16 As String = "jl_c16"
    Public Const jl_c17 As String = "jl_c17"
    Public Const jl_c18 As String = "jl_c18"
    Public Const jl_s1 As String = "jl_s1"
    Public Const jl_s2 As String = "jl_s2"
    Public Const jl_s3 As String = "jl_s3"
    Public Const jl_s4 As String = "jl_s4"
    Public Const jl_s5 As String = "jl_s5"
    Public Const jl_s6 As String = "jl_s6"
    Public Const jl_s7 As String = "jl_s7"
    Public Const jl_s8 As String = "jl_s8"
    Public Const jl_s9 As String = "jl_s9"
    Public Const jl_s10 As String = "jl_s10"
    Public Const jl_dossier As String = "jl_dossier"
    Public Const jl_person As String = "jl_person"
    Public Const jl_ledger As String = "jl_ledger"
    Public Const jl_client As String = "jl_client"
    Public Const jl_supplier As String = "jl_supplier"
    Public Const jl_sale As String = "jl_sale"
    Public Const jl_buy As String = "jl_buy"
    Public Const jl_financial As String = "jl_financial"
    Public Const jl_mutationfin As String = "jl_mutationfin"
    Public Const jl_payment As String = "jl_payment"

    'colonnes de la table tlanguage
    Public Const tlanguage As String = "tlanguage"
    ''' <summary>
    ''' The lan_ names belong to tlanguage and hold id, tag and code.
    ''' </summary>
    Public Const lan_id As String = "lan_id"
    Public Const lan_tag As String = "lan_tag"
    Public Const lan_code As String = "lan_code"

    'colonnes de la table tlcmut
    Public Const tlcmut As String = "tlcmut"
    ''' <summary>
    ''' The lcmut_ names belong to tlcmut. lcmut_ledgercost carries the stem of tledgercost, and
    ''' lcmut_db and lcmut_cr form a pair.
    ''' </summary>
    Public Const lcmut_id As String = "lcmut_id"
    Public Const lcmut_ledgercost As String = "lcmut_ledgercost"
    Public Const lcmut_mut As String = "lcmut_mut"
    Public Const lcmut_db As String = "lcmut_db"
    Public Const lcmut_cr As String = "lcmut_cr"

    'colonnes de la table tledger
    Public Const tledger As String = "tledger"
    ''' <summary>
    ''' The le_ names belong to tledger. le_ledgertype, le_ledgerrel, le_ledgervat and le_ledgercode
    ''' carry the stems of the tledgertype, tledgerrel, tledgervat and tledgercode constants
    ''' declared below.
    ''' </summary>
    Public Const le_id As String = "le_id"
    Public Const le_partner As String = "le_partner"
    Public Const le_tag As String = "le_tag"
    Public Const le_name As String = "le_name"
    Public Const le_subtotal As String = "le_subtotal"
    Public Const le_analytic As String = "le_analytic"
    Public Const le_ledgertype As String = "le_ledgertype"
    Public Const le_ledgerrel As String = "le_ledgerrel"
    Public Const le_itemlawer As String = "le_itemlawer"
    Public Const le_dbcr As String = "le_dbcr"
    Public Const le_pctdeductif As String = "le_pctdeductif"
    Public Const le_pctvatdeductif As String = "le_pctvatdeductif"
    Public Const le_ledgervat As String = "le_ledgervat"
    Public Const le_level As String = "le_level"
    Public Const le_history As String = "le_history"
    Public Const le_schema1 As String = "le_schema1"
    Public Const le_schema2 As String = "le_schema2"
    Public Const le_schema3 As String = "le_schema3"
    Public Const le_ledgercode As String = "le_ledgercode"
    ''' <summary>
    ''' le_ifdossier, le_ifperson, le_ifbudget and le_ifdirect share the if stem.
    ''' </summary>
    Public Const le_ifdossier As String = "le_ifdossier"
    Public Const le_ifperson As String = "le_ifperson"
    Public Const le_ifbudget As String = "le_ifbudget"
    Public Const le_ifdirect As String = "le_ifdirect"
    Public Const le_code1 As String = "le_code1"
    Public Const le_code2 As String = "le_code2"
    Public Const le_code3 As String = "le_code3"
    Public Const le_code4 As String = "le_code4"
    Public Const le_incasso As String = "le_incasso"
    Public Const le_itemquarter As String = "le_itemquarter"
    Public Const le_28150 As String = "le_28150"
    Public Const le_budget As String = "le_budget"
    Public Const le_staoff As String = "le_staoff"
    Public Const le_contra As String = "le_contra"
    Public Const le_firstexclude As String = "le_firstexclude"

    'colonnes de la table tledgercodabank
    Public Const tledgercodabank As String = "tledgercodabank"
    ''' <summary>
    ''' The lcb_ names belong to tledgercodabank. lcb_comment and lcb_description are two separate
    ''' text names.
    ''' </summary>
    Public Const lcb_id As String = "lcb_id"
    Public Const lcb_code As String = "lcb_code"
    Public Const lcb_partner As String = "lcb_partner"
    Public Const lcb_comment As String = "lcb_comment"
    Public Const lcb_ledger As String = "lcb_ledger"
    Public Const lcb_description As String = "lcb_description"

    'colonnes de la table tledgercode
    Public Const tledgercode As String = "tledgercode"
    ''' <summary>
    ''' The lc_ names belong to tledgercode and hold id, tag and code, the same three suffixes as
    ''' lr_, lt_ and lv_ below.
    ''' </summary>
    Public Const lc_id As String = "lc_id"
    Public Const lc_tag As String = "lc_tag"
    Public Const lc_code As String = "lc_code"

    'colonnes de la table tledgercost
    Public Const tledgercost As String = "tledgercost"
    ''' <summary>
    ''' The lec_ names belong to tledgercost. lec_dt3 has a digit in its suffix, and lec_order comes
    ''' last.
    ''' </summary>
    Public Const lec_id As String = "lec_id"
    Public Const lec_ledger As String = "lec_ledger"
    Public Const lec_dt3 As String = "lec_dt3"
    Public Const lec_pct As String = "lec_pct"
    Public Const lec_order As String = "lec_order"

    'colonnes de la table tledgerrel
    Public Const tledgerrel As String = "tledgerrel"
    ''' <summary>
    ''' The lr_ names belong to tledgerrel and follow the id, tag, code pattern.
    ''' </summary>
    Public Const lr_id As String = "lr_id"
    Public Const lr_tag As String = "lr_tag"
    Public Const lr_code As String = "lr_code"

    'colonnes de la table tledgertype
    Public Const tledgertype As String = "tledgertype"
    ''' <summary>
    ''' The lt_ names belong to tledgertype and again hold id, tag and code.
    ''' </summary>
    Public Const lt_id As String = "lt_id"
    Public Const lt_tag As String = "lt_tag"
    Public Const lt_code As String = "lt_code"

    'colonnes de la table tledgervat
    Public Const tledgervat As String = "tledgervat"
    ''' <summary>
    ''' The lv_ names belong to tledgervat, the last of the id, tag, code ledger lookups.
    ''' </summary>
    Public Const lv_id As String = "lv_id"
    Public Const lv_tag As String = "lv_tag"
    Public Const lv_code As String = "lv_code"

    'colonnes de la table tlock
    Public Const tlock As String = "tlock"
    ''' <summary>
    ''' The lo_ names belong to tlock. lo_userid, lo_prognr, lo_recid and lo_type follow the id.
    ''' </summary>
    Public Const lo_id As String = "lo_id"
    Public Const lo_userid As String = "lo_userid"
    Public Const lo_prognr As String = "lo_prognr"
    Public Const lo_recid As String = "lo_recid"
    Public Const lo_type As String = "lo_type"

    'colonnes de la table tmal
    Public Const tmal As String = "tmal"
    ''' <summary>
    ''' The mal_ names belong to tmal. mal_typ, mal_tag, mal_doc, mal_tip and mal_jog all use
    ''' three-letter suffixes.
    ''' </summary>
    Public Const mal_id As String = "mal_id"
    Public Const mal_typ As String = "mal_typ"
    Public Const mal_tag As String = "mal_tag"
    Public Const mal_doc As String = "mal_doc"
    Public Const mal_tip As String = "mal_tip"
    Public Const mal_jog As String = "mal_jog"

    'colonnes de la table tmatrijs
    Public Const tmatrijs As String = "tmatrijs"
    ''' <summary>
    ''' The mat_ names belong to tmatrijs. mat_ridkid, mat_ridmam and mat_ridgex use the rid form,
    ''' and mat_namdoc and mat_namhed share the nam stem.
    ''' </summary>
    Public Const mat_id As String = "mat_id"
    Public Const mat_ridkid As String = "mat_ridkid"
    Public Const mat_ridmam As String = "mat_ridmam"
    Public Const mat_ridgex As String = "mat_ridgex"
    Public Const mat_tag As String = "mat_tag"
    Public Const mat_typdoc As String = "mat_typdoc"
    Public Const mat_namdoc As String = "mat_namdoc"
    Public Const mat_namhed As String = "mat_namhed"
    Public Const mat_tip As String = "mat_tip"
    Public Const mat_typmap As String = "mat_typmap"

    'colonnes de la table tmodelact
    Public Const tmodelact As String = "tmodelact"
    ''' <summary>
    ''' The modact_ names belong to tmodelact. actmod_modelact in the tactmodel block carries this
    ''' table's stem.
    ''' </summary>
    Public Const modact_id As String = "modact_id"
    Public Const modact_tag As String = "modact_tag"

    'colonnes de la table tmut
    Public Const tmut As String = "tmut"
    ''' <summary>
    ''' The mu_ names belong to tmut. mu_salerule, mu_buyrule, mu_rulesale and mu_rulebuy are four
    ''' distinct names with swapped word order, so the right one must be picked by its exact
    ''' spelling.
    ''' </summary>
    Public Const mu_id As String = "mu_id"
    Public Const mu_header As String = "mu_header"
    Public Const mu_order As String = "mu_order"
    Public Const mu_isinvoice As String = "mu_isinvoice"
    Public Const mu_salerule As String = "mu_salerule"
    Public Const mu_buyrule As String = "mu_buyrule"
    Public Const mu_ledger As String = "mu_ledger"
    Public Const mu_itemvat As String = "mu_itemvat"
    Public Const mu_itemquarter As String = "mu_itemquarter"
    Public Const mu_itemlawer As String = "mu_itemlawer"
    Public Const mu_vatpct As String = "mu_vatpct"
    Public Const mu_dbcr As String = "mu_dbcr"
    Public Const mu_ref As String = "mu_ref"
    Public Const mu_impuv5 As String = "mu_impuv5"
    Public Const mu_person As String = "mu_person"
    Public Const mu_rulesale As String = "mu_rulesale"
    Public Const mu_rulebuy As String = "mu_rulebuy"
    Public Const mu_facimpu As String = "mu_facimpu"
    Public Const mu_dbcrtmp As String = "mu_dbcrtmp"
    Public Const mu_dossier As String = "mu_dossier"
    Public Const mu_vatp As String = "mu_vatp"
    Public Const mu_vatd As String = "mu_vatd"
    Public Const mu_vatno As String = "mu_vatno"
    Public Const mu_verlegd As String = "mu_verlegd"
    Public Const mu_ivp As String = "mu_ivp"
    Public Const mu_ivd As String = "mu_ivd"
    Public Const mu_levatno As String = "mu_levatno"
    Public Const mu_levatp As String = "mu_levatp"
    Public Const mu_levatd As String = "mu_levatd"
    Public Const mu_vatspecial As String = "mu_vatspecial"
    Public Const mu_office As String = "mu_office"
    Public Const mu_exempted As String = "mu_exempted"
    Public Const mu_vatactivity As String = "mu_vatactivity"
    Public Const mu_dbcrbe As String = "mu_dbcrbe"
    Public Const mu_itemvatbe As String = "mu_itemvatbe"
    Public Const mu_exception As String = "mu_exception"
    Public Const mu_agebill As String = "mu_agebill"

    'colonnes de la table tmutnul
    Public Const tmutnul As String = "tmutnul"
    ''' <summary>
    ''' The mun_ suffixes for tmutnul match mu_ one for one in the same order, from mun_id to
    ''' mun_agebill. Code can move between the two blocks by replacing the prefix; for example,
    ''' "mun_" &amp; "vatspecial" corresponds to Fn.mu_vatspecial.
    ''' </summary>
    Public Const mun_id As String = "mun_id"
    Public Const mun_header As String = "mun_header"
    Public Const mun_order As String = "mun_order"
    Public Const mun_isinvoice As String = "mun_isinvoice"
    Public Const mun_salerule As String = "mun_salerule"
    Public Const mun_buyrule As String = "mun_buyrule"
    Public Const mun_ledger As String = "mun_ledger"
    Public Const mun_itemvat As String = "mun_itemvat"
    Public Const mun_itemquarter As String = "mun_itemquarter"
    Public Const mun_itemlawer As String = "mun_itemlawer"
    Public Const mun_vatpct As String = "mun_vatpct"
    Public Const mun_dbcr As String = "mun_dbcr"
    Public Const mun_ref As String = "mun_ref"
    Public Const mun_impuv5 As String = "mun_impuv5"
    Public Const mun_person As String = "mun_person"
    Public Const mun_rulesale As String = "mun_rulesale"
    Public Const mun_rulebuy As String = "mun_rulebuy"
    Public Const mun_facimpu As String = "mun_facimpu"
    Public Const mun_dbcrtmp As String = "mun_dbcrtmp"
    Public Const mun_dossier As String = "mun_dossier"
    Public Const mun_vatp As String = "mun_vatp"
    Public Const mun_vatd As String = "mun_vatd"
    Public Const mun_vatno As String = "mun_vatno"
    Public Const mun_verlegd As String = "mun_verlegd"
    Public Const mun_ivp As String = "mun_ivp"
    Public Const mun_ivd As String = "mun_ivd"
    Public Const mun_levatno As String = "mun_levatno"
    Public Const mun_levatp As String = "mun_levatp"
    Public Const mun_levatd As String = "mun_levatd"
    Public Const mun_vatspecial As String = "mun_vatspecial"
    Public Const mun_office As String = "mun_office"
    Public Const mun_exempted As String = "mun_exempted"
    Public Const mun_vatactivity As String = "mun_vatactivity"
    Public Const mun_dbcrbe As String = "mun_dbcrbe"
    Public Const mun_itemvatbe As String = "mun_itemvatbe"
    Public Const mun_exception As String = "mun_exception"
    Public Const mun_agebill As String = "mun_agebill"

    'colonnes de la table tmutationbuy
    Public Const tmutationbuy As String = "tmutationbuy"
    ''' <summary>
    ''' The mb_ names belong to tmutationbuy. A blank line after mb_vatpct separates the amount
    ''' names.
    ''' </summary>
    Public Const mb_id As String = "mb_id"
    Public Const mb_buy As String = "mb_buy"
    Public Const mb_isinvoice As String = "mb_isinvoice"
    Public Const mb_order As String = "mb_order"
    Public Const mb_buyrule As String = "mb_buyrule"
    Public Const mb_vatpct As String = "mb_vatpct"

    ''' <summary>
    ''' The mb_ amounts run in i, d and y series (volume, disco, vatno, vatp, vatd, total, balance)
    ''' like bu_ but without rate. le names (levolume to levatd) and iv names (ivtype to ivvatd)
    ''' follow.
    ''' </summary>
    Public Const mb_ivolume As String = "mb_ivolume"
    Public Const mb_idisco As String = "mb_idisco"
    Public Const mb_ivatno As String = "mb_ivatno"
    Public Const mb_ivatp As String = "mb_ivatp"
    Public Const mb_ivatd As String = "mb_ivatd"
    Public Const mb_itotal As String = "mb_itotal"
    Public Const mb_ibalance As String = "mb_ibalance"
    Public Const mb_dvolume As String = "mb_dvolume"
    Public Const mb_ddisco As String = "mb_ddisco"
    Public Const mb_dvatno As String = "mb_dvatno"
    Public Const mb_dvatp As String = "mb_dvatp"
    Public Const mb_dvatd As String = "mb_dvatd"
    Public Const mb_dtotal As String = "mb_dtotal"
    Public Const mb_dbalance As String = "mb_dbalance"
    Public Const mb_yvolume As String = "mb_yvolume"
    Public Const mb_ydisco As String = "mb_ydisco"
    Public Const mb_yvatno As String = "mb_yvatno"
    Public Const mb_yvatp As String = "mb_yvatp"
    Public Const mb_yvatd As String = "mb_yvatd"
    Public Const mb_ytotal As String = "mb_ytotal"
    Public Const mb_ybalance As String = "mb_ybalance"
    Public Const mb_levolume As String = "mb_levolume"
    Public Const mb_ledisco As String = "mb_ledisco"
    Public Const mb_levatno As String = "mb_levatno"
    Public Const mb_levatp As String = "mb_levatp"
    Public Const mb_levatd As String = "mb_levatd"
    Public Const mb_ivtype As String = "mb_ivtype"
    Public Const mb_ivvolume As String = "mb_ivvolume"
    Public Const mb_ivvatp As String = "mb_ivvatp"
    Public Const mb_ivvatd As String = "mb_ivvatd"
    Public Const mb_ref As String = "mb_ref"
    Public Const mb_dossier As String = "mb_dossier"
    Public Const mb_itemlawer As String = "mb_itemlawer"
    Public Const mb_person As String = "mb_person"

    'colonnes de la table tmutationfin
    Public Const tmutationfin As String = "tmutationfin"
    ''' <summary>
    ''' The mf_ names belong to tmutationfin. mf_ival, mf_dval, mf_pval and mf_yval carry the i, d,
    ''' p and y letters used by the amount series elsewhere.
    ''' </summary>
    Public Const mf_id As String = "mf_id"
    Public Const mf_financial As String = "mf_financial"
    Public Const mf_page As String = "mf_page"
    Public Const mf_date As String = "mf_date"
    Public Const mf_order As String = "mf_order"
    Public Const mf_ref As String = "mf_ref"
    Public Const mf_refpay As String = "mf_refpay"
    Public Const mf_currency As String = "mf_currency"
    Public Const mf_rate As String = "mf_rate"
    Public Const mf_ival As String = "mf_ival"
    Public Const mf_dval As String = "mf_dval"
    Public Const mf_pval As String = "mf_pval"
    Public Const mf_yval As String = "mf_yval"

    'colonnes de la table tmutationsale
    Public Const tmutationsale As String = "tmutationsale"
    ''' <summary>
    ''' The ms_ names belong to tmutationsale. After the blank line, the amount names mix i, le, iv
    ''' and iq prefixes before the d and y series.
    ''' </summary>
    Public Const ms_id As String = "ms_id"
    Public Const ms_sale As String = "ms_sale"
    Public Const ms_order As String = "ms_order"
    Public Const ms_isinvoice As String = "ms_isinvoice"
    Public Const ms_salerule As String = "ms_salerule"
    Public Const ms_vatpct As String = "ms_vatpct"

    ''' <summary>
    ''' The ms_ amounts have a single vat name per series (ms_ivat, ms_dvat, ms_yvat), where mb_
    ''' splits it into vatno, vatp and vatd. ms_iqvolume uses an iq letter pair that mb_ does not
    ''' have.
    ''' </summary>
    Public Const ms_ivolume As String = "ms_ivolume"
    Public Const ms_levolume As String = "ms_levolume"
    Public Const ms_ivvolume As String = "ms_ivvolume"
    Public Const ms_iqvolume As String = "ms_iqvolume"
    Public Const ms_idisco As String = "ms_idisco"
    Public Const ms_ledisco As String = "ms_ledisco"
    Public Const ms_ivat As String = "ms_ivat"
    Public Const ms_itotal As String = "ms_itotal"
    Public Const ms_ibalance As String = "ms_ibalance"
    Public Const ms_levat As String = "ms_levat"
    Public Const ms_ivvat As String = "ms_ivvat"
    Public Const ms_dvolume As String = "ms_dvolume"
    Public Const ms_ddisco As String = "ms_ddisco"
    Public Const ms_dvat As String = "ms_dvat"
    Public Const ms_dtotal As String = "ms_dtotal"
    Public Const ms_dbalance As String = "ms_dbalance"
    Public Const ms_yvolume As String = "ms_yvolume"
    Public Const ms_ydisco As String = "ms_ydisco"
    Public Const ms_yvat As String = "ms_yvat"
    Public Const ms_ytotal As String = "ms_ytotal"
    Public Const ms_ybalance As String = "ms_ybalance"
    Public Const ms_ref As String = "ms_ref"
    Public Const ms_dossier As String = "ms_dossier"
    Public Const ms_person As String = "ms_person"
    Public Const ms_itemlawer As String = "ms_itemlawer"

    'colonnes de la table tmutpay
    Public Const tmutpay As String = "tmutpay"
    ''' <summary>
    ''' The mutpay_ names belong to tmutpay. mutpay_impusession shares its suffix with
    ''' fm_impusession.
    ''' </summary>
    Public Const mutpay_id As String = "mutpay_id"
    Public Const mutpay_mut As String = "mutpay_mut"
    Public Const mutpay_impusession As String = "mutpay_impusession"
    Public Const mutpay_dbcr As String = "mutpay_dbcr"

    'colonnes de la table tmutq
    Public Const tmutq As String = "tmutq"
    ''' <summary>
    ''' The mq_ names belong to tmutq. mq_header and mq_mut follow the id, as mv_header and mv_mut
    ''' do in tmutvat.
    ''' </summary>
    Public Const mq_id As String = "mq_id"
    Public Const mq_header As String = "mq_header"
    Public Const mq_mut As String = "mq_mut"
    Public Const mq_period As String = "mq_period"
    Public Const mq_year As String = "mq_year"
    Public Const mq_itemquarter As String = "mq_itemquarter"
    Public Const mq_client As String = "mq_client"
    Public Const mq_dbcr As String = "mq_dbcr"

    'colonnes de la table tmutvat
    Public Const tmutvat As String = "tmutvat"
    ''' <summary>
    ''' The mv_ names belong to tmutvat. mv_fheader and mv_fmut sit next to mv_header and mv_mut,
    ''' and mv_db and mv_cr form a pair.
    ''' </summary>
    Public Const mv_id As String = "mv_id"
    Public Const mv_period As String = "mv_period"
    Public Const mv_header As String = "mv_header"
    Public Const mv_mut As String = "mv_mut"
    Public Const mv_itemvat As String = "mv_itemvat"
    Public Const mv_pct As String = "mv_pct"
    Public Const mv_db As String = "mv_db"
    Public Const mv_cr As String = "mv_cr"
    Public Const mv_partner As String = "mv_partner"
    Public Const mv_financialyear As String = "mv_financialyear"
    Public Const mv_fheader As String = "mv_fheader"
    Public Const mv_fmut As String = "mv_fmut"
    Public Const mv_defintif As String = "mv_defintif"

    'colonnes de la table offices
    Public Const toffice As String = "toffice"
    ''' <summary>
    ''' The off_ names belong to toffice and hold id, tag and person.
    ''' </summary>
    Public Const off_id As String = "off_id"
    Public Const off_tag As String = "off_tag"
    Public Const off_person As String = "off_person"

    'colonnes de la table tpal
    Public Const tpal As String = "tpal"
    ''' <summary>
    ''' The pal_ names belong to tpal. pal_footer, pal_modules, pal_maxpc, pal_isupdating and
    ''' pal_serial share their suffixes with qid_ names in the tqid block.
    ''' </summary>
    Public Const pal_id As String = "pal_id"
    Public Const pal_dossier As String = "pal_dossier"
    Public Const pal_footer As String = "pal_footer"
    Public Const pal_date As String = "pal_date"
    Public Const pal_modules As String = "pal_modules"
    Public Const pal_maxpc As String = "pal_maxpc"
    Public Const pal_isupdating As String = "pal_isupdating"
    Public Const pal_serial As String = "pal_serial"

    'colonnes de la table tparadd
    Public Const tparadd As String = "tparadd"
    ''' <summary>
    ''' The paradd_ names belong to tparadd. paradd_reference, paradd_specimen and paradd_copy match
    ''' add_reference, add_specimen and add_copy in the taddress block.
    ''' </summary>
    Public Const paradd_id As String = "paradd_id"
    Public Const paradd_party As String = "paradd_party"
    Public Const paradd_order As String = "paradd_order"
    Public Const paradd_address As String = "paradd_address"
    Public Const paradd_reference As String = "paradd_reference"
    Public Const paradd_specimen As String = "paradd_specimen"
    Public Const paradd_copy As String = "paradd_copy"
    Public Const paradd_invoice As String = "paradd_invoice"
    Public Const paradd_memo As String = "paradd_memo"

    'colonnes de la table tparrel
    Public Const tparrel As String = "tparrel"
    ''' <summary>
    ''' The parrel_ suffixes for tparrel equal the perrel_ list for tperrel, except that the second
    ''' entry is party instead of person.
    ''' </summary>
    Public Const parrel_id As String = "parrel_id"
    Public Const parrel_party As String = "parrel_party"
    Public Const parrel_order As String = "parrel_order"
    Public Const parrel_relation As String = "parrel_relation"
    Public Const parrel_to_person As String = "parrel_to_person"
    Public Const parrel_date As String = "parrel_date"
    Public Const parrel_number As String = "parrel_number"
    Public Const parrel_memo As String = "parrel_memo"

    'colonnes de la table tpartask
    Public Const tpartask As String = "tpartask"
    ''' <summary>
    ''' The partask_ names belong to tpartask. partask_party and partask_task carry the stems of
    ''' tparty and ttask.
    ''' </summary>
    Public Const partask_id As String = "partask_id"
    Public Const partask_party As String = "partask_party"
    Public Const partask_task As String = "partask_task"
    Public Const partask_pct As String = "partask_pct"

    'colonnes de la table tpartner
    Public Const tpartner As String = "tpartner"
    ''' <summary>
    ''' The pa_ names belong to tpartner. pa_vatdt/pa_vatterm, pa_expdt/pa_expterm and
    ''' pa_quadt/pa_quaterm are pairs, each with a matching lst name: pa_vatdtlst, pa_expdtlst and
    ''' pa_quadtlst.
    ''' </summary>
    Public Const pa_id As String = "pa_id"
    Public Const pa_tag As String = "pa_tag"
    Public Const pa_password As String = "pa_password"
    Public Const pa_person As String = "pa_person"
    Public Const pa_vatduty As String = "pa_vatduty"
    Public Const pa_vatnumber As String = "pa_vatnumber"
    Public Const pa_accountant As String = "pa_accountant"
    Public Const pa_acvatduty As String = "pa_acvatduty"
    Public Const pa_acvatnumber As String = "pa_acvatnumber"
    Public Const pa_country As String = "pa_country"
    Public Const pa_partners As String = "pa_partners"
    Public Const pa_vatdt As String = "pa_vatdt"
    Public Const pa_vatterm As String = "pa_vatterm"
    Public Const pa_expdt As String = "pa_expdt"
    Public Const pa_expterm As String = "pa_expterm"
    Public Const pa_quadt As String = "pa_quadt"
    Public Const pa_quaterm As String = "pa_quaterm"
    Public Const pa_vatdtlst As String = "pa_vatdtlst"
    Public Const pa_expdtlst As String = "pa_expdtlst"
    Public Const pa_quadtlst As String = "pa_quadtlst"
    ''' <summary>
    ''' pa_deb1 to pa_deb5 and pa_cred1 to pa_cred5 are parallel numbered runs. For example,
    ''' "pa_cred" &amp; 3 gives "pa_cred3".
    ''' </summary>
    Public Const pa_deb1 As String = "pa_deb1"
    Public Const pa_deb2 As String = "pa_deb2"
    Public Const pa_deb3 As String = "pa_deb3"
    Public Const pa_deb4 As String = "pa_deb4"
    Public Const pa_deb5 As String = "pa_deb5"
    Public Const pa_cred1 As String = "pa_cred1"
    Public Const pa_cred2 As String = "pa_cred2"
    Public Const pa_cred3 As String = "pa_cred3"
    Public Const pa_cred4 As String = "pa_cred4"
    Public Const pa_cred5 As String = "pa_cred5"
    Public Const pa_createwho As String = "pa_createwho"
    Public Const pa_createdate As String = "pa_createdate"
    Public Const pa_modifywho As String = "pa_modifywho"
    Public Const pa_modifydate As String = "pa_modifydate"
    Public Const pa_datetime As String = "pa_datetime"
    Public Const pa_buyaccepted As String = "pa_buyaccepted"
    Public Const pa_exbillsession As String = "pa_exbillsession"
    Public Const pa_modelinvoice As String = "pa_modelinvoice"
    Public Const pa_modelinvoicedeb As String = "pa_modelinvoicedeb"
    Public Const pa_modelproforma As String = "pa_modelproforma"
    Public Const pa_modelproformadeb As String = "pa_modelproformadeb"
    Public Const pa_modelprovision As String = "pa_modelprovision"
    Public Const pa_modelcreditnote As String = "pa_modelcreditnote"
    Public Const pa_currencysymbol As String = "pa_currencysymbol"

    ''' <summary>
    ''' pa_modelinvoice_test, pa_modelcreditnote_test, pa_modelproforma_test and
    ''' pa_modelprovision_test add a _test ending to four of the six pa_model names. modelinvoicedeb
    ''' and modelproformadeb have no _test form.
    ''' </summary>
    Public Const pa_modelinvoice_test As String = "pa_modelinvoice_test"
    Public Const pa_modelcreditnote_test As String = "pa_modelcreditnote_test"
    Public Const pa_modelproforma_test As String = "pa_modelproforma_test"
    Public Const pa_modelprovision_test As String = "pa_modelprovision_test"

    'colonnes de la table tparty
    Public Const tparty As String = "tparty"
    ''' <summary>
    ''' The par_ names belong to tparty. The par_bill percentage names reuse the fee, costs, costt,
    ''' costo, extcost and goods suffixes of billd_. The matching max names run from billfeemax to
    ''' billextcostmax, so par_billgoodspct has no max twin.
    ''' </summary>
    Public Const par_id As String = "par_id"
    Public Const par_dossier As String = "par_dossier"
    Public Const par_order As String = "par_order"
    Public Const par_group As String = "par_group"
    Public Const par_person As String = "par_person"
    Public Const par_state As String = "par_state"
    Public Const par_register As String = "par_register"
    Public Const par_note As String = "par_note"
    Public Const par_date As String = "par_date"
    Public Const par_feerate As String = "par_feerate"
    Public Const par_enddate As String = "par_enddate"
    Public Const par_billenddate As String = "par_billenddate"
    Public Const par_client As String = "par_client"
    Public Const par_isbillactivity As String = "par_isbillactivity"
    Public Const par_ordernumber As String = "par_ordernumber"
    Public Const par_billfixcostpct As String = "par_billfixcostpct"
    Public Const par_billfeepct As String = "par_billfeepct"
    Public Const par_billcostspct As String = "par_billcostspct"
    Public Const par_billcosttpct As String = "par_billcosttpct"
    Public Const par_billcostopct As String = "par_billcostopct"
    Public Const par_billextcostpct As String = "par_billextcostpct"
    Public Const par_billgoodspct As String = "par_billgoodspct"
    Public Const par_billfeemax As String = "par_billfeemax"
    Public Const par_billcostsmax As String = "par_billcostsmax"
    Public Const par_billcosttmax As String = "par_billcosttmax"
    Public Const par_billcostomax As String = "par_billcostomax"
    Public Const par_billextcostmax As String = "par_billextcostmax"

    'colonnes de la table tpayment
    Public Const tpayment As String = "tpayment"
    ''' <summary>
    ''' The pm_ names belong to tpayment. pm_sale/pm_msale and pm_buy/pm_mbuy pair plain and
    ''' m-prefixed names, and pm_sval, pm_ival, pm_dval, pm_pval and pm_yval form the letter series.
    ''' </summary>
    Public Const pm_id As String = "pm_id"
    Public Const pm_mutationfin As String = "pm_mutationfin"
    Public Const pm_financial As String = "pm_financial"
    Public Const pm_order As String = "pm_order"
    Public Const pm_ref As String = "pm_ref"
    Public Const pm_ledger As String = "pm_ledger"
    Public Const pm_client As String = "pm_client"
    Public Const pm_sale As String = "pm_sale"
    Public Const pm_msale As String = "pm_msale"
    Public Const pm_supplier As String = "pm_supplier"
    Public Const pm_buy As String = "pm_buy"
    Public Const pm_mbuy As String = "pm_mbuy"
    Public Const pm_itemlawer As String = "pm_itemlawer"
    Public Const pm_dossier As String = "pm_dossier"
    Public Const pm_person As String = "pm_person"
    Public Const pm_sval As String = "pm_sval"
    Public Const pm_ival As String = "pm_ival"
    Public Const pm_dval As String = "pm_dval"
    Public Const pm_pval As String = "pm_pval"
    Public Const pm_yval As String = "pm_yval"

    'colonnes de la table tperage
    Public Const tperage As String = "tperage"
    ''' <summary>
    ''' The perage_ names belong to tperage. perage_fromstaff and perage_tostaff form a from/to
    ''' pair.
    ''' </summary>
    Public Const perage_id As String = "perage_id"
    Public Const perage_person As String = "perage_person"
    Public Const perage_dt As String = "perage_dt"
    Public Const perage_time As String = "perage_time"
    Public Const perage_memo As String = "perage_memo"
    Public Const perage_campaign As String = "perage_campaign"
    Public Const perage_doc As String = "perage_doc"
    Public Const perage_dossier As String = "perage_dossier"
    Public Const perage_fromstaff As String = "perage_fromstaff"
    Public Const perage_response As String = "perage_response"
    Public Const perage_status As String = "perage_status"
    Public Const perage_subject As String = "perage_subject"
    Public Const perage_tostaff As String = "perage_tostaff"

    'table tpergro
    Public Const tpergro As String = "tpergro"
    ''' <summary>
    ''' The pergro_ names belong to tpergro. pergro_group carries the stem of tgroup.
    ''' </summary>
    Public Const pergro_id As String = "pergro_id"
    Public Const pergro_person As String = "pergro_person"
    Public Const pergro_order As String = "pergro_order"
    Public Const pergro_group As String = "pergro_group"

    'colonnes de la table tperrel
    Public Const tperrel As String = "tperrel"
    ''' <summary>
    ''' The perrel_ names belong to tperrel. perrel_to_person contains an underscore inside its
    ''' suffix, as parrel_to_person does.
    ''' </summary>
    Public Const perrel_id As String = "perrel_id"
    Public Const perrel_person As String = "perrel_person"
    Public Const perrel_order As String = "perrel_order"
    Public Const perrel_relation As String = "perrel_relation"
    Public Const perrel_to_person As String = "perrel_to_person"
    Public Const perrel_date As String = "perrel_date"
    Public Const perrel_number As String = "perrel_number"
    Public Const perrel_memo As String = "perrel_memo"

    'colonnes de la table tperson
    Public Const tperson As String = "tperson"
    ''' <summary>
    ''' The per_ names belong to tperson. per_street, per_street2, per_streetnr and per_streetbox
    ''' match add_street, add_street2, add_streetnr and add_streetbox. per_ridbilway and
    ''' per_ridbilwayp differ by a final p.
    ''' </summary>
    Public Const per_id As String = "per_id"
    Public Const per_tag As String = "per_tag"
    Public Const per_sound As String = "per_sound"
    Public Const per_ind2 As String = "per_ind2"
    Public Const per_language As String = "per_language"
    Public Const per_shape As String = "per_shape"
    Public Const per_sex As String = "per_sex"
    Public Const per_plural As String = "per_plural"
    Public Const per_form As String = "per_form"
    Public Const per_firstname As String = "per_firstname"
    Public Const per_lastname As String = "per_lastname"
    Public Const per_profession As String = "per_profession"
    Public Const per_residence As String = "per_residence"
    Public Const per_street As String = "per_street"
    Public Const per_street2 As String = "per_street2"
    Public Const per_city As String = "per_city"
    Public Const per_nativecity As String = "per_nativecity"
    Public Const per_birthday As String = "per_birthday"
    Public Const per_majority As String = "per_majority"
    Public Const per_nationality As String = "per_nationality"
    Public Const per_passport As String = "per_passport"
    Public Const per_identity As String = "per_identity"
    Public Const per_vatcode As String = "per_vatcode"
    Public Const per_vatnumber As String = "per_vatnumber"
    Public Const per_fiscalid As String = "per_fiscalid"
    Public Const per_registercode As String = "per_registercode"
    Public Const per_register As String = "per_register"
    Public Const per_registerv As String = "per_registerv"
    Public Const per_registercity As String = "per_registercity"
    Public Const per_memo1 As String = "per_memo1"
    Public Const per_memo2 As String = "per_memo2"
    Public Const per_createwho As String = "per_createwho"
    Public Const per_createdate As String = "per_createdate"
    Public Const per_modifywho As String = "per_modifywho"
    Public Const per_modifydate As String = "per_modifydate"
    Public Const per_resdagv As String = "per_resdagv"
    Public Const per_facsuppress As String = "per_facsuppress"
    Public Const per_ridbilway As String = "per_ridbilway"
    Public Const per_facridfam As String = "per_facridfam"
    Public Const per_rolsort As String = "per_rolsort"
    Public Const per_egcode As String = "per_egcode"
    Public Const per_ridbilwayp As String = "per_ridbilwayp"
    Public Const per_debactivity As String = "per_debactivity"
    Public Const per_ridmal As String = "per_ridmal"
    Public Const per_streetnr As String = "per_streetnr"
    Public Const per_streetbox As String = "per_streetbox"
    Public Const per_datetime As String = "per_datetime"
    Public Const per_rijksregister As String = "per_rijksregister"
    Public Const per_dosstem As String = "per_dosstem"
    Public Const per_bankruptday As String = "per_bankruptday"
    Public Const per_photo As String = "per_photo"
    Public Const per_building As String = "per_building"
    Public Const per_sublocation As String = "per_sublocation"

    'colonnes de la table tpervar
    Public Const tpervar As String = "tpervar"
    ''' <summary>
    ''' The pervar_ names belong to tpervar and run parallel to dosvar_, with person in the place of
    ''' dossier.
    ''' </summary>
    Public Const pervar_id As String = "pervar_id"
    Public Const pervar_person As String = "pervar_person"
    Public Const pervar_order As String = "pervar_order"
    Public Const pervar_varia As String = "pervar_varia"
    Public Const pervar_item As String = "pervar_item"

    'colonnes de la table tphone
    Public Const tphone As String = "tphone"
    ''' <summary>
    ''' The pho_ names belong to tphone. pho_city and pho_number follow pho_type.
    ''' </summary>
    Public Const pho_id As String = "pho_id"
    Public Const pho_person As String = "pho_person"
    Public Const pho_order As String = "pho_order"
    Public Const pho_type As String = "pho_type"
    Public Const pho_city As String = "pho_city"
    Public Const pho_number As String = "pho_number"
    Public Const pho_memo As String = "pho_memo"

    'colonnes de la table tpit
    Public Const tpit As String = "tpit"
    ''' <summary>
    ''' The pit_ names belong to tpit and hold id, key and bag, the same suffixes as tpi_ for ttpi.
    ''' </summary>
    Public Const pit_id As String = "pit_id"
    Public Const pit_key As String = "pit_key"
    Public Const pit_bag As String = "pit_bag"

    'colonnes de la table tpraxislaw
    Public Const tpraxislaw As String = "tpraxislaw"
    ''' <summary>
    ''' The prax_ names belong to tpraxislaw. prax_staff, prax_year, prax_pct and prax_ledger follow
    ''' the id.
    ''' </summary>
    Public Const prax_id As String = "prax_id"
    Public Const prax_staff As String = "prax_staff"
    Public Const prax_year As String = "prax_year"
    Public Const prax_pct As String = "prax_pct"
    Public Const prax_ledger As String = "prax_ledger"

    'colonnes de la table tprescription
    Public Const tprescription As String = "tprescription"
    ''' <summary>
    ''' The pre_ names belong to tprescription. pre_years, pre_months and pre_days pair with
    ''' pre_maxyears, pre_maxmonths and pre_maxdays.
    ''' </summary>
    Public Const pre_id As String = "pre_id"
    Public Const pre_tag As String = "pre_tag"
    Public Const pre_years As String = "pre_years"
    Public Const pre_months As String = "pre_months"
    Public Const pre_days As String = "pre_days"
    Public Const pre_maxyears As String = "pre_maxyears"
    Public Const pre_maxmonths As String = "pre_maxmonths"
    Public Const pre_maxdays As String = "pre_maxdays"
    Public Const pre_adquo As String = "pre_adquo"
    Public Const pre_adquem As String = "pre_adquem"
    Public Const pre_interruption As String = "pre_interruption"
    Public Const pre_suspension As String = "pre_suspension"
    Public Const pre_workdayafter As String = "pre_workdayafter"
    Public Const pre_memo As String = "pre_memo"
    Public Const pre_reporting As String = "pre_reporting"

    'colonnes de la table tprofession
    Public Const tprofession As String = "tprofession"
    ''' <summary>
    ''' The pro_ names belong to tprofession. pro_onaddress sits between tag and code.
    ''' </summary>
    Public Const pro_id As String = "pro_id"
    Public Const pro_tag As String = "pro_tag"
    Public Const pro_onaddress As String = "pro_onaddress"
    Public Const pro_code As String = "pro_code"

    'colonnes de la table tquery
    Public Const tquery As String = "tquery"
    ''' <summary>
    ''' The q_ names belong to tquery. q_val1 to q_val10 are unpadded, so "q_val" &amp; 10 gives
    ''' "q_val10", while the rt_ block below pads its numbers to two digits.
    ''' </summary>
    Public Const q_id As String = "q_id"
    Public Const q_tag As String = "q_tag"
    Public Const q_group As String = "q_group"
    Public Const q_description As String = "q_description"
    Public Const q_cmd As String = "q_cmd"
    Public Const q_xmlfile As String = "q_xmlfile"
    Public Const q_val1 As String = "q_val1"
    Public Const q_val2 As String = "q_val2"
    Public Const q_val3 As String = "q_val3"
    Public Const q_val4 As String = "q_val4"
    Public Const q_val5 As String = "q_val5"
    Public Const q_val6 As String = "q_val6"
    Public Const q_val7 As String = "q_val7"
    Public Const q_val8 As String = "q_val8"
    Public Const q_val9 As String = "q_val9"
    Public Const q_val10 As String = "q_val10"
    Public Const q_createwho As String = "q_createwho"
    Public Const q_createdate As String = "q_createdate"
    Public Const q_modifywho As String = "q_modifywho"
    Public Const q_modifydate As String = "q_modifydate"

    'colonnes de la table tqid
    Public Const tqid As String = "tqid"
    ''' <summary>
    ''' The qid_ names belong to tqid. Many suffixes begin with a three-letter stem after the prefix
    ''' (bok, bil, per, fac, dos). Later ones, such as generatefolders and folderactiveroot, are
    ''' written out in full words.
    ''' </summary>
    Public Const qid_id As String = "qid_id"
    Public Const qid_date As String = "qid_date"
    Public Const qid_tag As String = "qid_tag"
    Public Const qid_street As String = "qid_street"
    Public Const qid_city As String = "qid_city"
    Public Const qid_country As String = "qid_country"
    Public Const qid_currency As String = "qid_currency"
    Public Const qid_language As String = "qid_language"
    Public Const qid_decimals As String = "qid_decimals"
    Public Const qid_telzone As String = "qid_telzone"
    Public Const qid_footer As String = "qid_footer"
    Public Const qid_modules As String = "qid_modules"
    Public Const qid_serial As String = "qid_serial"
    Public Const qid_maxpc As String = "qid_maxpc"
    Public Const qid_vercom As String = "qid_vercom"
    Public Const qid_verddl As String = "qid_verddl"
    Public Const qid_verpgm As String = "qid_verpgm"
    Public Const qid_patdoc As String = "qid_patdoc"
    Public Const qid_patlib As String = "qid_patlib"
    Public Const qid_isbeta As String = "qid_isbeta"
    Public Const qid_isupdating As String = "qid_isupdating"
    Public Const qid_isbusy As String = "qid_isbusy"
    ''' <summary>
    ''' The qid_bok names run from bokbolbokcpy to boktypsavdoc in alphabetical order of the part
    ''' after the prefix.
    ''' </summary>
    Public Const qid_bokbolbokcpy As String = "qid_bokbolbokcpy"
    Public Const qid_bokbolbokhon As String = "qid_bokbolbokhon"
    Public Const qid_bokbolbokrap As String = "qid_bokbolbokrap"
    Public Const qid_bokbolboksec As String = "qid_bokbolboksec"
    Public Const qid_bokbolcntpag As String = "qid_bokbolcntpag"
    Public Const qid_bokbolcpynul As String = "qid_bokbolcpynul"
    Public Const qid_bokbolkilaut As String = "qid_bokbolkilaut"
    Public Const qid_bokbolsavdoc As String = "qid_bokbolsavdoc"
    Public Const qid_bokbolsecadd As String = "qid_bokbolsecadd"
    Public Const qid_bokcnthonuur As String = "qid_bokcnthonuur"
    Public Const qid_bokcntrapdag As String = "qid_bokcntrapdag"
    Public Const qid_bokpatsavdoc As String = "qid_bokpatsavdoc"
    Public Const qid_bokridhontex As String = "qid_bokridhontex"
    Public Const qid_bokridrappel As String = "qid_bokridrappel"
    Public Const qid_bokridseccpy As String = "qid_bokridseccpy"
    Public Const qid_bokridsecorg As String = "qid_bokridsecorg"
    Public Const qid_boktypsavdoc As String = "qid_boktypsavdoc"
    Public Const qid_bilridbilway As String = "qid_bilridbilway"
    Public Const qid_bilridbilren As String = "qid_bilridbilren"
    Public Const qid_bilrulsor As String = "qid_bilrulsor"
    Public Const qid_bilrulhow As String = "qid_bilrulhow"
    Public Const qid_percntdocorg As String = "qid_percntdocorg"
    Public Const qid_percntdoccpy As String = "qid_percntdoccpy"
    Public Const qid_isboot As String = "qid_isboot"
    Public Const qid_tumbag As String = "qid_tumbag"
    Public Const qid_tumcom As String = "qid_tumcom"
    Public Const qid_facridfam As String = "qid_facridfam"
    Public Const qid_facbolkan As String = "qid_facbolkan"
    Public Const qid_facdodead As String = "qid_facdodead"
    Public Const qid_facmargin As String = "qid_facmargin"
    Public Const qid_facgoword As String = "qid_facgoword"
    Public Const qid_facfacnum As String = "qid_facfacnum"
    Public Const qid_facmilies As String = "qid_facmilies"
    Public Const qid_facpctkan As String = "qid_facpctkan"
    Public Const qid_facbtwpro As String = "qid_facbtwpro"
    Public Const qid_facbtwkan As String = "qid_facbtwkan"
    Public Const qid_facvalmin As String = "qid_facvalmin"
    Public Const qid_facfacnew As String = "qid_facfacnew"
    Public Const qid_dosnumfix As String = "qid_dosnumfix"
    Public Const qid_facridvor As String = "qid_facridvor"
    Public Const qid_rawcity As String = "qid_rawcity"
    Public Const qid_rawcountry As String = "qid_rawcountry"
    Public Const qid_daypalgen As String = "qid_daypalgen"
    Public Const qid_wopbol35plus As String = "qid_wopbol35plus"
    Public Const qid_perbolcitlow As String = "qid_perbolcitlow"
    Public Const qid_facridqur As String = "qid_facridqur"
    Public Const qid_facridtes As String = "qid_facridtes"
    Public Const qid_gengod As String = "qid_gengod"
    Public Const qid_dosbolven As String = "qid_dosbolven"
    Public Const qid_lexbrowse As String = "qid_lexbrowse"
    Public Const qid_forceoffice As String = "qid_forceoffice"
    Public Const qid_validatedos As String = "qid_validatedos"
    Public Const qid_validateclteg As String = "qid_validateclteg"
    Public Const qid_validatevaria As String = "qid_validatevaria"
    Public Const qid_nooptionval As String = "qid_nooptionval"
    Public Const qid_maxrow As String = "qid_maxrow"
    Public Const qid_puzdosplusage As String = "qid_puzdosplusage"
    Public Const qid_bokridsemcpy As String = "qid_bokridsemcpy"
    Public Const qid_bokridsemorg As String = "qid_bokridsemorg"
    Public Const qid_generatefolders As String = "qid_generatefolders"
    Public Const qid_usecustomfolder As String = "qid_usecustomfolder"
    Public Const qid_usepathunderscores As String = "qid_usepathunderscores"
    Public Const qid_usernewmerger As String = "qid_usernewmerger"
    Public Const qid_folderactiveroot As String = "qid_folderactiveroot"
    Public Const qid_folderarchiveroot As String = "qid_folderarchiveroot"
    Public Const qid_usefoldersarchive As String = "qid_usefoldersarchive"
    Public Const qid_filenamecase As String = "qid_filenamecase"
    ''' <summary>
    ''' qid_currencysymbol shares its suffix with pa_currencysymbol, while bilsetup_curnosymbol is a
    ''' different spelling.
    ''' </summary>
    Public Const qid_currencysymbol As String = "qid_currencysymbol"
    Public Const qid_facweb As String = "qid_facweb"

    'colonnes de la table tray
    Public Const tray As String = "tray"
    ''' <summary>
    ''' The ray_ names belong to tray. ray_logday/ray_logtim, ray_qitday/ray_qittim and
    ''' ray_qelday/ray_qeltim are day/tim pairs, and the xec and qel groups each end in pat, tum and
    ''' rem.
    ''' </summary>
    Public Const ray_id As String = "ray_id"
    Public Const ray_ridbos As String = "ray_ridbos"
    Public Const ray_tag As String = "ray_tag"
    Public Const ray_loc As String = "ray_loc"
    Public Const ray_milver As String = "ray_milver"
    Public Const ray_ignore As String = "ray_ignore"
    Public Const ray_tip1 As String = "ray_tip1"
    Public Const ray_tip2 As String = "ray_tip2"
    Public Const ray_ridkid As String = "ray_ridkid"
    Public Const ray_logday As String = "ray_logday"
    Public Const ray_logtim As String = "ray_logtim"
    Public Const ray_qitday As String = "ray_qitday"
    Public Const ray_qittim As String = "ray_qittim"
    Public Const ray_xecpat As String = "ray_xecpat"
    Public Const ray_xectum As String = "ray_xectum"
    Public Const ray_xecrem As String = "ray_xecrem"
    Public Const ray_qelday As String = "ray_qelday"
    Public Const ray_qeltim As String = "ray_qeltim"
    Public Const ray_qelpat As String = "ray_qelpat"
    Public Const ray_qeltum As String = "ray_qeltum"
    Public Const ray_qelrem As String = "ray_qelrem"
    Public Const ray_bolter As String = "ray_bolter"

    'colonnes de la table trecentdossier
    Public Const trecentdossier As String = "trecentdossier"
    ''' <summary>
    ''' The rd_ names belong to trecentdossier and hold id, user and dossier.
    ''' </summary>
    Public Const rd_id As String = "rd_id"
    Public Const rd_user As String = "rd_user"
    Public Const rd_dossier As String = "rd_dossier"

    'colonnes de la table trelation
    Public Const trelation As String = "trelation"
    ''' <summary>
    ''' The rel_ names belong to trelation. rel_dossier and rel_conflict come after rel_code, and
    ''' dos_conflict in the tdossier block shares the conflict suffix.
    ''' </summary>
    Public Const rel_id As String = "rel_id"
    Public Const rel_tag As String = "rel_tag"
    Public Const rel_sex As String = "rel_sex"
    Public Const rel_plural As String = "rel_plural"
    Public Const rel_code As String = "rel_code"
    Public Const rel_dossier As String = "rel_dossier"
    Public Const rel_conflict As String = "rel_conflict"

    'colonnes de la table treport
    Public Const treport As String = "treport"
    ''' <summary>
    ''' The rt_ names belong to treport. Besides rt_report, rt_userid, rt_username and rt_title, the
    ''' block is made of the numbered series l, s, m, p and t, each padded to two digits.
    ''' </summary>
    Public Const rt_id As String = "rt_id"
    Public Const rt_report As String = "rt_report"
    Public Const rt_userid As String = "rt_userid"
    Public Const rt_username As String = "rt_username"
    Public Const rt_title As String = "rt_title"
    ''' <summary>
    ''' rt_l01 to rt_l20 are zero-padded, so a name must be built as "rt_l" &amp; n.ToString("00").
    ''' For n = 7 that gives "rt_l07"; "rt_l7" matches nothing here.
    ''' </summary>
    Public Const rt_l01 As String = "rt_l01"
    Public Const rt_l02 As String = "rt_l02"
    Public Const rt_l03 As String = "rt_l03"
    Public Const rt_l04 As String = "rt_l04"
    Public Const rt_l05 As String = "rt_l05"
    Public Const rt_l06 As String = "rt_l06"
    Public Const rt_l07 As String = "rt_l07"
    Public Const rt_l08 As String = "rt_l08"
    Public Const rt_l09 As String = "rt_l09"
    Public Const rt_l10 As String = "rt_l10"
    Public Const rt_l11 As String = "rt_l11"
    Public Const rt_l12 As String = "rt_l12"
    Public Const rt_l13 As String = "rt_l13"
    Public Const rt_l14 As String = "rt_l14"
    Public Const rt_l15 As String = "rt_l15"
    Public Const rt_l16 As String = "rt_l16"
    Public Const rt_l17 As String = "rt_l17"
    Public Const rt_l18 As String = "rt_l18"
    Public Const rt_l19 As String = "rt_l19"
    Public Const rt_l20 As String = "rt_l20"
    ''' <summary>
    ''' rt_s01 to rt_s30 use the same two-digit form and run to 30 rather than 20.
    ''' </summary>
    Public Const rt_s01 As String = "rt_s01"
    Public Const rt_s02 As String = "rt_s02"
    Public Const rt_s03 As String = "rt_s03"
    Public Const rt_s04 As String = "rt_s04"
    Public Const rt_s05 As String = "rt_s05"
    Public Const rt_s06 As String = "rt_s06"
    Public Const rt_s07 As String = "rt_s07"
    Public Const rt_s08 As String = "rt_s08"
    Public Const rt_s09 As String = "rt_s09"
    Public Const rt_s10 As String = "rt_s10"
    Public Const rt_s11 As String = "rt_s11"
    Public Const rt_s12 As String = "rt_s12"
    Public Const rt_s13 As String = "rt_s13"
    Public Const rt_s14 As String = "rt_s14"
    Public Const rt_s15 As String = "rt_s15"
    Public Const rt_s16 As String = "rt_s16"
    Public Const rt_s17 As String = "rt_s17"
    Public Const rt_s18 As String = "rt_s18"
    Public Const rt_s19 As String = "rt_s19"
    Public Const rt_s20 As String = "rt_s20"
    Public Const rt_s21 As String = "rt_s21"
    Public Const rt_s22 As String = "rt_s22"
    Public Const rt_s23 As String = "rt_s23"
    Public Const rt_s24 As String = "rt_s24"
    Public Const rt_s25 As String = "rt_s25"
    Public Const rt_s26 As String = "rt_s26"
    Public Const rt_s27 As String = "rt_s27"
    Public Const rt_s28 As String = "rt_s28"
    Public Const rt_s29 As String = "rt_s29"
    Public Const rt_s30 As String = "rt_s30"
    ''' <summary>
    ''' rt_m01 to rt_m50 are the longest rt_ series. For example, "rt_m" &amp; 50.ToString("00")
    ''' gives "rt_m50".
    ''' </summary>
    Public Const rt_m01 As String = "rt_m01"
    Public Const rt_m02 As String = "rt_m02"
    Public Const rt_m03 As String = "rt_m03"
    Public Const rt_m04 As String = "rt_m04"
    Public Const rt_m05 As String = "rt_m05"
    Public Const rt_m06 As String = "rt_m06"
    Public Const rt_m07 As String = "rt_m07"
    Public Const rt_m08 As String = "rt_m08"
    Public Const rt_m09 As String = "rt_m09"
    Public Const rt_m10 As String = "rt_m10"
    Public Const rt_m11 As String = "rt_m11"
    Public Const rt_m12 As String = "rt_m12"
    Public Const rt_m13 As String = "rt_m13"
    Public Const rt_m14 As String = "rt_m14"
    Public Const rt_m15 As String = "rt_m15"
    Public Const rt_m16 As String = "rt_m16"
    Public Const rt_m17 As String = "rt_m17"
    Public Const rt_m18 As String = "rt_m18"
    Public Const rt_m19 As String = "rt_m19"
    Public Const rt_m20 As String = "rt_m20"
    Public Const rt_m21 As String = "rt_m21"
    Public Const rt_m22 As String = "rt_m22"
    Public Const rt_m23 As String = "rt_m23"
    Public Const rt_m24 As String = "rt_m24"
    Public Const rt_m25 As String = "rt_m25"
    Public Const rt_m26 As String = "rt_m26"
    Public Const rt_m27 As String = "rt_m27"
    Public Const rt_m28 As String = "rt_m28"
    Public Const rt_m29 As String = "rt_m29"
    Public Const rt_m30 As String = "rt_m30"
    Public Const rt_m31 As String = "rt_m31"
    Public Const rt_m32 As String = "rt_m32"
    Public Const rt_m33 As String = "rt_m33"
    Public Const rt_m34 As String = "rt_m34"
    Public Const rt_m35 As String = "rt_m35"
    Public Const rt_m36 As String = "rt_m36"
    Public Const rt_m37 As String = "rt_m37"
    Public Const rt_m38 As String = "rt_m38"
    Public Const rt_m39 As String = "rt_m39"
    Public Const rt_m40 As String = "rt_m40"
    Public Const rt_m41 As String = "rt_m41"
    Public Const rt_m42 As String = "rt_m42"
    Public Const rt_m43 As String = "rt_m43"
    Public Const rt_m44 As String = "rt_m44"
    Public Const rt_m45 As String = "rt_m45"
    Public Const rt_m46 As String = "rt_m46"
    Public Const rt_m47 As String = "rt_m47"
    Public Const rt_m48 As String = "rt_m48"
    Public Const rt_m49 As String = "rt_m49"
    Public Const rt_m50 As String = "rt_m50"

    ''' <summary>
    ''' rt_p01 to rt_p20 form the fourth two-digit series, set apart by a blank line.
    ''' </summary>
    Public Const rt_p01 As String = "rt_p01"
    Public Const rt_p02 As String = "rt_p02"
    Public Const rt_p03 As String = "rt_p03"
    Public Const rt_p04 As String = "rt_p04"
    Public Const rt_p05 As String = "rt_p05"
    Public Const rt_p06 As String = "rt_p06"
    Public Const rt_p07 As String = "rt_p07"
    Public Const rt_p08 As String = "rt_p08"
    Public Const rt_p09 As String = "rt_p09"
    Public Const rt_p10 As String = "rt_p10"
    Public Const rt_p11 As String = "rt_p11"
    Public Const rt_p12 As String = "rt_p12"
    Public Const rt_p13 As String = "rt_p13"
    Public Const rt_p14 As String = "rt_p14"
    Public Const rt_p15 As String = "rt_p15"
    Public Const rt_p16 As String = "rt_p16"
    Public Const rt_p17 As String = "rt_p17"
    Public Const rt_p18 As String = "rt_p18"
    Public Const rt_p19 As String = "rt_p19"
    Public Const rt_p20 As String = "rt_p20"

    ''' <summary>
    ''' rt_t01 to rt_t05 close the rt_ block. With two digits, n = 5 gives "rt_t05".
    ''' </summary>
    Public Const rt_t01 As String = "rt_t01"
    Public Const rt_t02 As String = "rt_t02"
    Public Const rt_t03 As String = "rt_t03"
    Public Const rt_t04 As String = "rt_t04"
    Public Const rt_t05 As String = "rt_t05"

    'colonnes de la table tresidence
    Public Const tresidence As String = "tresidence"
    ''' <summary>
    ''' The res_ names belong to tresidence and hold id, tag and code. for_residence and
    ''' per_residence carry this table's stem.
    ''' </summary>
    Public Const res_id As String = "res_id"
    Public Const res_tag As String = "res_tag"
    Public Const res_code As String = "res_code"

    'colonnes de la table trijksregister
    Public Const trijksregister As String = "trijksregister"
    ''' <summary>
    ''' The rr_ names belong to trijksregister. rr_firstname1, rr_firstname2, rr_plastname and
    ''' rr_pfirstname sit together, and rr_senddate and rr_receivedate form a pair. rr_infoId keeps
    ''' a capital I.
    ''' </summary>
    Public Const rr_id As String = "rr_id"
    Public Const rr_partnerid As String = "rr_partnerid"
    Public Const rr_type As String = "rr_type"
    Public Const rr_person As String = "rr_person"
    Public Const rr_lastname As String = "rr_lastname"
    Public Const rr_firstname1 As String = "rr_firstname1"
    Public Const rr_firstname2 As String = "rr_firstname2"
    Public Const rr_plastname As String = "rr_plastname"
    Public Const rr_pfirstname As String = "rr_pfirstname"
    Public Const rr_birthdate As String = "rr_birthdate"
    Public Const rr_birthvary As String = "rr_birthvary"
    Public Const rr_birthcity As String = "rr_birthcity"
    Public Const rr_sex As String = "rr_sex"
    Public Const rr_street As String = "rr_street"
    Public Const rr_streetnr As String = "rr_streetnr"
    Public Const rr_city As String = "rr_city"
    Public Const rr_dossier As String = "rr_dossier"
    Public Const rr_ref As String = "rr_ref"
    Public Const rr_goal As String = "rr_goal"
    Public Const rr_procedure As String = "rr_procedure"
    Public Const rr_infoId As String = "rr_infoId"
    Public Const rr_infotxt As String = "rr_infotxt"
    Public Const rr_motivation As String = "rr_motivation"
    Public Const rr_session As String = "rr_session"
    Public Const rr_senddate As String = "rr_senddate"
    Public Const rr_receivedate As String = "rr_receivedate"
    Public Const rr_usname As String = "rr_usname"

    'colonnes de la table trulebuy
    Public Const trulebuy As String = "trulebuy"
    ''' <summary>
    ''' The rb_ names belong to trulebuy. rb_ivolume and rb_ivolumebe differ by a be ending, as
    ''' mu_dbcr and mu_dbcrbe do in tmut. rb_ledger/rb_ledgerd pair with rb_ivat/rb_ivatd.
    ''' </summary>
    Public Const rb_id As String = "rb_id"
    Public Const rb_partner As String = "rb_partner"
    Public Const rb_tag As String = "rb_tag"
    Public Const rb_name As String = "rb_name"
    Public Const rb_isinvoice As String = "rb_isinvoice"
    Public Const rb_itype As String = "rb_itype"
    Public Const rb_ivolume As String = "rb_ivolume"
    Public Const rb_ivolumebe As String = "rb_ivolumebe"
    Public Const rb_pct As String = "rb_pct"
    Public Const rb_import As String = "rb_import"
    Public Const rb_ivat As String = "rb_ivat"
    Public Const rb_ledger As String = "rb_ledger"
    Public Const rb_ivatd As String = "rb_ivatd"
    Public Const rb_ledgerd As String = "rb_ledgerd"

    'colonnes de la table trulesale
    Public Const trulesale As String = "trulesale"
    ''' <summary>
    ''' The rs_ names belong to trulesale. The block has rs_iquarter and rs_category, which rb_
    ''' lacks, and no be- or d-suffixed names.
    ''' </summary>
    Public Const rs_id As String = "rs_id"
    Public Const rs_partner As String = "rs_partner"
    Public Const rs_tag As String = "rs_tag"
    Public Const rs_name As String = "rs_name"
    Public Const rs_isinvoice As String = "rs_isinvoice"
    Public Const rs_ivolume As String = "rs_ivolume"
    Public Const rs_pct As String = "rs_pct"
    Public Const rs_ivat As String = "rs_ivat"
    Public Const rs_ledger As String = "rs_ledger"
    Public Const rs_iquarter As String = "rs_iquarter"
    Public Const rs_category As String = "rs_category"

    'colonnes de la table tsale
    Public Const tsale As String = "tsale"
    ''' <summary>
    ''' The sa_ names belong to tsale. The i, d and y series each have rate, volume, disco, vat,
    ''' total and balance. Each series has a single vat name where bu_ splits it into vatno, vatp
    ''' and vatd.
    ''' </summary>
    Public Const sa_id As String = "sa_id"
    Public Const sa_yeardiary As String = "sa_yeardiary"
    Public Const sa_isinvoice As String = "sa_isinvoice"
    Public Const sa_isprovision As String = "sa_isprovision"
    Public Const sa_bookdate As String = "sa_bookdate"
    Public Const sa_number As String = "sa_number"
    Public Const sa_date As String = "sa_date"
    Public Const sa_period As String = "sa_period"
    Public Const sa_session As String = "sa_session"
    Public Const sa_client As String = "sa_client"
    Public Const sa_salerule As String = "sa_salerule"
    Public Const sa_term As String = "sa_term"
    Public Const sa_expire As String = "sa_expire"
    Public Const sa_discountpct As String = "sa_discountpct"
    Public Const sa_discountpay As String = "sa_discountpay"
    Public Const sa_toexhort As String = "sa_toexhort"
    Public Const sa_exhorted As String = "sa_exhorted"
    Public Const sa_lediscopay As String = "sa_lediscopay"
    Public Const sa_reference As String = "sa_reference"
    Public Const sa_refpay As String = "sa_refpay"
    Public Const sa_dossier As String = "sa_dossier"
    Public Const sa_itemlawer As String = "sa_itemlawer"
    Public Const sa_person As String = "sa_person"
    Public Const sa_currency As String = "sa_currency"
    Public Const sa_irate As String = "sa_irate"
    Public Const sa_ivolume As String = "sa_ivolume"
    Public Const sa_idisco As String = "sa_idisco"
    Public Const sa_ivat As String = "sa_ivat"
    Public Const sa_itotal As String = "sa_itotal"
    Public Const sa_ibalance As String = "sa_ibalance"
    Public Const sa_drate As String = "sa_drate"
    Public Const sa_dvolume As String = "sa_dvolume"
    Public Const sa_ddisco As String = "sa_ddisco"
    Public Const sa_dvat As String = "sa_dvat"
    Public Const sa_dtotal As String = "sa_dtotal"
    Public Const sa_dbalance As String = "sa_dbalance"
    Public Const sa_yrate As String = "sa_yrate"
    Public Const sa_yvolume As String = "sa_yvolume"
    Public Const sa_ydisco As String = "sa_ydisco"
    Public Const sa_yvat As String = "sa_yvat"
    Public Const sa_ytotal As String = "sa_ytotal"
    Public Const sa_ybalance As String = "sa_ybalance"
    Public Const sa_processed As String = "sa_processed"
    Public Const sa_vatprocessed As String = "sa_vatprocessed"
    Public Const sa_code1 As String = "sa_code1"
    Public Const sa_code2 As String = "sa_code2"
    Public Const sa_code3 As String = "sa_code3"
    Public Const sa_code4 As String = "sa_code4"
    Public Const sa_code5 As String = "sa_code5"
    Public Const sa_createwho As String = "sa_createwho"
    Public Const sa_createdate As String = "sa_createdate"
    Public Const sa_modifywho As String = "sa_modifywho"
    Public Const sa_modifydate As String = "sa_modifydate"

    'colonnes de la table tsalerule
    Public Const tsalerule As String = "tsalerule"
    ''' <summary>
    ''' The sr_ names belong to tsalerule. sr_category matches rs_category in trulesale, and
    ''' sr_rulesale carries the same stem as the trulesale constant.
    ''' </summary>
    Public Const sr_id As String = "sr_id"
    Public Const sr_partner As String = "sr_partner"
    Public Const sr_tag As String = "sr_tag"
    Public Const sr_ledger As String = "sr_ledger"
    Public Const sr_rulesale As String = "sr_rulesale"
    Public Const sr_category As String = "sr_category"

    'colonnes de la table tschema
    Public Const tschema As String = "tschema"
    ''' <summary>
    ''' The sc_ names belong to tschema and hold id, partner and tag. le_schema1 to le_schema3 in
    ''' tledger carry the schema stem.
    ''' </summary>
    Public Const sc_id As String = "sc_id"
    Public Const sc_partner As String = "sc_partner"
    Public Const sc_tag As String = "sc_tag"

    'colonnes de la table tspecialvat
    Public Const tspecialvat As String = "tspecialvat"
    ''' <summary>
    ''' The sv_ names belong to tspecialvat. sv_debet and sv_credit form a pair, and sv_mutationbuy
    ''' and sv_payment carry the tmutationbuy and tpayment stems.
    ''' </summary>
    Public Const sv_id As String = "sv_id"
    Public Const sv_partner As String = "sv_partner"
    Public Const sv_year As String = "sv_year"
    Public Const sv_itemvat As String = "sv_itemvat"
    Public Const sv_period As String = "sv_period"
    Public Const sv_debet As String = "sv_debet"
    Public Const sv_credit As String = "sv_credit"
    Public Const sv_mutationbuy As String = "sv_mutationbuy"
    Public Const sv_payment As String = "sv_payment"
    Public Const sv_processed As String = "sv_processed"

    'colonnes de la table tstados
    Public Const tstados As String = "tstados"
    ''' <summary>
    ''' The stados_ names belong to tstados and hold id, dossier and staff.
    ''' </summary>
    Public Const stados_id As String = "stados_id"
    Public Const stados_dossier As String = "stados_dossier"
    Public Const stados_staff As String = "stados_staff"

    'colonnes de la table tstaff
    Public Const tstaff As String = "tstaff"
    ''' <summary>
    ''' The sta_ names belong to tstaff. sta_contractbegin/sta_contractend and
    ''' sta_promotiondate/sta_promotionamount are pairs. A run of pay names (payunit to payperiod)
    ''' follows sta_car, and sta_paytimefix appears later in the block.
    ''' </summary>
    Public Const sta_id As String = "sta_id"
    Public Const sta_tag As String = "sta_tag"
    Public Const sta_person As String = "sta_person"
    Public Const sta_order As String = "sta_order"
    Public Const sta_function As String = "sta_function"
    Public Const sta_code As String = "sta_code"
    Public Const sta_contractbegin As String = "sta_contractbegin"
    Public Const sta_contractend As String = "sta_contractend"
    Public Const sta_promotiondate As String = "sta_promotiondate"
    Public Const sta_promotionamount As String = "sta_promotionamount"

    ''' <summary>
    ''' sta_holidays and sta_holidaysdone sit between blank lines. The tstaholiday block below uses
    ''' its own staholiday_ prefix.
    ''' </summary>
    Public Const sta_holidays As String = "sta_holidays"
    Public Const sta_holidaysdone As String = "sta_holidaysdone"

    Public Const sta_car As String = "sta_car"
    Public Const sta_payunit As String = "sta_payunit"
    Public Const sta_paytime As String = "sta_paytime"
    Public Const sta_payminimum As String = "sta_payminimum"
    Public Const sta_paymaximum As String = "sta_paymaximum"
    Public Const sta_paygross As String = "sta_paygross"
    Public Const sta_payperiod As String = "sta_payperiod"
    Public Const sta_specialityunit As String = "sta_specialityunit"
    Public Const sta_specialitytime As String = "sta_specialitytime"
    Public Const sta_language As String = "sta_language"
    Public Const sta_riddog As String = "sta_riddog"
    Public Const sta_tip1 As String = "sta_tip1"
    Public Const sta_tip2 As String = "sta_tip2"
    Public Const sta_bolgod As String = "sta_bolgod"
    Public Const sta_initials As String = "sta_initials"
    Public Const sta_namtet As String = "sta_namtet"
    Public Const sta_partner As String = "sta_partner"
    Public Const sta_createwho As String = "sta_createwho"
    Public Const sta_createdate As String = "sta_createdate"
    Public Const sta_modifywho As String = "sta_modifywho"
    Public Const sta_modifydate As String = "sta_modifydate"
    Public Const sta_dominus As String = "sta_dominus"
    Public Const sta_panmil As String = "sta_panmil"
    Public Const sta_type As String = "sta_type"
    Public Const sta_office As String = "sta_office"
    Public Const sta_datetime As String = "sta_datetime"
    Public Const sta_rijksregister As String = "sta_rijksregister"
    Public Const sta_contributor As String = "sta_contributor"
    Public Const sta_sector As String = "sta_sector"
    Public Const sta_paytimefix As String = "sta_paytimefix"
    Public Const sta_prognose As String = "sta_prognose"
    Public Const sta_budget As String = "sta_budget"
    Public Const sta_time As String = "sta_time"
    Public Const sta_email As String = "sta_email"
    Public Const sta_boss As String = "sta_boss"
    Public Const sta_checkprognose As String = "sta_checkprognose"
    Public Const sta_checktime As String = "sta_checktime"
    Public Const sta_lstdtchecked As String = "sta_lstdtchecked"
    Public Const sta_todo As String = "sta_todo"
    Public Const sta_namemail As String = "sta_namemail"
    Public Const sta_pwd As String = "sta_pwd"
    Public Const sta_stopped As String = "sta_stopped"

    'colonnes de la table tstaholiday
    Public Const tstaholiday As String = "tstaholiday"
    ''' <summary>
    ''' The staholiday_ names belong to tstaholiday. staholiday_from and staholiday_to form a
    ''' from/to pair.
    ''' </summary>
    Public Const staholiday_id As String = "staholiday_id"
    Public Const staholiday_staff As String = "staholiday_staff"
    Public Const staholiday_from As String = "staholiday_from"
    Public Const staholiday_to As String = "staholiday_to"
    Public Const staholiday_memo As String = "staholiday_memo"

    'colonnes de la table tstaoff
    Public Const tstaoff As String = "tstaoff"
    ''' <summary>
    ''' The staoff_ names belong to tstaoff. staoff_staff, staoff_office and staoff_ledger carry the
    ''' tstaff, toffice and tledger stems, and staoff_access follows them.
    ''' </summary>
    Public Const staoff_id As String = "staoff_id"
    Public Const staoff_staff As String = "staoff_staff"
    Public Const staoff_office As String = "staoff_office"
    Public Const staoff_ledger As String = "staoff_ledger"
    Public Const staoff_access As String = "staoff_access"

    'colonnes de la table tsupplier
    Public Const tsupplier As String = "tsupplier"
    ''' <summary>
    ''' The sp_ names belong to tsupplier. sp_buyrule and sp_buyrule1 to sp_buyrule4 are five
    ''' distinct names, and the balance and reminder names mirror cl_ under tclient.
    ''' </summary>
    Public Const sp_id As String = "sp_id"
    Public Const sp_person As String = "sp_person"
    Public Const sp_tag As String = "sp_tag"
    Public Const sp_partner As String = "sp_partner"
    Public Const sp_buyrule As String = "sp_buyrule"
    Public Const sp_financialrule As String = "sp_financialrule"
    Public Const sp_term As String = "sp_term"
    Public Const sp_vatdeduction As String = "sp_vatdeduction"
    Public Const sp_currency As String = "sp_currency"
    Public Const sp_climit As String = "sp_climit"
    Public Const sp_balance As String = "sp_balance"
    Public Const sp_banks As String = "sp_banks"
    Public Const sp_lstinvoice As String = "sp_lstinvoice"
    Public Const sp_lstpayment As String = "sp_lstpayment"
    Public Const sp_lstreminder As String = "sp_lstreminder"
    Public Const sp_nbreminder As String = "sp_nbreminder"
    Public Const sp_buyrule1 As String = "sp_buyrule1"
    Public Const sp_buyrule2 As String = "sp_buyrule2"
    Public Const sp_buyrule3 As String = "sp_buyrule3"
    Public Const sp_buyrule4 As String = "sp_buyrule4"
    Public Const sp_oldtag As String = "sp_oldtag"
    Public Const sp_stopped As String = "sp_stopped"
    Public Const sp_belcotax As String = "sp_belcotax"

    'colonnes de la table tsynonym
    Public Const tsynonym As String = "tsynonym"
    ''' <summary>
    ''' The syn_ names belong to tsynonym. syn_term, syn_key, syn_language, syn_name and syn_code
    ''' follow the id.
    ''' </summary>
    Public Const syn_id As String = "syn_id"
    Public Const syn_term As String = "syn_term"
    Public Const syn_key As String = "syn_key"
    Public Const syn_language As String = "syn_language"
    Public Const syn_name As String = "syn_name"
    Public Const syn_code As String = "syn_code"

    'colonnes de la table ttask
    Public Const ttask As String = "ttask"
    ''' <summary>
    ''' The tas_ names belong to ttask. The expiry, fbegin and fend names each come in days, months
    ''' and years forms, so "tas_fend" &amp; "months" gives "tas_fendmonths".
    ''' </summary>
    Public Const tas_id As String = "tas_id"
    Public Const tas_category As String = "tas_category"
    Public Const tas_tag As String = "tas_tag"
    Public Const tas_vatrate As String = "tas_vatrate"
    Public Const tas_timesheet As String = "tas_timesheet"
    Public Const tas_price As String = "tas_price"
    Public Const tas_currency As String = "tas_currency"
    Public Const tas_expirydays As String = "tas_expirydays"
    Public Const tas_expirymonths As String = "tas_expirymonths"
    Public Const tas_expiryyears As String = "tas_expiryyears"
    Public Const tas_fbegindays As String = "tas_fbegindays"
    Public Const tas_fbeginmonths As String = "tas_fbeginmonths"
    Public Const tas_fbeginyears As String = "tas_fbeginyears"
    Public Const tas_fenddays As String = "tas_fenddays"
    Public Const tas_fendmonths As String = "tas_fendmonths"
    Public Const tas_fendyears As String = "tas_fendyears"
    Public Const tas_code As String = "tas_code"
    Public Const tas_bolfut As String = "tas_bolfut"
    Public Const tas_appoin As String = "tas_appoin"
    Public Const tas_ageday As String = "tas_ageday"
    Public Const tas_rol As String = "tas_rol"
    Public Const tas_billvat As String = "tas_billvat"

    'colonnes de la table tterm
    Public Const tterm As String = "tterm"
    ''' <summary>
    ''' The te_ names belong to tterm. te_discount and te_discountpay are separate names, and
    ''' he_discountpay, bu_discountpay and sa_discountpay reuse the second.
    ''' </summary>
    Public Const te_id As String = "te_id"
    Public Const te_tag As String = "te_tag"
    Public Const te_name As String = "te_name"
    Public Const te_days As String = "te_days"
    Public Const te_monthend As String = "te_monthend"
    Public Const te_discount As String = "te_discount"
    Public Const te_discountpay As String = "te_discountpay"

    'colonnes de la table ttimer
    Public Const ttimer As String = "ttimer"
    ''' <summary>
    ''' The tim_ names belong to ttimer. tim_phone and tim_bookme follow tim_time.
    ''' </summary>
    Public Const tim_id As String = "tim_id"
    Public Const tim_user As String = "tim_user"
    Public Const tim_tag As String = "tim_tag"
    Public Const tim_time As String = "tim_time"
    Public Const tim_phone As String = "tim_phone"
    Public Const tim_bookme As String = "tim_bookme"

    'colonnes de la table ttitle
    Public Const ttitle As String = "ttitle"
    ''' <summary>
    ''' The tit_ names belong to ttitle and hold id, tag and code.
    ''' </summary>
    Public Const tit_id As String = "tit_id"
    Public Const tit_tag As String = "tit_tag"
    Public Const tit_code As String = "tit_code"

    'colonnes de la table ttpi
    Public Const ttpi As String = "ttpi"
    ''' <summary>
    ''' The tpi_ names belong to ttpi and hold id, key and bag, matching pit_ for tpit. The two
    ''' prefixes use the same three letters in a different order, so they are easy to swap by
    ''' mistake.
    ''' </summary>
    Public Const tpi_id As String = "tpi_id"
    Public Const tpi_key As String = "tpi_key"
    Public Const tpi_bag As String = "tpi_bag"

    'colonnes de la table ttype1
    Public Const ttype1 As String = "ttype1"
    ''' <summary>
    ''' The tp1_ names belong to ttype1 and hold id, tag and code. ttype2 to ttype5 below repeat
    ''' this shape with tp2_ to tp5_.
    ''' </summary>
    Public Const tp1_id As String = "tp1_id"
    Public Const tp1_tag As String = "tp1_tag"
    Public Const tp1_code As String = "tp1_code"

    'colonnes de la table ttype2
    Public Const ttype2 As String = "ttype2"
    ''' <summary>
    ''' The tp2_ names belong to ttype2, in the same id, tag, code shape as tp1_.
    ''' </summary>
    Public Const tp2_id As String = "tp2_id"
    Public Const tp2_tag As String = "tp2_tag"
    Public Const tp2_code As String = "tp2_code"

    'colonnes de la table ttype3
    Public Const ttype3 As String = "ttype3"
    ''' <summary>
    ''' The tp3_ names belong to ttype3, and the digit in the prefix matches the one in the table
    ''' name.
    ''' </summary>
    Public Const tp3_id As String = "tp3_id"
    Public Const tp3_tag As String = "tp3_tag"
    Public Const tp3_code As String = "tp3_code"

    'colonnes de la table ttype4
    Public Const ttype4 As String = "ttype4"
    ''' <summary>
    ''' The tp4_ names belong to ttype4. For example, "tp" &amp; 4 &amp; "_code" gives "tp4_code".
    ''' </summary>
    Public Const tp4_id As String = "tp4_id"
    Public Const tp4_tag As String = "tp4_tag"
    Public Const tp4_code As String = "tp4_code"

    'colonnes de la table ttype5
    Public Const ttype5 As String = "ttype5"
    ''' <summary>
    ''' The tp5_ names belong to ttype5, the last of the numbered type lookups.
    ''' </summary>
    Public Const tp5_id As String = "tp5_id"
    Public Const tp5_tag As String = "tp5_tag"
    Public Const tp5_code As String = "tp5_code"

    'colonnes de la table tvaria
    Public Const tvaria As String = "tvaria"
    ''' <summary>
    ''' The var_ names belong to tvaria. dosvar_varia and pervar_varia carry this table's stem.
    ''' </summary>
    Public Const var_id As String = "var_id"
    Public Const var_tag As String = "var_tag"
    Public Const var_code As String = "var_code"
    Public Const var_dossier As String = "var_dossier"

    'colonnes de la table tvast
    Public Const tvast As String = "tvast"
    ''' <summary>
    ''' The vas_ names belong to tvast. dos_ridvast in tdossier carries the vast stem in the rid
    ''' form.
    ''' </summary>
    Public Const vas_id As String = "vas_id"
    Public Const vas_tag As String = "vas_tag"
    Public Const vas_price As String = "vas_price"

    'colonnes de la table tvat
    Public Const tvat As String = "tvat"
    ''' <summary>
    ''' The vat_ names belong to tvat. vat_unit4 is the only name in this block with a digit.
    ''' </summary>
    Public Const vat_id As String = "vat_id"
    Public Const vat_tag As String = "vat_tag"
    Public Const vat_unit4 As String = "vat_unit4"

    'table tvatbe
    Public Const tvatbe As String = "tvatbe"
    ''' <summary>
    ''' The vb_ names belong to tvatbe. vanperiode, totperiode, jaar, kwartaal, maand,
    ''' boekhouderland, boekhouderbtw, teruggaaf, besteletiket and bestelbetaalform also appear as
    ''' suffixes under vatnl_ for tvatnl.
    ''' </summary>
    Public Const vb_id As String = "vb_id"
    Public Const vb_partner As String = "vb_partner"
    Public Const vb_financialyear As String = "vb_financialyear"
    Public Const vb_vanperiode As String = "vb_vanperiode"
    Public Const vb_totperiode As String = "vb_totperiode"
    Public Const vb_jaar As String = "vb_jaar"
    Public Const vb_kwartaal As String = "vb_kwartaal"
    Public Const vb_maand As String = "vb_maand"
    Public Const vb_boekhouderland As String = "vb_boekhouderland"
    Public Const vb_boekhouderbtw As String = "vb_boekhouderbtw"
    Public Const vb_teruggaaf As String = "vb_teruggaaf"
    Public Const vb_besteletiket As String = "vb_besteletiket"
    Public Const vb_bestelbetaalform As String = "vb_bestelbetaalform"
    ''' <summary>
    ''' vb_00 to vb_91 are digit-only suffixes declared in a fixed, unsorted order with wide gaps;
    ''' for example, vb_61, vb_63 and vb_65 come before vb_59. Code that lists them should use the
    ''' declared names rather than a numeric loop.
    ''' </summary>
    Public Const vb_00 As String = "vb_00"
    Public Const vb_01 As String = "vb_01"
    Public Const vb_02 As String = "vb_02"
    Public Const vb_03 As String = "vb_03"
    Public Const vb_44 As String = "vb_44"
    Public Const vb_45 As String = "vb_45"
    Public Const vb_46 As String = "vb_46"
    Public Const vb_47 As String = "vb_47"
    Public Const vb_48 As String = "vb_48"
    Public Const vb_49 As String = "vb_49"
    Public Const vb_81 As String = "vb_81"
    Public Const vb_82 As String = "vb_82"
    Public Const vb_83 As String = "vb_83"
    Public Const vb_84 As String = "vb_84"
    Public Const vb_85 As String = "vb_85"
    Public Const vb_86 As String = "vb_86"
    Public Const vb_87 As String = "vb_87"
    Public Const vb_88 As String = "vb_88"
    Public Const vb_54 As String = "vb_54"
    Public Const vb_55 As String = "vb_55"
    Public Const vb_56 As String = "vb_56"
    Public Const vb_57 As String = "vb_57"
    Public Const vb_61 As String = "vb_61"
    Public Const vb_63 As String = "vb_63"
    Public Const vb_65 As String = "vb_65"
    Public Const vb_59 As String = "vb_59"
    Public Const vb_62 As String = "vb_62"
    Public Const vb_64 As String = "vb_64"
    Public Const vb_66 As String = "vb_66"
    Public Const vb_71 As String = "vb_71"
    Public Const vb_72 As String = "vb_72"
    Public Const vb_91 As String = "vb_91"
    Public Const vb_totaal As String = "vb_totaal"
    ''' <summary>
    ''' vb_eind01 to vb_eind12 are padded to two digits. For example, "vb_eind" &amp;
    ''' 3.ToString("00") gives "vb_eind03".
    ''' </summary>
    Public Const vb_eind01 As String = "vb_eind01"
    Public Const vb_eind02 As String = "vb_eind02"
    Public Const vb_eind03 As String = "vb_eind03"
    Public Const vb_eind04 As String = "vb_eind04"
    Public Const vb_eind05 As String = "vb_eind05"
    Public Const vb_eind06 As String = "vb_eind06"
    Public Const vb_eind07 As String = "vb_eind07"
    Public Const vb_eind08 As String = "vb_eind08"
    Public Const vb_eind09 As String = "vb_eind09"
    Public Const vb_eind10 As String = "vb_eind10"
    Public Const vb_eind11 As String = "vb_eind11"
    Public Const vb_eind12 As String = "vb_eind12"
    ''' <summary>
    ''' vb_over81 to vb_over88 exist for 81, 82, 83, 86, 87 and 88 only, not for 84 or 85, although
    ''' vb_84 and vb_85 are declared above.
    ''' </summary>
    Public Const vb_over81 As String = "vb_over81"
    Public Const vb_over82 As String = "vb_over82"
    Public Const vb_over83 As String = "vb_over83"
    Public Const vb_over86 As String = "vb_over86"
    Public Const vb_over87 As String = "vb_over87"
    Public Const vb_over88 As String = "vb_over88"
    ''' <summary>
    ''' vb_saldo uses the same six numbers as vb_over, so each over name has a saldo partner.
    ''' </summary>
    Public Const vb_saldo81 As String = "vb_saldo81"
    Public Const vb_saldo82 As String = "vb_saldo82"
    Public Const vb_saldo83 As String = "vb_saldo83"
    Public Const vb_saldo86 As String = "vb_saldo86"
    Public Const vb_saldo87 As String = "vb_saldo87"
    Public Const vb_saldo88 As String = "vb_saldo88"
    Public Const vb_definitif As String = "vb_definitif"
    Public Const vb_munt As String = "vb_munt"
    Public Const vb_nihil As String = "vb_nihil"
    Public Const vb_controle As String = "vb_controle"
    Public Const vb_dt As String = "vb_dt"
    Public Const vb_identity As String = "vb_identity"

    'colonnes de la table tvatnl
    Public Const tvatnl As String = "tvatnl"
    ''' <summary>
    ''' The vatnl_ names belong to tvatnl. vatnl_munt sits before the period names, whereas vb_munt
    ''' is near the end of the vb_ block.
    ''' </summary>
    Public Const vatnl_id As String = "vatnl_id"
    Public Const vatnl_partner As String = "vatnl_partner"
    Public Const vatnl_financialyear As String = "vatnl_financialyear"
    Public Const vatnl_munt As String = "vatnl_munt"
    Public Const vatnl_vanperiode As String = "vatnl_vanperiode"
    Public Const vatnl_totperiode As String = "vatnl_totperiode"
    Public Const vatnl_jaar As String = "vatnl_jaar"
    Public Const vatnl_kwartaal As String = "vatnl_kwartaal"
    Public Const vatnl_maand As String = "vatnl_maand"
    Public Const vatnl_boekhouderland As String = "vatnl_boekhouderland"
    Public Const vatnl_boekhouderbtw As String = "vatnl_boekhouderbtw"
    Public Const vatnl_teruggaaf As String = "vatnl_teruggaaf"
    Public Const vatnl_besteletiket As String = "vatnl_besteletiket"
    Public Const vatnl_bestelbetaalform As String = "vatnl_bestelbetaalform"
    ''' <summary>
    ''' vatnl_1a to vatnl_5g2 are letter-and-digit codes. Several have a b ending (1ab, 1bb, 1cb,
    ''' 1db, 2ab, 4ab, 4bb) beside the plain code.
    ''' </summary>
    Public Const vatnl_1a As String = "vatnl_1a"
    Public Const vatnl_1ab As String = "vatnl_1ab"
    Public Const vatnl_1b As String = "vatnl_1b"
    Public Const vatnl_1bb As String = "vatnl_1bb"
    Public Const vatnl_1c As String = "vatnl_1c"
    Public Const vatnl_1cb As String = "vatnl_1cb"
    Public Const vatnl_1d As String = "vatnl_1d"
    Public Const vatnl_1db As String = "vatnl_1db"
    Public Const vatnl_1e As String = "vatnl_1e"
    Public Const vatnl_2a As String = "vatnl_2a"
    Public Const vatnl_2ab As String = "vatnl_2ab"
    Public Const vatnl_3a As String = "vatnl_3a"
    Public Const vatnl_3b As String = "vatnl_3b"
    Public Const vatnl_3c As String = "vatnl_3c"
    Public Const vatnl_4a As String = "vatnl_4a"
    Public Const vatnl_4ab As String = "vatnl_4ab"
    Public Const vatnl_4b As String = "vatnl_4b"
    Public Const vatnl_4bb As String = "vatnl_4bb"
    Public Const vatnl_5a As String = "vatnl_5a"
    Public Const vatnl_5b As String = "vatnl_5b"
    Public Const vatnl_5c As String = "vatnl_5c"
    Public Const vatnl_5d As String = "vatnl_5d"
    Public Const vatnl_5e As String = "vatnl_5e"
    Public Const vatnl_5f As String = "vatnl_5f"
    Public Const vatnl_5g1 As String = "vatnl_5g1"
    Public Const vatnl_5g2 As String = "vatnl_5g2"
    Public Const vatnl_definitif As String = "vatnl_definitif"
    Public Const vatnl_nihil As String = "vatnl_nihil"
    ''' <summary>
    ''' vatnl_A1a to vatnl_A5g2 repeat each code of the 1a to 5g2 run, in the same order, with an
    ''' uppercase A in front. The capital A is part of the value, so "vatnl_A" &amp; "3b" gives
    ''' "vatnl_A3b", which differs from "vatnl_a3b" under ordinal comparison.
    ''' </summary>
    Public Const vatnl_A1a As String = "vatnl_A1a"
    Public Const vatnl_A1ab As String = "vatnl_A1ab"
    Public Const vatnl_A1b As String = "vatnl_A1b"
    Public Const vatnl_A1bb As String = "vatnl_A1bb"
    Public Const vatnl_A1c As String = "vatnl_A1c"
    Public Const vatnl_A1cb As String = "vatnl_A1cb"
    Public Const vatnl_A1d As String = "vatnl_A1d"
    Public Const vatnl_A1db As String = "vatnl_A1db"
    Public Const vatnl_A1e As String = "vatnl_A1e"
    Public Const vatnl_A2a As String = "vatnl_A2a"
    Public Const vatnl_A2ab As String = "vatnl_A2ab"
    Public Const vatnl_A3a As String = "vatnl_A3a"
    Public Const vatnl_A3b As String = "vatnl_A3b"
    Public Const vatnl_A3c As String = "vatnl_A3c"
    Public Const vatnl_A4a As String = "vatnl_A4a"
    Public Const vatnl_A4ab As String = "vatnl_A4ab"
    Public Const vatnl_A4b As String = "vatnl_A4b"
    Public Const vatnl_A4bb As String = "vatnl_A4bb"
    Public Const vatnl_A5a As String = "vatnl_A5a"
    Public Const vatnl_A5b As String = "vatnl_A5b"
    Public Const vatnl_A5c As String = "vatnl_A5c"
    Public Const vatnl_A5d As String = "vatnl_A5d"
    Public Const vatnl_A5e As String = "vatnl_A5e"
    Public Const vatnl_A5f As String = "vatnl_A5f"
    Public Const vatnl_A5g1 As String = "vatnl_A5g1"
    Public Const vatnl_A5g2 As String = "vatnl_A5g2"
    Public Const vatnl_controle As String = "vatnl_controle"
    Public Const vatnl_dt As String = "vatnl_dt"

    'colonnes de la table twk
    Public Const twk As String = "twk"
    ''' <summary>
    ''' The wk_ names belong to twk. wk_buy and wk_sale sit beside wk_rate and wk_quantity.
    ''' </summary>
    Public Const wk_id As String = "wk_id"
    Public Const wk_country As String = "wk_country"
    Public Const wk_currency As String = "wk_currency"
    Public Const wk_dt As String = "wk_dt"
    Public Const wk_quantity As String = "wk_quantity"
    Public Const wk_rate As String = "wk_rate"
    Public Const wk_buy As String = "wk_buy"
    Public Const wk_sale As String = "wk_sale"

    'colonnes de la table tyeardiary
    Public Const tyeardiary As String = "tyeardiary"
    ''' <summary>
    ''' The yd_ names belong to tyeardiary. yd_pagediary, yd_pageperiod and the yd_lst names are
    ''' grouped together, and the yd_balance names run begin, mut, mutd, end.
    ''' </summary>
    Public Const yd_id As String = "yd_id"
    Public Const yd_partner As String = "yd_partner"
    Public Const yd_financialyear As String = "yd_financialyear"
    Public Const yd_diary As String = "yd_diary"
    Public Const yd_pagediary As String = "yd_pagediary"
    Public Const yd_pageperiod As String = "yd_pageperiod"
    Public Const yd_lstdoc As String = "yd_lstdoc"
    Public Const yd_lstsession As String = "yd_lstsession"
    Public Const yd_lstperiod As String = "yd_lstperiod"
    Public Const yd_balancebegin As String = "yd_balancebegin"
    Public Const yd_balancemut As String = "yd_balancemut"
    Public Const yd_balancemutd As String = "yd_balancemutd"
    Public Const yd_balanceend As String = "yd_balanceend"

    'colonnes de la table tbe629
    Public Const tbe629 As String = "tbe629"
    ''' <summary>
    ''' The be629_ names belong to tbe629. The prefix contains digits, and the be629op_ block below
    ''' extends it with op.
    ''' </summary>
    Public Const be629_id As String = "be629_id"
    Public Const be629_partner As String = "be629_partner"
    Public Const be629_year As String = "be629_year"
    Public Const be629_quarter As String = "be629_quarter"
    Public Const be629_month As String = "be629_month"
    Public Const be629_definitive As String = "be629_definitive"
    Public Const be629_date As String = "be629_date"
    Public Const be629_bank As String = "be629_bank"
    ''' <summary>
    ''' be629_71 to be629_84 are digit-only suffixes with a gap at 79, plus a combined be629_8081
    ''' declared between be629_81 and be629_82.
    ''' </summary>
    Public Const be629_71 As String = "be629_71"
    Public Const be629_72 As String = "be629_72"
    Public Const be629_73 As String = "be629_73"
    Public Const be629_74 As String = "be629_74"
    Public Const be629_75 As String = "be629_75"
    Public Const be629_76 As String = "be629_76"
    Public Const be629_77 As String = "be629_77"
    Public Const be629_78 As String = "be629_78"
    Public Const be629_80 As String = "be629_80"
    Public Const be629_81 As String = "be629_81"
    Public Const be629_8081 As String = "be629_8081"
    Public Const be629_82 As String = "be629_82"
    Public Const be629_83 As String = "be629_83"
    Public Const be629_84 As String = "be629_84"
    Public Const be629_emailadres As String = "be629_emailadres"
    Public Const be629_telefoonnummer As String = "be629_telefoonnummer"

    'colonnes de la table tbe629opgave
    Public Const tbe629opgave As String = "tbe629opgave"
    ''' <summary>
    ''' The be629op_ names belong to tbe629opgave. be629op_be629 carries the stem of tbe629, and
    ''' be629op_vatdue and be629op_vatreturn form a pair.
    ''' </summary>
    Public Const be629op_id As String = "be629op_id"
    Public Const be629op_be629 As String = "be629op_be629"
    Public Const be629op_docdate As String = "be629op_docdate"
    Public Const be629op_name As String = "be629op_name"
    Public Const be629op_ref As String = "be629op_ref"
    Public Const be629op_date As String = "be629op_date"
    Public Const be629op_noteur As String = "be629op_noteur"
    Public Const be629op_currency As String = "be629op_currency"
    Public Const be629op_eur As String = "be629op_eur"
    Public Const be629op_pct As String = "be629op_pct"
    Public Const be629op_vatdue As String = "be629op_vatdue"
    Public Const be629op_vatreturn As String = "be629op_vatreturn"

    ' table task - country - exempted 
    Public Const ttascou As String = "ttascou"
    ''' <summary>
    ''' The tascou_ names belong to ttascou. tascou_task and tascou_country carry the ttask and
    ''' tcountry stems, and tascou_exempted shares its suffix with mu_exempted.
    ''' </summary>
    Public Const tascou_id As String = "tascou_id"
    Public Const tascou_task As String = "tascou_task"
    Public Const tascou_country As String = "tascou_country"
    Public Const tascou_exempted As String = "tascou_exempted"
    Public Const tascou_comment As String = "tascou_comment"

    'colonnes de la table be723
    Public Const tbe723 As String = "tbe723"
    ''' <summary>
    ''' The be723_ names belong to tbe723 and list year, sequence and partner before the id.
    ''' be723_emailadres and be723_telefoonnummer repeat the be629_ suffixes.
    ''' </summary>
    Public Const be723_year As String = "be723_year"
    Public Const be723_sequence As String = "be723_sequence"
    Public Const be723_partner As String = "be723_partner"
    Public Const be723_option As String = "be723_option"
    Public Const be723_identification As String = "be723_identification"
    Public Const be723_id As String = "be723_id"
    Public Const be723_date As String = "be723_date"
    Public Const be723_amount As String = "be723_amount"
    Public Const be723_period As String = "be723_period"
    Public Const be723_emailadres As String = "be723_emailadres"
    Public Const be723_telefoonnummer As String = "be723_telefoonnummer"

    'colonnes de la table tbe725
    Public Const tbe725 As String = "tbe725"

    ''' <summary>
    ''' The be725_ names belong to tbe725. be725_sequence, be725_identification, be725_emailadres
    ''' and be725_telefoonnummer share their suffixes with be723_.
    ''' </summary>
    Public Const be725_id As String = "be725_id"
    Public Const be725_partner As String = "be725_partner"
    Public Const be725_year As String = "be725_year"
    Public Const be725_national As String = "be725_national"
    Public Const be725_exempt As String = "be725_exempt"
    Public Const be725_foreign As String = "be725_foreign"
    Public Const be725_prive As String = "be725_prive"
    Public Const be725_notdeclared As String = "be725_notdeclared"
    Public Const be725_date As String = "be725_date"
    Public Const be725_sequence As String = "be725_sequence"
    Public Const be725_identification As String = "be725_identification"
    Public Const be725_minimum As String = "be725_minimum"
    Public Const be725_amount As String = "be725_amount"
    Public Const be725_vat As String = "be725_vat"
    Public Const be725_emailadres As String = "be725_emailadres"
    Public Const be725_telefoonnummer As String = "be725_telefoonnummer"

    'table tdocfolder
    Public Const tdocfolder As String = "tdocfolder"
    ''' <summary>
    ''' The df_ names belong to tdocfolder. df_isfolder and df_parent sit beside df_name.
    ''' </summary>
    Public Const df_id As String = "df_id"
    Public Const df_isfolder As String = "df_isfolder"
    Public Const df_name As String = "df_name"
    Public Const df_parent As String = "df_parent"

    ''' <summary>
    ''' disposedValue starts as False and is set by Dispose(Boolean). It is the only field Fn
    ''' declares; the constants are Shared and belong to no instance.
    ''' </summary>
    Dim disposedValue As Boolean ' Pour détecter les appels redondants

    ''' <summary>
    ''' The constructor does nothing, so New Fn() only yields an object whose Dispose can be called;
    ''' reading the constants needs no instance at all.
    ''' </summary>
    Public Sub New()


    End Sub


    ''' <summary>
    ''' Dispose(Boolean) follows the standard IDisposable pattern: disposing is True when called
    ''' from Dispose(). Fn declares no finalizer, and a derived class can override this method to
    ''' release its own resources.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Checking the flag first makes a second call do nothing, so disposing twice is harmless.
        If Not Me.disposedValue Then
            ' The managed-cleanup branch is empty because Fn owns no disposable members. Code
            ' added here would run only on the first call with disposing True.
            If disposing Then
            End If

        End If
        ' The flag is set after the branch whether disposing is True or False, so any later call
        ' finds it True and skips all work.
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Dispose() is what a Using block calls at its end. It delegates to the Overridable overload
    ''' with True, then suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing True selects the managed-cleanup branch of the overload, which is where owned
        ' disposable objects would be released.
        Dispose(True)
        ' SuppressFinalize tells the garbage collector not to run a finalizer for this object. Fn
        ' defines none, so this matters only for a derived class that adds one.
        GC.SuppressFinalize(Me)
    End Sub
End Class
