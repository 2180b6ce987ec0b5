Imports System.IO
Imports System.Web
Imports System.Web.SessionState
Imports BraleLio
Imports BrileRio

' Start-up, table rows, agenda, currency, bank, VAT and invoice lookups of BraleLio and BrileRio against the SQL replacement (see JobsData).
<Collection("sql")>
Public Class JobsTests
    ''' <summary>
    ''' Rows and helpers prepared by JobsData; each test looks ids up by tag through it instead of
    ''' relying on fixed ids.
    ''' </summary>
    Private ReadOnly data As JobsData
    Private ReadOnly db As Db

    ''' <summary>
    ''' The fixture parameter ties the class to the "sql" collection's database. Each test instance
    ''' sets nl-NL as the thread culture before any library call is made.
    ''' </summary>
    Public Sub New(fx As SqlServerFixture)
        Me.data = JobsData.Made()
        Me.db = data.Db
        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("nl-NL")
    End Sub

    ''' <summary>
    ''' Checks the state left by the shared start-up (InitResult 0, the same code a known web user
    ''' gets): table, column and bag definitions, the firm's qid row and the globals set from it.
    ''' The upper-case TDOSSIER still finds the table, whose caption reads tdossier.
    ''' </summary>
    <Fact>
    Public Sub StartupLoadsDictionaryAndQid()
        Assert.Equal(0, data.InitResult)
        Assert.Equal("age_id", DefinitionsDcm.TDget("tagenda").PrimaryKey)
        Assert.Equal("tdossier", DefinitionsDcm.TDgetCaption("TDOSSIER"))
        Assert.Equal(6, DefinitionsDcm.CDget("age_date").control)
        Assert.Equal(7, DefinitionsDcm.CDget("age_time").control)
        Assert.Equal(15, DefinitionsDcm.CDget("per_plural").control)
        ' A column with "text" inside its name is found under that name; a trailing "text" gives the text form.
        DefinitionsDcm.CDcollection("jobs_textsize") = New ColumnDefinition With {.tag = "jobs_textsize", .control = 15}
        Assert.Equal(15, DefinitionsDcm.CDget("jobs_textsize").control)
        Assert.Equal(19, DefinitionsDcm.CDget("per_pluraltext").control)
        Assert.Equal("per_id", DefinitionsDcm.BDget("person").primaryKey)
        Assert.Equal("FIRM", AllGlobal.DcmQid.qid_tag)
        ' Currency id 2 is the one CurrencyFromRates converts over as the euro.
        Assert.Equal(2, AllGlobal.jEUR)
        Assert.Equal(2, AllGlobal.jEUROPA)
        Assert.Equal(1, AllGlobal.NihilDossierId)
        Assert.Equal("0", AllGlobal.LivingLexkid)
    End Sub

    <Fact>
    Public Sub WebStartupNeedsStaffRow()
        ' A signed-in web user needs a staff row (return 2); the known user gets 0.
        Try
            Dim all As New All
            ' InSession runs the start-up inside a request with a session, the state a signed-in
            ' user has. The same All instance is started twice, and CultureName is read only after
            ' the second, successful call.
            Assert.Equal(2, SqlServerFixture.InSession(Function() all.Initialization("127.0.0.1", "garretec", "sa", "", "nobody")))
            Assert.Equal(0, SqlServerFixture.InSession(Function() all.Initialization("127.0.0.1", "garretec", "sa", "", "jobs_jan")))
            Assert.Equal("nl-NL", all.CultureName)
        Finally
            ' The request context is cleared in every case, so later tests in the collection do
            ' not run as a web user.
            HttpContext.Current = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub WebUserInFrenchGetsTheDictionary()
        ' The dictionary loads once per process, so the start-up runs in a fresh application domain.
        Dim tag As String = JobsDb.UniqueTag("JOBS_FR")
        ' Language 3 on both the person and the staff row is what the expected "fr" culture comes
        ' from.
        JobsDb.Exec("INSERT INTO tperson (per_tag, per_language) VALUES (@p0, 3)", tag)
        JobsDb.Exec("INSERT INTO tstaff (sta_tag, sta_person, sta_language) SELECT per_tag, per_id, 3 FROM tperson WHERE per_tag = @p0", tag)
        ' The copied config points the connection at the fixture's actual port instead of 14331,
        ' so the new domain reaches the same database.
        Dim port As Integer = SqlServerFixture.Start().Port
        Dim config As String = NewTempDir() & "Tests.dll.config"
        File.WriteAllText(config, File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile).Replace("127.0.0.1,14331", "127.0.0.1," & port))
        ' ApplicationBase is this domain's folder, so the test assembly and its dependencies load
        ' there as well.
        Dim domain As AppDomain = AppDomain.CreateDomain("web", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        Try
            ' Values cross the domain boundary only through SetData and GetData, because the
            ' Shared callback captures nothing. The user name is passed in lower case.
            domain.SetData("user", tag.ToLower)
            domain.DoCallBack(AddressOf StartWebUser)
            ' Expected: result 0, culture fr, qid tag FIRM, and then the two captions as that
            ' domain's dictionary gives them.
            Assert.Equal("0 fr FIRM tbildos hol_date", domain.GetData("result"))
        Finally
            ' Unloading drops that domain's statics, including the dictionary it loaded, so this
            ' process keeps its own start-up.
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>
    ''' Runs inside the new domain. WebRequest first gives it a session, then the start-up runs for
    ''' the passed user, and its outcome is packed into one space-separated string. DcmQid?. leaves
    ''' the tag empty if no qid was set.
    ''' </summary>
    Private Shared Sub StartWebUser()
        Dim domain As AppDomain = AppDomain.CurrentDomain
        WebRequest()
        Dim all As New All
        Dim result As Integer = all.Initialization("127.0.0.1", "garretec", "sa", "", CStr(domain.GetData("user")))
        domain.SetData("result", result & " " & all.CultureName & " " & AllGlobal.DcmQid?.qid_tag & " " & DefinitionsDcm.TDgetCaption("tbildos") & " " & DefinitionsDcm.CDgetCaption("hol_date"))
    End Sub

    <Fact>
    Public Sub RowReadChangeUpdateAndInsert()
        Dim age As New Dcm_tagenda(Nothing)
        age.age_date = New Date(2026, 12, 14)
        age.age_time = New Date(1, 1, 1, 10, 30, 0)
        age.age_isdeclared = True
        age.age_description = "row test"
        Dim id As Integer = age.dcm.DataDcmNew("TEST")
        Assert.True(id > 1)
        ' Dates and times are stored as integers: 2026-12-14 as 20261214, 10:30:00 as 103000, and
        ' True as 1.
        Assert.Equal(20261214, db.DbInt32("SELECT age_date FROM tagenda WHERE age_id=" & id))
        Assert.Equal(103000, db.DbInt32("SELECT age_time FROM tagenda WHERE age_id=" & id))
        Assert.Equal(1, db.DbInt32("SELECT age_isdeclared FROM tagenda WHERE age_id=" & id))

        ' Reading the row back turns the integers into dates again. age_time carries only a time
        ' of day, so only TimeOfDay is compared.
        Dim back As New Dcm_tagenda(Nothing, id)
        Assert.Equal(New Date(2026, 12, 14), CDate(back.age_date).Date)
        Assert.Equal(New TimeSpan(10, 30, 0), CDate(back.age_time).TimeOfDay)
        Assert.True(back.age_isdeclared)
        back.age_quantity = 2.5D
        back.age_isdeclared = False
        ' Update must leave the description set at insert untouched while it writes the changed
        ' quantity and flag.
        back.Update(id)
        Dim again As New Dcm_tagenda(Nothing, id)
        Assert.Equal(2.5D, again.age_quantity)
        Assert.False(again.age_isdeclared)
        Assert.Equal("row test", again.age_description)
        ' An inserted text keeps its commas, and a decimal goes in with its decimals.
        Dim text As String = JobsDb.UniqueTag("Peeters, Jan ")
        ' QueryToInsert builds the INSERT from the hashtable, the column prefix and the table. The
        ' row is then found by its unique description, quoted for SQL by QQ.SqlStr.
        db.DbExecute(New All().QueryToInsert(New Hashtable From {{"age_description", text}, {"age_quantity", 2.5D}}, "age_", "tagenda"))
        Assert.Equal(2.5D, CDec(db.DbDataRow("SELECT age_quantity FROM tagenda WHERE age_description=" & db.QQ.SqlStr(text))("age_quantity")))
        ' A missing row reads as nothing.
        Assert.Null(New Dcm_tagenda(Nothing, 999999).dcm.Dr)
    End Sub

    <Fact>
    Public Sub WrappersOfTheOtherTablesCreateChangeAndSave()
        ' One wrapper per column type: Integer, String, Boolean, Decimal (tterm), integer date (tholiday), integer time (tray).
        Dim term As New Dcm_tterm(Nothing)
        term.te_tag = "T30" : term.te_days = 30 : term.te_monthend = True : term.te_discount = 2.5D
        Dim termId As Integer = term.dcm.DataDcmNew("TEST")
        Dim holiday As New Dcm_tholiday(Nothing)
        holiday.hol_date = New Date(2026, 12, 25)
        Dim holidayId As Integer = holiday.dcm.DataDcmNew("TEST")
        Dim ray As New Dcm_tray(Nothing)
        ray.ray_logtim = New Date(1, 1, 1, 9, 15, 0)
        Dim rayId As Integer = ray.dcm.DataDcmNew("TEST")
        ' Stored forms: True as 1, 2026-12-25 as 20261225, and 09:15:00 as 91500, the integer
        ' dropping the leading zero of 091500.
        Assert.Equal(1, CInt(db.DbDataRow("tterm", "te_id", termId)("te_monthend")))
        Assert.Equal(20261225, CInt(db.DbDataRow("tholiday", "hol_id", holidayId)("hol_date")))
        Assert.Equal(91500, CInt(db.DbDataRow("tray", "ray_id", rayId)("ray_logtim")))

        ' Each wrapper is reloaded by id before it is changed, so Update works on a row read from
        ' the database.
        term = New Dcm_tterm(Nothing, termId)
        Assert.Equal("T30", term.te_tag)
        Assert.True(term.te_monthend)
        term.te_days = 60 : term.te_monthend = False : term.te_discount = 3.75D
        term.Update(termId)
        holiday = New Dcm_tholiday(Nothing, holidayId)
        ' Date and time are shifted by one day and by 30 minutes: the 25th becomes the 26th and
        ' 9:15 becomes 9:45.
        holiday.hol_date = CDate(holiday.hol_date).AddDays(1)
        holiday.Update(holidayId)
        ray = New Dcm_tray(Nothing, rayId)
        ray.ray_logtim = CDate(ray.ray_logtim).AddMinutes(30)
        ray.Update(rayId)

        term = New Dcm_tterm(Nothing, termId)
        Assert.Equal(60, term.te_days)
        Assert.False(term.te_monthend)
        Assert.Equal(3.75D, term.te_discount)
        ' te_tag was not touched by the update and must still read T30.
        Assert.Equal("T30", term.te_tag)
        Assert.Equal(New Date(2026, 12, 26), CDate(New Dcm_tholiday(Nothing, holidayId).hol_date).Date)
        Assert.Equal(New TimeSpan(9, 45, 0), CDate(New Dcm_tray(Nothing, rayId).ray_logtim).TimeOfDay)
    End Sub

    <Fact>
    Public Sub ReadAddsMissingEmptyRow()
        ' Row 1 missing: the read adds it with one batch of three statements and no semicolons
        ' (SET IDENTITY_INSERT ... ON INSERT ... SET IDENTITY_INSERT ... OFF), then reads it.
        db.DbExecute("DELETE FROM tstaoff WHERE staoff_id = 1")
        ' Reading id 1 after the delete makes the wrapper insert an empty row with that id. Its
        ' Integer column then reads 0, and the row is in the table.
        Dim row As New Dcm_tstaoff(Nothing, 1)
        Assert.NotNull(row.dcm.Dr)
        Assert.Equal(1, row.staoff_id)
        Assert.Equal(0, row.staoff_office)
        Assert.NotNull(db.DbDataRow("tstaoff", "staoff_id", 1))
    End Sub

    <Fact>
    Public Sub AgendaBooksPricesTipsAndSynopsis()
        Dim agenda As New Agenda
        ' Ids come from the rows JobsData made, looked up by their tags.
        Dim dos As Integer = data.Id("tdossier", "dos_tag", "JOBS_D1")
        Dim jan As Integer = data.Id("tperson", "per_tag", "JOBS_JAN")
        Dim anna As Integer = data.Id("tperson", "per_tag", "JOBS_ANNA")
        Dim task As Integer = data.Id("ttask", "tas_tag", "CONS")
        Dim janStaff As Integer = data.Id("tstaff", "sta_tag", "JOBS_JAN")
        ' These four calls read the setup of the user the tests run as: Anna as dominus and Jan as
        ' performer, each given as a tag and as a person id.
        Assert.Equal("JOBS_ANNA", agenda.AgendaSetupDominusPerTagFromUser())
        Assert.Equal(anna, agenda.AgendaSetupDominusFromUser())
        Assert.Equal("JOBS_JAN", agenda.AgendaSetupPerformerPerTagFromUser())
        Assert.Equal(jan, agenda.AgendaSetupPerformerFromUser())

        ' 1h30 at the party's fee rate of 150 an hour; the owner comes from the user's setup.
        Dim memo As String = New String("x"c, 200)
        ' Quantity 1.3 is read as hours.minutes, so 1h30 = 1.5 hours and the price is 1.5 x 150 =
        ' 225, with 21 stored as the job VAT. The 200-character memo becomes two tageiline rows,
        ' the second holding 72 characters. The line break in the description is stored as "` ".
        Dim id As Integer = agenda.AgendaBookMe(dos, 2, task, jan, 1, New Date(2026, 12, 14), New Date(1, 1, 1, 10, 30, 0), 0D, 1.3D, 1.3D, "Advies" & vbCrLf & "deel 2", memo)
        Dim age As New Dcm_tagenda(Nothing, id)
        Assert.Equal(225D, age.age_price)
        Assert.Equal(150D, age.age_unitprice)
        Assert.Equal(21D, age.age_bupvatjob)
        Assert.Equal(anna, age.age_owner)
        Assert.Equal(janStaff, age.age_billonstaff)
        Assert.Equal(dos, age.age_billondossier)
        Assert.Equal("Advies` deel 2", age.age_description)
        Assert.Equal(New Date(2026, 12, 14), CDate(age.age_date).Date)
        Assert.Equal(2, db.DbInt32("SELECT count(*) FROM tageiline WHERE ageilin_agenda=" & id))
        Assert.Equal(72, db.DbString("SELECT ageilin_memo FROM tageiline WHERE ageilin_order=2 AND ageilin_agenda=" & id).Length)

        ' Adding to the open line sums the times as hours.minutes: 1.30 + 0.45 = 2.15.
        Assert.Equal(id, agenda.AgendaBookMe(dos, 2, task, jan, 1, New Date(2026, 12, 14), New Date(1, 1, 1, 11, 0, 0), 0D, 0.45D, 0.45D, "Advies", "", addToExisting:=True))
        age = New Dcm_tagenda(Nothing, id)
        ' 30 + 45 minutes = 75 minutes, which carries one hour, so 2.15 means 2.25 hours and the
        ' price is 2.25 x 150 = 337.5. The booking with an empty memo leaves no tageiline rows.
        Assert.Equal(2.15D, age.age_quantity)
        Assert.Equal(337.5D, age.age_price)
        Assert.Equal(0, db.DbInt32("SELECT count(*) FROM tageiline WHERE ageilin_agenda=" & id))

        ' A bulldozer reprice takes the stored category code, not the task's: code 1 is priced at the task price, 80 x 2h15.
        db.DbExecute("UPDATE tagenda SET age_buptypcat = 1 WHERE age_id = " & id)
        ' With the last argument True the row is repriced from the stored code 1: 80 x 2.25 hours
        ' = 180.
        agenda.AgendaCreateOrUpdate(New Dcm_tagenda(Nothing, id), id, "Advies", "", True)
        Assert.Equal(180D, New Dcm_tagenda(Nothing, id).age_price)

        ' The first synopsis sets text, file name, subject and addresses. The second call, with
        ' True and no file name, changes only the synopsis text, as the asserts on file name and
        ' subject show.
        agenda.AgendaBookSynopsis(id, "kort" & vbCrLf & "verslag", "brief.docx", False, "Onderwerp", "a@x.be", "b@y.be", 1)
        agenda.AgendaBookSynopsis(id, "nieuw", "", True)
        Dim doc As DataRow = db.DbDataRow("SELECT * FROM tagedoc WHERE agedoc_ridmam=" & id)
        Assert.Equal("nieuw", doc("agedoc_pansyn"))
        Assert.Equal("brief.docx", doc("agedoc_namfil"))
        Assert.Equal("Onderwerp", doc("agedoc_subject"))

        ' Jan's staff row comes back in either argument order; an unknown person paired with Jan
        ' gives 1.
        Assert.Equal(janStaff, agenda.SetBillOnStaff(jan, anna))
        Assert.Equal(janStaff, agenda.SetBillOnStaff(anna, jan))
        Assert.Equal(1, agenda.SetBillOnStaff(999999, jan))

        ' A performer without a staff row is booked on the owner's staff row.
        Dim noStaffTag As String = JobsDb.UniqueTag("JOBS_NOSTA")
        ' The unique tag keeps repeated runs apart. The new person gets no tstaff row.
        JobsDb.Exec("INSERT INTO tperson (per_tag) VALUES (@p0)", noStaffTag)
        Dim noStaff As Integer = data.Id("tperson", "per_tag", noStaffTag)
        id = agenda.AgendaBookMe(dos, 2, task, noStaff, 1, New Date(2026, 12, 15), New Date(1, 1, 1, 9, 0, 0), 0D, 1D, 1D, "Advies", "")
        Assert.Equal(data.Id("tstaff", "sta_tag", "JOBS_ANNA"), New Dcm_tagenda(Nothing, id).age_billonstaff)
    End Sub

    <Fact>
    Public Sub MinutesToHoursMinutes()
        ' 135 minutes = 2h15, written 2.15. UrenMinuten turns 1.60, that is one hour and sixty
        ' minutes, into 2.00.
        Assert.Equal(2.15D, New Agenda().MinutesToHoursMinutes(135))
        Assert.Equal(2D, New Agenda().UrenMinuten(1.6D))
    End Sub

    <Fact>
    Public Sub BlankAmountAsText()
        ' The blank marker prints as blanks of the width asked, a negative width included.
        Assert.Equal("     ", New All().qPay2Tex(All.QKILPAY, 2, -5))
    End Sub

    <Fact>
    Public Sub CurrencyFromRates()
        Dim cur As New Lcur
        ' Dates are yyyyMMdd integers. 100 at the rate 1.1 gives 110.
        Assert.Equal(110D, cur.GetValuta(100D, 2, 3, 20260301))          ' EUR -> USD, last rate before
        Assert.Equal(1.1D, cur.GetRate(2, 3, 20251201))                   ' none before: first after
        Assert.Equal(1.2D, cur.GetRate(2, 3, 20260701))
        Assert.Equal(100D, cur.GetValuta(110D, 3, 2, 20260301))           ' USD -> EUR, last rate before
        ' The cross rate goes over the euro: the euro-to-yen rate divided by 1.1 gives 145.45456,
        ' kept to five decimals.
        Assert.Equal(145.45456D, cur.GetRate(3, 4, 20260301))             ' USD -> JPY over the euro
        Assert.Equal(1D, cur.GetRate(5, 3, 20260301))                     ' no rate for the source
        ' 1.234 x 160 = 197.44, which is rounded to whole yen.
        Assert.Equal(197D, cur.GetValuta(1.234D, 2, 4, 20260301))         ' JPY has no decimals
        ' With date 0 and a rate passed, that rate is used: 100 x 1.5 = 150. With True the rate
        ' divides instead: 100 / 1.5 = 66.67.
        Assert.Equal(150D, cur.GetValuta(100D, 2, 3, 0, 1.5D))
        Assert.Equal(66.67D, cur.GetValuta(100D, 2, 3, 0, 1.5D, True))
        ' Equal source and target currencies return the amount unchanged, and the rate from
        ' currency 1 reads as 1.
        Assert.Equal(100D, cur.GetValuta(100D, 3, 3))
        Assert.Equal(1D, cur.GetRate(1, 3))
    End Sub

    <Fact>
    Public Sub BicFromIban()
        ' The BIC is found from the IBAN's country and bank digits. The Luxembourg number also
        ' gives an empty string.
        Assert.Equal("BPOTBEB1", BankBic("BE68539007547034"))
        Assert.Equal("ABNANL2A", BankBic("NL91ABNA0417164300"))
        Assert.True(BankBic("BE71096123456769") = "")                   ' unknown bank
        Assert.Equal("", BankBic("LU280019400644750000"))
    End Sub

    <Fact>
    Public Sub PaymentReferenceAndVat()
        ' Belgian structured reference: the input's digits are padded to 10, followed by their
        ' remainder mod 97 as two digits, so 123 mod 97 = 26. A remainder of 0 is written 97. Only
        ' the digits 20260042 of the invoice number count, and 20260042 mod 97 = 40. With True the
        ' result is grouped as +++3/4/5+++.
        Assert.Equal("000000012326", GMVerkoop("123"))
        Assert.Equal("+++000/0000/12326+++", GMVerkoop("123", True))
        Assert.Equal("000000009797", GMVerkoop("97"))
        Assert.Equal("002026004240", GMVerkoop("INV-2026/0042"))

        ' PathPgm points at a missing folder for the first assert only and is restored before the
        ' other calls read the data file.
        Dim pgm As String = AllGlobal.PathPgm
        AllGlobal.PathPgm = Path.Combine(Path.GetTempPath(), "no-such-folder") & Path.DirectorySeparatorChar
        Assert.Equal(0, PartyIsVatdutyForSale(2, 3, 1))                  ' no data file
        AllGlobal.PathPgm = pgm
        Assert.Equal(2, PartyIsVatdutyForSale(2, 3, 1))
        Assert.Equal(1, PartyIsVatdutyForSale(2, 3, 0))
        Assert.Equal(3, PartyIsVatdutyForSale(1, 4, 0))
        Assert.Equal(1, PartyIsVatdutyForSale(3, 2, 0))
        Assert.Equal(0, PartyIsVatdutyForSale(4, 0, 0))

        Assert.Equal(21D, Qnuc.GetVatPctFromCountry(3))                  ' the firm's country
        Assert.Equal(9D, Qnuc.GetVatPctFromCountry(1, 4))
        Assert.Equal(21D, Qnuc.GetVatPctFromCountry(3L, 4L))
        Assert.Equal(0D, Qnuc.GetVatPctFromCountry(4))
        Assert.Equal(0D, Qnuc.GetVatPctFromCountry(7))
    End Sub

    <Fact>
    Public Sub InvoiceLookups()
        Dim all As New All
        Dim dos As Integer = data.Id("tdossier", "dos_tag", "JOBS_D1")
        Dim jan As Integer = data.Id("tperson", "per_tag", "JOBS_JAN")
        Dim anna As Integer = data.Id("tperson", "per_tag", "JOBS_ANNA")
        Dim annaParty As Integer = db.DbInt32("SELECT par_id FROM tparty WHERE par_order=2 AND par_dossier=" & dos)

        ' The client row joins several languages: FR from the person's address and NL from the
        ' dossier. An unknown dossier gives the placeholder tag "?".
        Dim client As DataRow = Qnuc.qPartyClient(dos)
        Assert.Equal("C1", client("cl_tag"))
        Assert.Equal("FR", client("perlanaddtag"))
        Assert.Equal("NL", client("doslantag"))
        Assert.Equal("?", Qnuc.qPartyClient(999999)("cl_tag"))
        Assert.Equal("FR", Qnuc.qFacLanguage(dos)("lan_tag"))
        Assert.Equal("NL", Qnuc.qFacLanguage(1)("lan_tag"))                ' no payer: the firm's language
        ' A payer whose billing ends later is still the payer; one whose billing ended is not.
        db.DbExecute("UPDATE tparty SET par_billenddate = 20991231 WHERE par_id=" & annaParty)
        Assert.Equal("FR", Qnuc.qFacLanguage(dos)("lan_tag"))
        db.DbExecute("UPDATE tparty SET par_billenddate = 20200101 WHERE par_id=" & annaParty)
        Assert.Equal("NL", Qnuc.qFacLanguage(dos)("lan_tag"))
        ' Resetting the end date to 0 restores Anna's party for the lookups that follow.
        db.DbExecute("UPDATE tparty SET par_billenddate = 0 WHERE par_id=" & annaParty)

        ' Party lookups by dossier, person and type 80, and by type 67, which finds Anna. Anna's
        ' party is of type C, party id 0 answers L, and the fee rate 150 is the one the agenda
        ' booking priced with.
        Assert.Equal(1, Qnuc.qQesParty(dos, jan, 80).Rows.Count)
        Assert.Equal(anna, CInt(Qnuc.qQesPar4Typ(dos, 67)("par_person")))
        Assert.Equal("C", Qnuc.qQesPartyType(annaParty))
        Assert.Equal("L", Qnuc.qQesPartyType(0))
        Assert.Equal(150D, Qnuc.qQesPartyFeerate(dos, jan, 80))

        ' A person without an address gets one built from the person row.
        Dim address As DataRow = Qnuc.qQesPersonAddress(jan)
        ' The built first line is title, first name and name. AddressToText ends each line with
        ' NewLine and keeps the street's two trailing spaces.
        Assert.Equal("Dhr. Jan Peeters", address("add_address1"))
        Dim nl As String = Environment.NewLine
        Assert.Equal("Dhr. Jan Peeters" & nl & "Kerkstraat 5  " & nl & "1000 Brussel" & nl, all.AddressToText(CInt(address("add_id"))))
        ' qBap4PerLoc packs the person's address into a bap bag, where add_mailinvoice reads 0.
        Dim bag As String = Qnuc.qBap4PerLoc(db.DbDataRow("SELECT * FROM tperson WHERE per_id=" & jan), 2)
        Assert.Equal("Dhr. Jan Peeters", Qnuc.qBapPic(bag, "add_address1"))
        Assert.Equal("0", Qnuc.qBapPic(bag, "add_mailinvoice"))

        ' The invoice address: the person's until the party has one of its own.
        Assert.Equal("Mevr. Anna Smet", Qnuc.qQesFacLoc(dos, anna)("add_address1"))
        ' Before the party has an address, the row has no par_id column. qQesPartyAddress(0,
        ' annaParty) returns one row, and afterwards qQesFacLoc gives the party's row with par_id,
        ' so the order of these asserts matters.
        Assert.False(Qnuc.qQesFacLoc(dos, anna).Table.Columns.Contains("par_id"))
        Assert.Equal(1, Qnuc.qQesPartyAddress(0, annaParty).Rows.Count)
        Assert.Equal(annaParty, CInt(Qnuc.qQesFacLoc(dos, anna)("par_id")))
        Assert.Equal("FR", Qnuc.qPartyClient(dos)("parlantag"))           ' now from the party's own address
        ' Asking again with Anna's person id still finds a single row.
        Assert.Equal(1, Qnuc.qQesPartyAddress(anna, annaParty).Rows.Count)
    End Sub

    <Fact>
    Public Sub MissingPartyGivesThePlaceholderParty()
        Dim dos As Integer = data.Id("tdossier", "dos_tag", "JOBS_D1")
        ' Type 90 has no party in the dossier, so the placeholder comes back with par_person 0. An
        ' unknown address id gives the placeholder with par_id 1.
        Assert.Equal(0, CInt(Qnuc.qQesPar4Typ(dos, 90)("par_person")))
        Assert.Equal(1, CInt(Qnuc.qQesPar4Add(dos, 999999)("par_id")))
    End Sub
End Class
