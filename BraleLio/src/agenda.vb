' Books time and cost entries into the tagenda table and keeps their side tables in step, with
' helpers for hours.minutes arithmetic and per-user configuration lookup. AgendaBookMe assembles
' an entry from a dossier, task, performer and client, resolves its owner through
' AgendaSetupDominusFromUser, and hands it to AgendaCreateOrUpdate. AgendaCreateOrUpdate derives
' billing targets and prices, stores the pricing inputs back on the row, writes it, and then calls
' AgendaBookTips to replace the internal description lines. Durations are decimals whose two
' fractional digits are minutes, so 2.15 means 2 hours 15 minutes. The constructor reads culture
' settings through GetConfigSettings into shared fields and applies them to the current thread's
' number format; GetConfigSettings caches settings per web session when one exists.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Threading
Imports System.Globalization

Public Class Agenda
    Implements IDisposable

    Dim db As New BrileRio.Db
    Dim all As New All
    ''' <summary>
    ''' Shared by every instance: filled by the first constructor that finds this field empty, and
    ''' read by GetConfigSettings as a shortcut so later instances skip the settings query. The
    ''' values are strings; this one is later converted to Boolean.
    ''' </summary>
    Friend Shared useCustomCultureForAmountInput As String = ""
    Friend Shared customCultureDecimalSeparator As String = ""
    Friend Shared currencyGroupSeparator As String = ""
    ''' <summary>
    ''' Filled from the same setting as customCultureDecimalSeparator, and numberGroupSeparator from
    ''' the same one as currencyGroupSeparator, so currency and number formats get identical
    ''' separators.
    ''' </summary>
    Friend Shared numberDecimalSeparator As String = ""
    Friend Shared numberGroupSeparator As String = ""
    Friend Shared currencySymbol As String = ""

#Region "Duur"
    ''' <summary>
    ''' Turns a count of minutes into the hours.minutes form, where the two fractional digits are
    ''' minutes and not hundredths: 135 gives (135 - 15) / 60 = 2 and "15", so 2.15. Parsing with
    ''' the invariant culture keeps the point as separator whatever the thread culture is.
    ''' </summary>
    Public Function MinutesToHoursMinutes(wMinutes As Integer) As Decimal
        Return Decimal.Parse(CStr((wMinutes - (wMinutes Mod 60)) / 60) & "." & Right("00" & CStr(wMinutes Mod 60), 2), CultureInfo.InvariantCulture)

    End Function
    ''' <summary>
    ''' Returns the minutes part of an hours.minutes string as an integer: the first two characters
    ''' after the first point, padded with zeros, so "1.5" gives "50" and thus 50, and "2.15" gives
    ''' 15. Commas in the Cnumeric result count as points. No point, an empty string, or only a sign
    ''' and a point give 0; a minus anywhere makes the result negative.
    ''' </summary>
    Public Function DecimalMinutes(Wstring As String) As Integer
        Dim wPos, WInteger, wSign As Integer
        Dim wNumeric As String = Replace(all.Cnumeric(Wstring), ",", ".")
        Dim wReturn As Integer
        If Len(wNumeric) Then
            wPos = InStr(1, wNumeric, ".")
            If wPos Then
                If wNumeric = "." Or wNumeric = "-." Or wNumeric = "+." Then
                Else
                    If InStr(1, wNumeric, "-") = 0 Then wSign = 1 Else wSign = -1
                    ' Digits past the second are dropped, not rounded: "1.755" yields 75.
                    wNumeric = Left(Mid(wNumeric, wPos + 1) & "00", 2)
                    wReturn = Val(wNumeric) * wSign
                End If
            End If
        End If
        Return wReturn
    End Function
    ''' <summary>
    ''' Returns the whole-hours part: the text before the first point, evaluated with Val, so "2.45"
    ''' gives 2. The listed zero-like strings and an empty string give 0.
    ''' </summary>
    Public Function IntegerPart(Wstring As String) As Integer
        Dim wNumeric = all.Cnumeric(Wstring)
        Dim wPos, WInteger, WDecimal As Integer
        Dim wReturn As Integer
        If Len(wNumeric) Then
            If wNumeric = "." Or wNumeric = ".0" Or wNumeric = "0." Or wNumeric = "0" Or
                wNumeric = "+" Or wNumeric = "+0" Or wNumeric = "-" Or wNumeric = "-0" Then
                wReturn = 0
            Else
                wPos = InStr(1, wNumeric, ".")
                If wPos > 0 Then wNumeric = Left(wNumeric, wPos - 1)
                wReturn = Val(wNumeric)
            End If
        End If
        Return wReturn

    End Function

    ''' <summary>
    ''' Same splitting as IntegerPart, but the integer text becomes a Decimal through Visual Basic's
    ''' implicit string conversion instead of Val, so it follows the current culture's rules and can
    ''' hold values beyond Integer range.
    ''' </summary>
    Public Function IntegerPartCurrency(Wstring As String) As Decimal
        Dim wNumeric = all.Cnumeric(Wstring)
        Dim wPos, WInteger, WDecimal As Integer
        Dim wReturn As Decimal
        If Len(wNumeric) Then
            If wNumeric = "." Or wNumeric = ".0" Or wNumeric = "0." Or wNumeric = "0" Or
                wNumeric = "+" Or wNumeric = "+0" Or wNumeric = "-" Or wNumeric = "-0" Then
                wReturn = 0D
            Else
                wPos = InStr(1, wNumeric, ".")
                If wPos > 0 Then wNumeric = Left(wNumeric, wPos - 1)
                wReturn = wNumeric
            End If
        End If
        Return wReturn

    End Function
    ''' <summary>
    ''' Normalises an hours.minutes value whose minute part reached 60 or more by carrying whole
    ''' hours: 1.75 splits into 1 and 75; 75 Mod 60 = 15 and (75 - 15) / 60 = 1 is added, giving
    ''' 2.15. Values with minutes below 60 come back unchanged. CStr formats the input with the
    ''' current thread culture, which the constructor may have customised.
    ''' </summary>
    Public Function UrenMinuten(Wtime As Decimal) As Decimal
        Dim wyNumericI As Integer = IntegerPart(CStr(Wtime))
        Dim wyNumericD As Integer = DecimalMinutes(CStr(Wtime))
        Dim wModulo As Integer
        If wyNumericD >= 60 Then
            wModulo = wyNumericD Mod 60
            wyNumericI += (wyNumericD - wModulo) / 60
            wyNumericD = wModulo
        End If
        Return Decimal.Parse(CStr(wyNumericI) & "." & Right("00" & CStr(wyNumericD), 2), CultureInfo.InvariantCulture)
    End Function
#End Region

#Region "BookMe"

    ''' <summary>
    ''' Reads the per-user setup stored under "XAGENDA.KID." plus the upper-cased user name and
    ''' returns its "Domnus" tag, or "?" when there is no setup or no tag.
    ''' </summary>
    Public Function AgendaSetupDominusPerTagFromUser() As String

        Dim wPitBag As String
        Dim wTag As String

        wPitBag = Qnuc.qPitGet("XAGENDA.KID." + all.UserNameUpper)
        If wPitBag <> "" Then
            wTag = Qnuc.qPitBagGetValue(wPitBag, "Domnus", "")
            Return IIf(wTag <> "", wTag, "?")
        Else
            Return "?"
        End If

    End Function
    ''' <summary>
    ''' Resolves the same "Domnus" tag to a per_id in tperson. A missing setup, an empty tag, or an
    ''' id below 2 all yield 1, which AgendaBookMe treats as no user-specific owner.
    ''' </summary>
    Public Function AgendaSetupDominusFromUser() As Integer

        Dim wPitBag As String
        Dim wTag As String
        Dim wDefault As Integer = 1
        Dim wDominusPerson As Integer

        wPitBag = Qnuc.qPitGet("XAGENDA.KID." + all.UserNameUpper)
        If wPitBag <> "" Then
            wTag = Qnuc.qPitBagGetValue(wPitBag, "Domnus", "")
            If wTag <> "" Then
                wDominusPerson = db.DbInt32("Select per_id From tperson " &
                                            "Where per_tag=" & db.QQ.SqlStr(wTag))
                Return IIf(wDominusPerson < 2, 1, wDominusPerson)
            Else
                Return wDefault
            End If
        Else
            Return wDefault
        End If

    End Function
    ''' <summary>
    ''' Performer counterpart of AgendaSetupDominusPerTagFromUser, reading the "Perfor" tag from the
    ''' same per-user setup; "?" when absent.
    ''' </summary>
    Public Function AgendaSetupPerformerPerTagFromUser() As String

        Dim wPitBag As String
        Dim wTag As String

        wPitBag = Qnuc.qPitGet("XAGENDA.KID." + all.UserNameUpper)
        If wPitBag <> "" Then
            wTag = Qnuc.qPitBagGetValue(wPitBag, "Perfor", "")
            Return IIf(wTag <> "", wTag, "?")
        Else
            Return "?"
        End If

    End Function
    ''' <summary>
    ''' Performer counterpart of AgendaSetupDominusFromUser: maps the "Perfor" tag to a tperson id,
    ''' returning 1 when the setup, the tag or an id of 2 or more is missing.
    ''' </summary>
    Public Function AgendaSetupPerformerFromUser() As Integer

        Dim wPitBag As String
        Dim wTag As String
        Dim wDefault As Integer = 1
        Dim wPerformerPerson As Integer

        wPitBag = Qnuc.qPitGet("XAGENDA.KID." + all.UserNameUpper)
        If wPitBag <> "" Then
            wTag = Qnuc.qPitBagGetValue(wPitBag, "Perfor", "")
            If wTag <> "" Then
                wPerformerPerson = db.DbInt32("Select per_id From tperson " &
                                              "Where per_tag=" & db.QQ.SqlStr(wTag))
                Return IIf(wPerformerPerson < 2, 1, wPerformerPerson)
            Else
                Return wDefault
            End If
        Else
            Return wDefault
        End If

    End Function
    ''' <summary>
    ''' Builds a tagenda entry from booking inputs and returns the id written by
    ''' AgendaCreateOrUpdate. agendaId selects an existing row to load and update, addToExisting
    ''' instead merges into an open row for the same dossier and task, and bulldozer is passed
    ''' through so pricing inputs stored on the row override current task and dossier values.
    ''' </summary>
    Public Function AgendaBookMe(dossierId As Integer, lanId As Integer, taskId As Integer, performerPerId As Integer, officeId As Integer,
               dt As Date, dttime As Date, todo As Decimal, quantity As Decimal, declared As Decimal, facDescription As String,
                                         internDescription As String, Optional clientId As Integer = 1, Optional addToExisting As Boolean = False,
                                 Optional agendaId As Integer = 0, Optional bulldozer As Boolean = False, Optional location As String = "") As Integer
        Dim wQuantity As Decimal = 0D
        Dim wDeclared As Decimal = 0D
        Dim wAgeId As Long = 0

        Dim drAge As DataRow
        Dim dcmAge As Dcm_tagenda
        ' agendaId 0 starts an empty record; any other value loads that row, whose fields below
        ' are then overwritten.
        If agendaId = 0 Then
            dcmAge = New Dcm_tagenda(Nothing, 0)
        Else
            dcmAge = New Dcm_tagenda(Nothing, agendaId)
        End If
        Dim dcmDos As New Dcm_tdossier(Nothing, dossierId)
        Dim dcmTas As New Dcm_ttask(Nothing, taskId)
        Dim dcmCat As New Dcm_tcategory(Nothing, dcmTas.tas_category)

        ' Merge mode: the first open row (not definitive, not provisional, not batched) for this
        ' dossier and task supplies the target id and the quantities the new ones are added to.
        ' When none is found, wAgeId stays 0 and a new row is inserted.
        If addToExisting Then
            Dim dtAgenda As DataTable = db.DbDataTable("SELECT TOP 1 age_id, age_quantity, age_declared FROM tagenda WHERE age_isdefinitive = 0 AND age_isprovisionally = 0 AND age_batch = 0 AND age_dossier = " & dossierId & " AND age_task = " & taskId)
            If dtAgenda IsNot Nothing Then
                If dtAgenda.Rows.Count > 0 Then
                    wAgeId = dtAgenda.Rows(0)("age_id")
                    wQuantity = dtAgenda.Rows(0)("age_quantity")
                    wDeclared = dtAgenda.Rows(0)("age_declared")
                End If
            End If
        Else
            ' Only ids above 1 are passed on as the row to update; with 0 or 1,
            ' AgendaCreateOrUpdate inserts a new row.
            If agendaId > 1 Then
                wAgeId = agendaId
            End If
        End If

        ' Quantities are combined through qTiqSum with the task's timesheet flag; outside merge
        ' mode the first operand is 0, so the result comes from the new quantity alone.
        wQuantity = Qnuc.qTiqSum(wQuantity, quantity, dcmTas.tas_timesheet)
        ' Declared amounts are kept only for category codes from 2 up to QCAT_MAX; other
        ' categories book the quantity with a declared amount of 0.
        If dcmCat.cat_code > 1 And dcmCat.cat_code < all.QCAT_MAX + 1 Then
            wDeclared = Qnuc.qTiqSum(wDeclared, declared, dcmTas.tas_timesheet)
        Else
            wDeclared = 0D
        End If

        dcmAge.age_date = dt
        dcmAge.age_time = dttime
        dcmAge.age_todo = db.QQ.MinutesToHoursMinutes(db.QQ.HoursMinutesToMinutes(todo))
        dcmAge.age_task = taskId
        dcmAge.age_quantity = wQuantity
        dcmAge.age_declared = wDeclared
        ' Set again in AgendaCreateOrUpdate from the effective category code, which may differ in
        ' bulldozer mode.
        dcmAge.age_isdeclared = IIf(dcmCat.cat_code > 1, 1, 0)
        dcmAge.age_dossier = dossierId
        dcmAge.age_language = lanId
        dcmAge.age_performer = performerPerId
        dcmAge.age_offices = dcmDos.dos_offices
        dcmAge.age_officesp = officeId
        dcmAge.age_location = location
        ' A user-configured owner (id above 1) takes precedence over the dossier's dos_dominus.
        Dim wDominusId As Integer = AgendaSetupDominusFromUser()
        If wDominusId > 1 Then
            dcmAge.age_owner = wDominusId
        Else
            dcmAge.age_owner = dcmDos.dos_dominus
        End If

        ' Without a real client (id 1 or less), payer and client payer both fall back to 1;
        ' otherwise the payer is the client's person.
        If clientId > 1 Then
            Dim dcmCli As New Dcm_tclient(Nothing, clientId)
            dcmAge.age_clpayer = clientId
            dcmAge.age_payer = dcmCli.cl_person
        Else
            dcmAge.age_clpayer = 1
            dcmAge.age_payer = 1
        End If

        Return AgendaCreateOrUpdate(dcmAge, wAgeId, facDescription, internDescription, bulldozer)

    End Function
    ''' <summary>
    ''' AgendaCreateOrUpdate treats a Nothing result as meaning the person has no staff record.
    ''' </summary>
    Public Function StaffRowFromPerson(perId As Integer) As DataRow
        Return db.DbDataRow("select * from tstaff Where sta_person=" & perId.ToString)
    End Function
    ''' <summary>
    ''' Derives billing targets and prices for an agenda record, writes it (update when agendaId is
    ''' above 1, insert otherwise) and returns its id. In normal mode, task, category, dossier and
    ''' staff values are read fresh. With buldozer, each value already stored on the record wins
    ''' unless it holds -1, so an existing row can be repriced from its own saved inputs.
    ''' </summary>
    Public Function AgendaCreateOrUpdate(dcmAge As Dcm_tagenda, agendaId As Integer, facDescription As String,
                                         internDescription As String, Optional buldozer As Boolean = False) As Integer
        Dim dcmTas As New Dcm_ttask(Nothing, dcmAge.age_task)
        Dim dcmCat As New Dcm_tcategory(Nothing, dcmTas.tas_category)
        Dim dcmDos As New Dcm_tdossier(Nothing, dcmAge.age_dossier)
        Dim wBillOnDossierId As Integer  '2006031
        ' Entries on a child dossier are billed on the mother dossier when it has one (id above 1)
        ' and dos_bolbokmam is set.
        If dcmDos.dos_ridmother > 1 And dcmDos.dos_bolbokmam Then
            wBillOnDossierId = dcmDos.dos_ridmother
        Else
            wBillOnDossierId = dcmDos.dos_id
        End If
        Dim drStaffP As DataRow = StaffRowFromPerson(dcmAge.age_performer)
        ' A performer without a staff record is booked on the owner's staff record.
        If drStaffP Is Nothing Then drStaffP = StaffRowFromPerson(dcmAge.age_owner)
        Dim wBillOnStaffId As Integer
        ' A staff record flagged sta_dominus = 1 is billed on itself; otherwise the bill goes to
        ' the owner's staff record. This needs the owner to have a staff record whenever the
        ' performer's is missing or not flagged.
        If drStaffP("sta_dominus") = 1 Then
            wBillOnStaffId = drStaffP("sta_id")
        Else
            wBillOnStaffId = StaffRowFromPerson(dcmAge.age_owner)("sta_id")
        End If

        ' Normal mode first copies the task's timesheet flag and category into the record;
        ' buldozer mode keeps what the record already holds, which the overrides below then read.
        If Not buldozer = True Then
            dcmAge.age_tas_timesheet = dcmTas.tas_timesheet
            dcmAge.age_category = dcmTas.tas_category
            dcmAge.age_buptypcat = dcmCat.cat_code
        End If

        Dim wTas_timesheet As Boolean = dcmTas.tas_timesheet
        If buldozer = True Then
            wTas_timesheet = CBool(dcmAge.age_tas_timesheet)
        End If
        Dim wTas_category As Integer = dcmTas.tas_category
        If buldozer = True Then
            wTas_category = dcmAge.age_category
        End If
        Dim wCat_code As Integer = dcmCat.cat_code
        If buldozer = True Then
            wCat_code = dcmAge.age_buptypcat
        End If

        ' Hourly rate: the dossier's vast price, unless the performer has a positive party fee
        ' rate on this dossier, which takes precedence.
        Dim wVast_price_Hour As Decimal
        Dim wVastId As Integer = dcmDos.dos_ridvast
        If buldozer = True Then
            If dcmAge.age_bupridvas <> -1 Then
                wVastId = dcmAge.age_bupridvas
            End If
        End If

        Dim dcmVast = New Dcm_tvast(Nothing, wVastId)
        Dim wVast_price As Decimal = dcmVast.vas_price
        If buldozer = True Then
            If dcmAge.age_bupbuyhon <> -1 Then
                wVast_price = dcmAge.age_bupbuyhon
            End If
        End If
        Dim wFeeratePerson As Decimal = Qnuc.qQesPartyFeerate(dcmDos.dos_id, dcmAge.age_performer, all.QPAR_BOY)
        If buldozer = True Then
            If dcmAge.age_bupfeerate <> -1 Then
                wFeeratePerson = dcmAge.age_bupfeerate
            End If
        End If
        If wFeeratePerson > 0 Then
            wVast_price_Hour = wFeeratePerson
        Else
            wVast_price_Hour = wVast_price
        End If

        Dim wVasc_price_Hour As Decimal = dcmTas.tas_price
        If buldozer = True Then
            If dcmAge.age_bupbuyjob <> -1 Then
                wVasc_price_Hour = dcmAge.age_bupbuyjob
            End If
        End If
        ' Percentage applied to the task price; it stays 100 (no scaling) except for fee-category
        ' entries, which use the dossier's speciality.
        Dim wspecialityPercCom As Decimal = 100D    ' QCAT_NONE, QCAT_TCOM, QCAT_HCOM
        If wCat_code = all.QCAT_FEE Then wspecialityPercCom = dcmDos.dos_speciality
        If buldozer = True Then
            If dcmAge.age_dos_speciality <> -1 Then
                wspecialityPercCom = dcmAge.age_dos_speciality
            End If
        End If

        ' Staff speciality factor: the unit figure by default, the time figure for timesheet
        ' tasks.
        Dim wSpecialityTime As Decimal = drStaffP("sta_specialityunit")
        If wTas_timesheet = True Then
            wSpecialityTime = drStaffP("sta_specialitytime")
        End If

        If buldozer = True Then
            If dcmAge.age_sta_speciality <> -1 Then
                wSpecialityTime = dcmAge.age_sta_speciality
            End If
        End If

        Dim wBillVatId As Integer = dcmTas.tas_billvat
        If buldozer = True Then
            If dcmAge.age_bupbillvat <> -1 Then
                wBillVatId = dcmAge.age_bupbillvat
            End If
        End If

        ' VAT percentage looked up from the task's billing VAT id; in buldozer mode the stored
        ' value wins unless it is -1.
        Dim wVatPerc As Decimal = Qnuc.GetVatPctFromCountry(wBillVatId, 1)
        If buldozer = True Then
            If dcmAge.age_bupvatjob <> -1 Then
                wVatPerc = dcmAge.age_bupvatjob
            End If
        End If

        Dim wDeclared As Decimal = dcmAge.age_declared
        Dim wAgePriceDecl, wUnitPrice, wAgePrice As Decimal
        ' Fee entries on timesheet tasks with a positive hourly rate price the declared quantity
        ' at that rate: a rate of 120 and a qTiqVal of 30 give 120 * 30 / 60 = 60, and the unit
        ' price is the rate itself.
        If wCat_code = all.QCAT_FEE And dcmTas.tas_timesheet And wVast_price_Hour > 0D Then
            wUnitPrice = wVast_price_Hour
            wAgePriceDecl = wUnitPrice * Qnuc.qTiqVal(wDeclared, wTas_timesheet) / 60D
            wAgePrice = wUnitPrice
        Else
            wUnitPrice = wVasc_price_Hour
            ' Other entries scale the task price by speciality time and percentage, both expressed
            ' in hundreds: price 80, time 100 and percentage 100 give 80 * 100 * 100 / 10000 = 80
            ' per unit, and a qTiqVal of 90 then gives 80 * 90 / 60 = 120.
            wAgePrice = wUnitPrice * wSpecialityTime * wspecialityPercCom / 10000
            wAgePriceDecl = wAgePrice * Qnuc.qTiqVal(wDeclared, wTas_timesheet) / 60D
        End If

        Dim wDescription As String = Qnuc.qBufLfHide(facDescription)
        dcmAge.age_billondossier = wBillOnDossierId
        dcmAge.age_billonstaff = wBillOnStaffId
        dcmAge.age_billonoffice = dcmAge.age_officesp

        ' Every input used above is saved on the record, so a later buldozer pass reads the same
        ' rates, VAT and category instead of current master data.
        dcmAge.age_bupbuyhon = wVast_price
        dcmAge.age_bupfeerate = wFeeratePerson
        dcmAge.age_bupbuyjob = wVasc_price_Hour
        dcmAge.age_bupbillvat = wBillVatId
        dcmAge.age_bupvatjob = wVatPerc
        dcmAge.age_buptypcat = wCat_code
        dcmAge.age_bupridvas = wVastId

        dcmAge.age_tas_timesheet = wTas_timesheet
        ' Prices are rounded to two decimals with halves away from zero, only after the
        ' full-precision calculation.
        dcmAge.age_tas_price = Math.Round(wUnitPrice, 2, MidpointRounding.AwayFromZero)
        dcmAge.age_unitprice = Math.Round(wAgePrice, 2, MidpointRounding.AwayFromZero)
        dcmAge.age_category = wTas_category
        dcmAge.age_sta_speciality = wSpecialityTime
        dcmAge.age_dos_speciality = wspecialityPercCom

        dcmAge.age_price = Math.Round(wAgePriceDecl, 2, MidpointRounding.AwayFromZero)
        dcmAge.age_description = wDescription
        dcmAge.age_isdeclared = IIf(wCat_code > 1, True, False)

        Dim wAgendaId As Integer
        ' agendaId above 1 updates that row; otherwise DataDcmNew inserts the record and returns
        ' the new id, which is what callers get back.
        If agendaId > 1 Then
            wAgendaId = agendaId
            dcmAge.Update(wAgendaId)
        Else
            wAgendaId = dcmAge.dcm.DataDcmNew()
        End If

        ' Internal description lines are rewritten only in normal mode; buldozer leaves the
        ' existing tageiline rows as they are.
        If Not buldozer = True Then
            AgendaBookTips(wAgendaId, internDescription)
        End If

        Return wAgendaId
    End Function
    ''' <summary>
    ''' Replaces the internal description of an agenda entry: existing tageiline rows are always
    ''' deleted first, then the text is stored as numbered chunks. internDescription must not be
    ''' Nothing, because its Length is read.
    ''' </summary>
    Public Sub AgendaBookTips(AgendaId As Integer, internDescription As String)

        Dim wCommand As String = ""
        Dim wInternalDescription As String
        Dim wTextLen As Integer

        db.DbExecute(" DELETE FROM tageiline WHERE ageilin_agenda = " & AgendaId, True)

        ' An empty description also blanks age_toelichting on the agenda row and inserts no lines.
        If internDescription.Length = 0 Then
            db.DbExecute("UPDATE tagenda SET age_toelichting = '' WHERE age_id = " & AgendaId, True)
            Exit Sub
        End If

        wInternalDescription = Qnuc.qBufLfHide(internDescription)

        Dim wOrder As Integer = 1
        Dim wNXTstartingPos As Integer = 1
        Dim wNXTlen As Integer
        ' Splits the text into chunks of at most AgeDescriptionMaxLen characters, numbered from 1:
        ' 250 characters with a limit of 100 give chunks of 100, 100 and 50 with orders 1, 2 and
        ' 3. Lengths are measured before qBufQuote is applied, and all inserts are sent to the
        ' database as one batch.
        Do While wNXTstartingPos <= Len(wInternalDescription)
            wNXTlen = Len(wInternalDescription) - wNXTstartingPos + 1
            If wNXTlen > all.AgeDescriptionMaxLen Then wNXTlen = all.AgeDescriptionMaxLen
            wCommand += ("Insert into tageiline (" _
                         & "ageilin_agenda, ageilin_order, ageilin_memo) values (" _
                         & AgendaId & "," _
                         & wOrder & "," _
                         & "'" & Qnuc.qBufQuote(Mid(wInternalDescription, wNXTstartingPos, wNXTlen)) & "')" & vbCrLf)
            wNXTstartingPos += wNXTlen
            wOrder += 1
        Loop
        db.DbExecute(wCommand, True)

    End Sub
    ''' <summary>
    ''' Keeps one tagedoc row per agenda entry, holding the document name, synopsis and message
    ''' fields. When no row exists, both modes insert one with all fields. When a row exists,
    ''' isUpdate rewrites only the synopsis, plus the document name when one is given, and never the
    ''' subject, sender, recipients or attachment flag.
    ''' </summary>
    Public Sub AgendaBookSynopsis(AgendaId As Integer, synopsisDescription As String, synopsisDocument As String, Optional isUpdate As Boolean = False, Optional msgSubject As String = "", Optional msgFrom As String = "", Optional msgTo As String = "", Optional msgHasAtt As Integer = 0)

        Dim wCommand As String = ""
        Dim wSynopsis As String = ""
        Dim wSynopsisDocument As String = ""

        ' The synopsis is prepared once and used by both the insert and the update statements.
        wSynopsis = Qnuc.qBufQuote(Qnuc.qBufLfHide(synopsisDescription))

        If isUpdate Then

            If db.DbDataTable("SELECT agedoc_id FROM tagedoc WHERE agedoc_ridmam = " & AgendaId).Rows.Count = 0 Then
                wCommand += ("Insert into tagedoc (" _
             & "agedoc_ridmam, agedoc_namfil, agedoc_pansyn, agedoc_subject, agedoc_from, agedoc_to, agedoc_hasattachment) values (" _
             & AgendaId & "," _
             & "'" & Qnuc.qBufQuote(synopsisDocument) & "'," _
             & "'" & wSynopsis & "'," _
             & "'" & Qnuc.qBufQuote(msgSubject) & "'," _
             & "'" & Qnuc.qBufQuote(msgFrom) & "'," _
             & "'" & Qnuc.qBufQuote(msgTo) & "'," _
             & msgHasAtt & ")")
            Else

                If synopsisDocument = "" Then
                    wCommand += "UPDATE tagedoc SET agedoc_pansyn = '" & wSynopsis & "' WHERE agedoc_ridmam = " & AgendaId
                Else
                    wCommand += "UPDATE tagedoc SET agedoc_namfil = '" & Qnuc.qBufQuote(synopsisDocument) & "', agedoc_pansyn = '" & wSynopsis & "' WHERE agedoc_ridmam = " & AgendaId
                End If
            End If

        Else

            ' Non-update mode only ever inserts; when a row already exists, wCommand stays empty
            ' and that empty string is still passed to DbExecute.
            If db.DbDataTable("SELECT agedoc_id FROM tagedoc WHERE agedoc_ridmam = " & AgendaId).Rows.Count = 0 Then
                wCommand += ("Insert into tagedoc (" _
                 & "agedoc_ridmam, agedoc_namfil, agedoc_pansyn, agedoc_subject, agedoc_from, agedoc_to, agedoc_hasattachment) values (" _
                 & AgendaId & "," _
                 & "'" & Qnuc.qBufQuote(synopsisDocument) & "'," _
                 & "'" & wSynopsis & "'," _
                 & "'" & Qnuc.qBufQuote(msgSubject) & "'," _
                 & "'" & Qnuc.qBufQuote(msgFrom) & "'," _
                 & "'" & Qnuc.qBufQuote(msgTo) & "'," _
                 & msgHasAtt & ")")

            Else
                ' the agenda Id is already present in tagedoc only do updates !
            End If

        End If

        db.DbExecute(wCommand, True)


    End Sub

    ''' <summary>
    ''' Same staff choice as in AgendaCreateOrUpdate, but it returns 1 instead of failing: when the
    ''' performer has no staff record, or when the owner lookup returns 0. A performer with
    ''' sta_dominus = 1 gets its own sta_id.
    ''' </summary>
    Public Function SetBillOnStaff(wPerformerId As Integer, wOwnerId As Integer) As Integer
        Dim drperformer As DataRow = db.DbDataRow("Select sta_id,sta_dominus from tstaff where sta_person=" & wPerformerId.ToString)
        If drperformer IsNot Nothing Then
            If drperformer("sta_dominus") = 1 Then
                Return drperformer("sta_id")
            Else
                Dim res As Object = db.DbInt32("Select sta_id from tstaff where sta_person=" & wOwnerId.ToString)
                If res = 0 Then
                    Return 1
                Else
                    Return res
                End If
            End If
        Else
            Return 1
        End If
    End Function
#End Region

    ''' <summary>
    ''' Applies configured number and currency separators to the current thread's culture; nothing
    ''' happens when no database server name is set. The settings are read only while
    ''' useCustomCultureForAmountInput is empty; once it holds any value, including "false" from a
    ''' failed read, later instances reuse the shared fields.
    ''' </summary>
    Public Sub New()
        Try
            If BrileRio.DbConn.DbServername = "" Then
                Exit Sub
            End If

            If useCustomCultureForAmountInput = "" Then
                useCustomCultureForAmountInput = GetConfigSettings("useCustomCultureForAmountInput")
                customCultureDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator")
                currencyGroupSeparator = GetConfigSettings("customCultureGroupSeparator")
                numberDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator")
                numberGroupSeparator = GetConfigSettings("customCultureGroupSeparator")
                currencySymbol = GetConfigSettings("customCultureCurrencySymbol")
            End If

            ' The setting string is converted to Boolean; a value that does not convert raises,
            ' and the empty Catch leaves the culture unchanged.
            If useCustomCultureForAmountInput Then

                Dim currentCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                ' A fresh CultureInfo is built from the current name so its NumberFormat can be
                ' changed; the separators then apply to all later parsing and formatting on this
                ' thread, including CStr in UrenMinuten.
                Thread.CurrentThread.CurrentCulture = New CultureInfo(currentCulture.Name)
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = customCultureDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = currencyGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = numberDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = numberGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = currencySymbol

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a setting's value as a string, or "false" when reading fails. Outside a web request,
    ''' or without a session, the global value stored for userId 1 is read directly. With a session,
    ''' rows are cached in Session("configSettings") and searched there, then in user 1's
    ''' user-specific rows; a name found nowhere gives an empty string.
    ''' </summary>
    Public Function GetConfigSettings(ByVal configName As String, Optional userId As Integer = 1, Optional reloadInMemory As Boolean = False) As Object
        Dim returnValue As String = ""
        Dim db As New BrileRio.Db
        Try

            'Wij willen voorkomen dat we voor alle files al het config oproepen, dus vangen we uit.

            If configName = "useCustomCultureForAmountInput" And useCustomCultureForAmountInput <> "" Then
                ' Only these four names skip the database, and only once their shared field is
                ' non-empty; during the constructor's first load they are still empty, so they are
                ' read normally.
                Return useCustomCultureForAmountInput
            Else
                If configName = "customCultureDecimalSeparator" And customCultureDecimalSeparator <> "" Then
                    Return customCultureDecimalSeparator
                Else
                    If configName = "customCultureGroupSeparator" And currencyGroupSeparator <> "" Then
                        Return currencyGroupSeparator
                    Else
                        If configName = "customCultureCurrencySymbol" And currencySymbol <> "" Then
                            Return currencySymbol
                        End If
                    End If
                End If
            End If


            If HttpContext.Current Is Nothing Then
                Try
                    ' Rows(0) raises when the setting has no row, so a missing setting also
                    ' returns "false".
                    Return db.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & Replace(configName, "'", "''") & "' ORDER BY A.wsOrder ASC").Rows(0)(0)
                Catch ex As Exception
                    Return "false"
                End Try
            Else
                If HttpContext.Current.Session Is Nothing Then
                    Try
                        Return db.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & Replace(configName, "'", "''") & "' ORDER BY A.wsOrder ASC").Rows(0)(0)
                    Catch ex As Exception
                        Return "false"
                    End Try
                Else

                    'We willen de informatie in geheugen wegschrijven zodat de applicatie sneller wordt (geschat 7sec).
                    Dim values As New DataTable

                    ' The cache is built when it is absent or when reloadInMemory is set: the
                    ' user-specific rows of userId plus the rows with the listed wsId values.
                    If HttpContext.Current.Session("configSettings") Is Nothing Or reloadInMemory Then
                        values = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")

                        HttpContext.Current.Session("configSettings") = values
                        ' A user above 1 with no rows gets all of user 1's rows instead; otherwise
                        ' the global rows of user 1 are appended. userId 1 with no rows also takes
                        ' the append branch.
                        If values.Rows.Count = 0 And userId > 1 Then
                            'User moet niet persé ingevuld hebben, alleen de eerste user zodat men gewoon db zaken kunnen zetten. Deze gebruiker heeft userId = 1
                            values = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                            HttpContext.Current.Session("configSettings") = values
                        Else
                            Dim secondRun As New DataTable
                            secondRun = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")

                            'Not sure if HttpContext.Current.Session("configSettings") is reliable, probably if user session ends.
                            For Each dr As DataRow In secondRun.Rows
                                ' ImportRow copies rows between tables of identical shape, and
                                ' AcceptChanges marks them unchanged; the merged table then
                                ' replaces the session entry.
                                values.ImportRow(dr)
                            Next
                            values.AcceptChanges()
                            secondRun = Nothing
                            HttpContext.Current.Session("configSettings") = values
                        End If
                    Else
                        values = HttpContext.Current.Session("configSettings")
                    End If


                    ' An empty cached table, however it got there, is rebuilt with the same
                    ' two-step load before searching.
                    If values.Rows.Count = 0 Then
                        values = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")


                        HttpContext.Current.Session("configSettings") = values
                        If values.Rows.Count = 0 And userId > 1 Then
                            'User moet niet persé ingevuld hebben, alleen de eerste user zodat men gewoon db zaken kunnen zetten. Deze gebruiker heeft userId = 1
                            values = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                            HttpContext.Current.Session("configSettings") = values
                        Else
                            Dim secondRun As New DataTable
                            secondRun = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")

                            'Not sure if HttpContext.Current.Session("configSettings") is reliable, probably if user session ends.
                            For Each dr As DataRow In secondRun.Rows
                                values.ImportRow(dr)
                            Next
                            values.AcceptChanges()
                            secondRun = Nothing
                            HttpContext.Current.Session("configSettings") = values
                        End If

                    End If


                    Dim foundInUserSpecific As Boolean = False

                    ' The name DUMMY, in any letter case, returns "false" without a lookup.
                    If configName.ToUpper = "DUMMY" Then
                        'Negeer de settings maar geef een false niet zodat men iets vindt.
                        returnValue = "false"
                        Return returnValue
                    End If

                    Try
                        ' Executes first on userId
                        Dim rows() As DataRow = values.Select("wsConfigName = '" & Replace(configName, "'", "''") & "'")
                        ' The first matching row is used; a failing Select is ignored, so the
                        ' lookup falls through to the user 1 defaults.
                        If rows.Count > 0 Then
                            returnValue = rows(0).Item("value")
                            foundInUserSpecific = True
                        End If

                    Catch ex As Exception

                    End Try

                    ' This fallback queries user 1's user-specific rows on every call; its result
                    ' is not cached.
                    If foundInUserSpecific = False Then
                        ' Executes first on userId 1
                        Dim valuesDefault As New DataTable
                        valuesDefault = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 1 AND B.userId = 1 ORDER BY A.wsOrder ASC")

                        Try
                            Dim rows() As DataRow = valuesDefault.Select("wsConfigName = '" & Replace(configName, "'", "''") & "'")
                            If rows.Count > 0 Then
                                returnValue = rows(0).Item("value")
                            End If

                        Catch ex As Exception
                            returnValue = "false"
                        End Try
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any failure not caught by an inner handler yields "false".
            returnValue = "false"
        End Try

        Return returnValue
    End Function


#Region " IDisposable Support "

    ''' <summary>
    ''' Holds no cleanup; it only records that disposal happened.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Private disposedValue As Boolean ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
