Imports System.IO

''' <summary>
''' Tests in this collection change XDG_CONFIG_HOME, which is shared by the whole process, so the
''' collection never runs alongside other collections.
''' </summary>
<CollectionDefinition("ElbeTro settings file", DisableParallelization:=True)>
Public Class ElbeTroSettingsFile
End Class

''' <summary>
''' The add-in's forms open under Xvfb with their resources, and the Settings form stores what the
''' add-in reads back. The settings file lives in a folder of this class (XDG_CONFIG_HOME is Mono's
''' ApplicationData), so no stored web address sends a form to a server.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class FormsTests
    Implements IDisposable

    ''' <summary>
    ''' Kept so Dispose can put the variable back as it was, and setting it back to Nothing removes
    ''' it again.
    ''' </summary>
    Private ReadOnly oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ''' <summary>
    ''' The "N" format gives the GUID as 32 hex digits without dashes, so each test instance gets
    ''' its own folder name.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "elbetro-forms-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with an empty config folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
        ' The variable is restored before the recursive delete, which also removes the
        ' ElbeTro_Settings.cic file the Settings form writes.
        Directory.Delete(dir, True)
    End Sub

    <Theory>
    <InlineData(GetType(ElbeTro.BrowserStore))>
    <InlineData(GetType(ElbeTro.BrowserDMS))>
    <InlineData(GetType(ElbeTro.BrowserRelation))>
    <InlineData(GetType(ElbeTro.Settings))>
    <InlineData(GetType(ElbeTro.GarretecDMS))>
    <InlineData(GetType(ElbeTro.CiceroTaskLog))>
    Public Sub FormOpensWithItsResources(formType As Type)
        ' Activator.CreateInstance needs a public parameterless constructor on each listed form
        ' type, and Using disposes the form even when an assert fails.
        Using f As Form = CType(Activator.CreateInstance(formType), Form)
            f.Show()
            ' Pumps pending window messages so the form's load and show handlers have run before
            ' the checks.
            Application.DoEvents()
            Assert.True(f.Visible)
            Assert.NotNull(f.Icon)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsStoresKeysTheAddinDecrypts()
        Dim st As New ElbeTro.standard
        Using f As New ElbeTro.Settings With {.appType = 2}
            f.Show()
            Application.DoEvents()
            CType(f.Controls.Find("txtUsername", True)(0), TextBox).Text = "jan"
            CType(f.Controls.Find("txtKey", True)(0), TextBox).Text = "key-1"
            CType(f.Controls.Find("txtPassword", True)(0), TextBox).Text = "pw"
            CType(f.Controls.Find("chkEnabled", True)(0), CheckBox).Checked = True
            CType(f.Controls.Find("chkAutoStoreMe", True)(0), CheckBox).Checked = True
            ' PerformClick runs the OK handler, which writes the values into the settings file.
            CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
        End Using
        Assert.True(File.Exists(Path.Combine(dir, "ElbeTro_Settings.cic")))
        ' Username is stored in a form that differs from the typed text, and DecryptValue with
        ' False turns it back.
        Assert.NotEqual("jan", st.GetRegSetting("Username"))
        Assert.Equal("jan", st.DecryptValue(st.GetRegSetting("Username"), False))
        Assert.Equal("key-1", st.DecryptValue(st.GetRegSetting("WebServiceKey"), False))
        ' Password, unlike the username and key, is read back exactly as it was typed.
        Assert.Equal("pw", st.GetRegSetting("Password"))
        Assert.True(CBool(st.GetRegSetting("isEnabled")))
        Assert.True(CBool(st.GetRegSetting("AutoStoreMe")))
        ' Opened again, an empty key field keeps the stored key.
        Using f As New ElbeTro.Settings With {.appType = 2}
            f.Show()
            Application.DoEvents()
            ' The second form fills its fields from the stored file, and its key field stays empty
            ' before OK is clicked.
            Assert.Equal("jan", CType(f.Controls.Find("txtUsername", True)(0), TextBox).Text)
            CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
        End Using
        Assert.Equal("key-1", st.DecryptValue(st.GetRegSetting("WebServiceKey"), False))
    End Sub
End Class
