Imports System.Web
Imports BraleLio

<Collection("sql")>
Public Class AllSettingsTests

    ''' <summary>
    ''' The flag is set after the first call, so the rows with the fixed ids 9101 and 9102 are
    ''' inserted only once per process.
    ''' </summary>
    Private Shared settingsWritten As Boolean

    Private Shared Sub SettingsWrite()
        If settingsWritten Then Return
        JobsDb.Exec("INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (9101, 'jobsGeneral', 'jobsGeneral', 0, 1)")
        JobsDb.Exec("INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (9102, 'jobsTheme', 'jobsTheme', 1, 2)")
        ' User 1 gets G1 for jobsGeneral and blue for jobsTheme, and user 5 gets only red for
        ' jobsTheme, which is the one user-specific setting.
        JobsDb.Exec("INSERT INTO web_user_settings (wsId, userId, value) VALUES (9101, 1, @p0), (9102, 1, @p1), (9102, 5, @p2)", "G1", "blue", "red")
        settingsWritten = True
    End Sub

    <Fact>
    Public Sub ConfigSettingsWithAndWithoutSession()
        JobsDb.Ready()
        SettingsWrite()
        Dim all As New All
        ' With no request context, the calls that pass only a name are expected to give the stored
        ' general value, and the text false for a setting that has no row.
        Assert.Equal("G1", all.GetConfigSettings("jobsGeneral"))
        Assert.Equal("false", all.GetConfigSettings("jobsNotThere"))
        ' The calls below run with a request context, which Finally removes by setting
        ' HttpContext.Current to Nothing.
        WebRequest()
        Try
            Assert.Equal("red", all.GetConfigSettings("jobsTheme", 5))
            ' User 5 has no row for jobsGeneral but still gets G1, because that setting is stored
            ' with wsUserSpecific 0. The next two lines expect an unknown name to give either an
            ' empty string or false, depending on the name.
            Assert.Equal("G1", all.GetConfigSettings("jobsGeneral", 5))
            Assert.Equal("", all.GetConfigSettings("jobsNotThere", 5))
            Assert.Equal("false", all.GetConfigSettings("dummy", 5))
            ' User 6 has no row of its own, and with True as the third argument the expected value
            ' is user 1's blue.
            Assert.Equal("blue", all.GetConfigSettings("jobsTheme", 6, True))
        Finally
            HttpContext.Current = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub RightsAndStaffOfTheSignedInUser()
        JobsDb.Ready()
        Dim tag As String = JobsDb.UniqueTag("JOBS")
        ' The rights columns hold 5 and 3. The asserts map 5 to DogCanModify, 3 to DogCanRead, and
        ' a column not set here to DogNoRights.
        JobsDb.Exec("INSERT INTO tdog (dog_tag, dog_xfactuur, dog_tdossier) VALUES (@p0, 5, 3)", tag)
        JobsDb.Exec("INSERT INTO tperson (per_tag) VALUES (@p0)", tag)
        JobsDb.Exec("INSERT INTO toffice (off_tag) VALUES (@p0)", tag)
        Dim dogId As Integer = JobsDb.IdOf("tdog", "dog_id", "dog_tag", tag)
        Dim perId As Integer = JobsDb.IdOf("tperson", "per_id", "per_tag", tag)
        Dim offId As Integer = JobsDb.IdOf("toffice", "off_id", "off_tag", tag)
        ' The staff row links the person, the rights row and, through tstaoff, the office. Its
        ' type is 2, which is the third argument the later office check accepts, while 1 is
        ' rejected.
        JobsDb.Exec("INSERT INTO tstaff (sta_tag, sta_person, sta_riddog, sta_type, sta_language) VALUES (@p0, @p1, @p2, 2, 4)", tag, perId, dogId)
        Dim staId As Integer = JobsDb.IdOf("tstaff", "sta_id", "sta_tag", tag)
        JobsDb.Exec("INSERT INTO tstaoff (staoff_staff, staoff_office) VALUES (@p0, @p1)", staId, offId)

        Dim all As New All
        Assert.Equal(staId, all.StaffIdFromPerson(tag))
        Assert.Equal(0, all.StaffIdFromPerson(tag & "X"))
        Assert.True(all.StaffBelongsToOffice(staId, offId))
        Assert.False(all.StaffBelongsToOffice(staId, offId + 1))
        Assert.False(all.StaffBelongsToOffice(staId, offId, 1))
        Assert.True(all.StaffBelongsToOffice(staId, offId, 2))

        WebRequest()
        Try
            ' Initialization is expected to return 2 for an unknown person tag and 0 for the
            ' existing tag written in lower case.
            Assert.Equal(2, all.Initialization("127.0.0.1", "garretec", "tests", "tests", tag & "X"))
            Assert.Equal(0, all.Initialization("127.0.0.1", "garretec", "tests", "tests", tag.ToLower))
            Assert.Equal("en", all.CultureName)
            Assert.Equal(all.DogCanModify, all.ProgramRights("dog_xfactuur"))
            Assert.Equal(all.DogCanRead, all.ProgramRights("dog_tdossier"))
            Assert.Equal(all.DogNoRights, all.ProgramRights("dog_xcompta"))
            ' A column name followed by extra SQL text is expected to give 0, which is none of the
            ' three rights values.
            Assert.Equal(0, all.ProgramRights("dog_xcompta FROM tdog; --"))
        Finally
            HttpContext.Current = Nothing
        End Try
    End Sub

End Class
