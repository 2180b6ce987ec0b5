Imports System.Globalization
Imports System.Threading
Imports BraleLio
Imports BrileRio

' Shared set-up for the tests of JobsTests, made once on the SQL replacement of the "sql" collection:
' the program's start-up (All.Initialization, not a web request) and a few rows the jobs read.
Public Class JobsData
    ''' <summary>
    ''' Made builds the instance on its first call and returns the same one afterwards, so
    ''' Initialization runs and the seed rows are inserted only once per process.
    ''' </summary>
    Private Shared instance As JobsData
    Public Shared Function Made() As JobsData
        If instance Is Nothing Then instance = New JobsData
        Return instance
    End Function

    Public ReadOnly Db As New Db
    ''' <summary>
    ''' Holds the return value of Initialization so the tests can check it.
    ''' </summary>
    Public ReadOnly InitResult As Integer

    ''' <summary>
    ''' The order matters because most statements are INSERT ... SELECT that find earlier rows by
    ''' tag. The form finds title DHR, the persons find a form, city and profession, the dossier
    ''' finds JOBS_JAN, office BXL and STD, and the parties find the dossier, group, person and
    ''' client. A SELECT that matches nothing inserts no row rather than failing. The last row
    ''' stores a bag of CRLF-separated key=value lines.
    ''' </summary>
    Public Shared ReadOnly Seed As String() = {
        "INSERT INTO tcity (cit_tag, cit_zip, cit_city, cit_country) VALUES ('BXL', '1000', 'Brussel', 3)",
        "INSERT INTO ttitle (tit_tag) VALUES ('DHR')",
        "INSERT INTO tform (for_tag, for_title, for_code) SELECT 'DHR', tit_id, 1 FROM ttitle WHERE tit_tag = 'DHR'",
        "INSERT INTO tprofession (pro_tag, pro_onaddress) VALUES ('ADV', 0)",
        "INSERT INTO tsynonym (syn_term, syn_key, syn_language, syn_name) SELECT 4, for_id, 2, 'Dhr.' FROM tform WHERE for_tag = 'DHR'",
        "INSERT INTO tperson (per_tag, per_firstname, per_lastname, per_language, per_form, per_city, per_profession, per_street, per_streetnr) " &
            "SELECT 'JOBS_JAN', 'Jan', 'Peeters', 2, for_id, cit_id, pro_id, 'Kerkstraat', '5' FROM tform, tcity, tprofession WHERE for_tag = 'DHR' AND cit_tag = 'BXL' AND pro_tag = 'ADV'",
        "INSERT INTO tperson (per_tag, per_firstname, per_lastname, per_language, per_form, per_city, per_profession) " &
            "SELECT 'JOBS_ANNA', 'Anna', 'Smet', 3, for_id, cit_id, pro_id FROM tform, tcity, tprofession WHERE for_tag = 'DHR' AND cit_tag = 'BXL' AND pro_tag = 'ADV'",
        "INSERT INTO tstaff (sta_tag, sta_person, sta_dominus, sta_language, sta_specialityunit, sta_specialitytime) SELECT per_tag, per_id, 1, 11, 100, 100 FROM tperson WHERE per_tag = 'JOBS_JAN'",
        "INSERT INTO tstaff (sta_tag, sta_person, sta_dominus, sta_language, sta_specialityunit, sta_specialitytime) SELECT per_tag, per_id, 0, 11, 50, 100 FROM tperson WHERE per_tag = 'JOBS_ANNA'",
        "INSERT INTO toffice (off_tag) VALUES ('BXL')",
        "INSERT INTO tcategory (cat_tag, cat_code) VALUES ('FEE', 2)",
        "INSERT INTO tvast (vas_tag, vas_price) VALUES ('STD', 120)",
        "INSERT INTO ttask (tas_tag, tas_category, tas_timesheet, tas_price, tas_billvat) SELECT 'CONS', cat_id, 1, 80, 3 FROM tcategory WHERE cat_tag = 'FEE'",
        "INSERT INTO tdossier (dos_tag, dos_name, dos_language, dos_dominus, dos_offices, dos_ridvast, dos_speciality) " &
            "SELECT 'JOBS_D1', 'Case', 2, per_id, off_id, vas_id, 100 FROM tperson, toffice, tvast WHERE per_tag = 'JOBS_JAN' AND off_tag = 'BXL' AND vas_tag = 'STD'",
        "INSERT INTO tgroup (gro_tag, gro_code) VALUES ('BOY', 80)",
        "INSERT INTO tgroup (gro_tag, gro_code) VALUES ('CLI', 67)",
        "INSERT INTO tclient (cl_tag, cl_person, cl_partner, cl_vatcode) SELECT 'C1', per_id, 1, 1 FROM tperson WHERE per_tag = 'JOBS_ANNA'",
        "INSERT INTO tparty (par_dossier, par_order, par_group, par_person, par_feerate, par_client) " &
            "SELECT dos_id, 1, gro_id, per_id, 150, 1 FROM tdossier, tgroup, tperson WHERE dos_tag = 'JOBS_D1' AND gro_tag = 'BOY' AND per_tag = 'JOBS_JAN'",
        "INSERT INTO tparty (par_dossier, par_order, par_group, par_person, par_client) " &
            "SELECT dos_id, 2, gro_id, per_id, cl_id FROM tdossier, tgroup, tperson, tclient WHERE dos_tag = 'JOBS_D1' AND gro_tag = 'CLI' AND per_tag = 'JOBS_ANNA' AND cl_tag = 'C1'",
        "INSERT INTO taddress (add_person, add_order, add_language, add_address1, add_street, add_streetnr, add_streetbox, add_city, add_mailinvoice, add_maildossier) " &
            "SELECT per_id, 1, 3, 'Mevr. Anna Smet', 'Lange Lane', '7', ' ', cit_id, 1, 1 FROM tperson, tcity WHERE per_tag = 'JOBS_ANNA' AND cit_tag = 'BXL'",
        "INSERT INTO tjargon (jar_language, jar_tag, jar_text) VALUES (2, 'Xfac_lin_hon', 'Ereloon '), (3, 'Xfac_lin_hon', 'Honoraires ')",
        "INSERT INTO twk (wk_country, wk_currency, wk_dt, wk_quantity, wk_rate) VALUES (2, 3, 20260101, 1, 1.1), (2, 3, 20260601, 1, 1.2), (2, 4, 20260101, 1, 160)",
        "INSERT INTO tbic (bic_identification, bic_bic) VALUES ('539', 'BPOTBEB1'), ('ABNA', 'ABNANL2A')",
        "INSERT INTO tpit (pit_key, pit_bag) VALUES ('XAGENDA.KID.?', '" & vbCrLf & "Domnus=JOBS_ANNA" & vbCrLf & "Perfor=JOBS_JAN" & vbCrLf & "')"}

    Private Sub New()
        ' Only this thread's culture is set, and it is set before start-up, so code run here
        ' formats and parses numbers and dates by Dutch conventions, such as a comma as the
        ' decimal separator.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        ' Start-up runs as sa with an empty password, an empty person tag and False as the last
        ' argument, and its result is kept in InitResult.
        InitResult = New All().Initialization("127.0.0.1", "garretec", "sa", "", "", False)
        For Each statement As String In Seed
            Db.DbExecute(statement)
        Next
        ' This is set after start-up so it overrides any value start-up assigned. TrimEnd drops
        ' any trailing slashes or backslashes before one platform separator is added, so /x/bin/
        ' and /x/bin both become /x/bin/ on Linux.
        AllGlobal.PathPgm = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c) & IO.Path.DirectorySeparatorChar
    End Sub

    ' The id of the row of table that has tag in its column tagColumn.
    Public Function Id(table As String, tagColumn As String, tag As String) As Integer
        ' The id column is the part of the tag column before its first underscore, followed by
        ' _id. For example, Id("tperson", "per_tag", "JOBS_JAN") runs SELECT per_id FROM tperson
        ' WHERE per_tag = the quoted tag. Only the tag goes through SqlStr.
        Return Db.DbInt32("SELECT " & tagColumn.Split("_"c)(0) & "_id FROM " & table & " WHERE " & tagColumn & " = " & Db.QQ.SqlStr(tag))
    End Function
End Class
