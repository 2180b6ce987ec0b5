Imports System.IO
Imports BraleLio

<Collection("sql")>
Public Class QnucDossierTests

    <Fact>
    Public Sub DossierFolderByTheFirmsLayout()
        JobsDb.Ready()
        ' The dossier tag takes three characters of the unique tag, so runs stay apart, and it
        ' contains a space so the underscore setting can be seen.
        Dim tag As String = JobsDb.UniqueTag("D")
        Dim dosTag As String = "AB-7 " & tag.Substring(1, 3)
        JobsDb.Exec("INSERT INTO tperson (per_tag) VALUES (@p0)", tag)
        JobsDb.Exec("INSERT INTO toffice (off_tag) VALUES (@p0)", "O" & tag)
        Dim perId As Integer = JobsDb.IdOf("tperson", "per_id", "per_tag", tag)
        Dim offId As Integer = JobsDb.IdOf("toffice", "off_id", "off_tag", "O" & tag)
        JobsDb.Exec("INSERT INTO tdossier (dos_tag, dos_name, dos_dominus, dos_offices) VALUES (@p0, @p1, @p2, @p3)", dosTag, "Jobs", perId, offId)
        Dim dosId As Integer = JobsDb.IdOf("tdossier", "dos_id", "dos_tag", dosTag)
        Dim qid As Dcm_tqid = AllGlobal.DcmQid
        ' DcmQid is shared by the whole process, so its three settings are saved here and restored
        ' in Finally.
        Dim keep() As Integer = {qid.qid_boktypsavdoc, qid.qid_filenamecase, qid.qid_usepathunderscores}
        ' NewTempDir ends in "/", which is replaced by "\" because the dossier paths are built
        ' with backslashes.
        AllGlobal.PathDoc = NewTempDir().TrimEnd("/"c) & "\"
        Try
            qid.qid_boktypsavdoc = 0 : qid.qid_filenamecase = 0 : qid.qid_usepathunderscores = 1
            ' Layout 0 uses the dominus tag, then the dossier tag with spaces turned into
            ' underscores, and the folder is created.
            Dim byDominus As String = Qnuc.FilePathNameDossier(dosId)
            Assert.Equal(AllGlobal.PathDoc & tag & "\" & dosTag.Replace(" ", "_") & "\", byDominus)
            Assert.True(Directory.Exists(byDominus))
            ' Layout 5 files under the office tag, and with underscores off the space stays.
            qid.qid_boktypsavdoc = 5 : qid.qid_usepathunderscores = 0
            Assert.Equal(AllGlobal.PathDoc & "O" & tag & "\" & dosTag & "\", Qnuc.FilePathNameDossier(dosId, False))
            ' Layout 3 with "AB-7" splits the given text at the dash into folders. Case setting 2
            ' lowers the whole path, and with False no folder is created.
            qid.qid_boktypsavdoc = 3 : qid.qid_filenamecase = 2
            Dim byId As String = Qnuc.FilePathNameDossier(dosId, False, "AB-7")
            Assert.Equal((AllGlobal.PathDoc & "AB\7\AB-7\").ToLower, byId)
            Assert.False(Directory.Exists(byId))
            qid.qid_filenamecase = 0
            ' The invoices subfolder is appended in upper case and created.
            Assert.Equal(byDominus & "INVOICES\", Qnuc.FilePathNameDossierInvoices(byDominus))
            Assert.True(Directory.Exists(byDominus & "INVOICES"))
        Finally
            qid.qid_boktypsavdoc = keep(0) : qid.qid_filenamecase = keep(1) : qid.qid_usepathunderscores = keep(2)
        End Try
    End Sub

End Class
