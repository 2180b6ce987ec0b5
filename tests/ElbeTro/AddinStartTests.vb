Imports System.IO

''' <summary>
''' Start-up and settings of the add-in, driven as Office drives it (AddinHarness): start-up and login,
''' shutdown, and the Settings dialog.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class AddinStartTests

    Private Shared Sub SetServiceSetting(h As AddinHarness, key As String, value As String)
        Dim f As String = Path.Combine(h.Ws.StateFolder, "settings.txt")
        File.WriteAllLines(f, File.ReadAllLines(f).Select(Function(l) If(l.StartsWith(key & "|"), key & "|" & value, l)).ToArray())
    End Sub

    ''' <summary>
    ''' Runs in each host with a language setting: "1" gives English captions and "0" gives Dutch
    ''' ones. Outlook hides button 4 and shows button 3, while Word and Excel do the reverse.
    ''' </summary>
    <Theory>
    <InlineData("Outlook", "1", "Add Sender", "AdxRibbonButton4", "AdxRibbonButton3")>
    <InlineData("Word", "0", "Afzender toevoegen", "AdxRibbonButton3", "AdxRibbonButton4")>
    <InlineData("Excel", "1", "Add Sender", "AdxRibbonButton3", "AdxRibbonButton4")>
    Public Sub StartupSetsCaptionsButtonsAndChecksVersion(host As String, language As String, addSender As String, hidden As String, shown As String)
        Using h As New AddinHarness({"Language|" & language})
            ' Set before Start so that the first dialog shown at start-up names this service
            ' version.
            SetServiceSetting(h, "Version", "9.9.9.9")
            h.Start(host)
            Dim grp As AddinExpress.MSO.ADXRibbonGroup = CType(h.Get("AdxRibbonGroup1"), AddinExpress.MSO.ADXRibbonGroup)
            ' The group caption and the version dialog arrive after Start returns, so both are
            ' polled with WaitFor rather than asserted at once.
            Assert.True(h.WaitFor(Function() grp.Caption.StartsWith("ElbeTro (") AndAlso h.Dialogs.Count > 0))
            Assert.Equal(addSender, h.Button("AdxRibbonButton27").Caption)
            Assert.False(h.Button(hidden).Visible)
            Assert.True(h.Button(shown).Visible)
            Assert.True(h.Button("AdxRibbonButton2").Enabled)
            Assert.Contains("9.9.9.9", h.Dialogs(0))
            ' Start makes a temp folder for the user "testuser" under the test's tmp folder.
            Assert.True(Directory.Exists(Path.Combine(h.Folder, "tmp", "testuser")))
        End Using
    End Sub

    <Fact>
    Public Sub RefusedLoginIsShownAndLeavesThePasswordAlone()
        ' A wrong password makes the service refuse the login at start-up.
        Using h As New AddinHarness({"Password|wrong"})
            h.Start("Outlook")
            Assert.True(h.WaitFor(Function() h.Dialogs.Count > 0))
            Assert.Contains("Login failed", h.Dialogs(0))
            ' The refusal must leave the stored password as the person entered it.
            Assert.Equal("wrong", h.St.GetRegSetting("Password"))
        End Using
    End Sub

    <Fact>
    Public Sub FirstStartWithoutOldSettingsTakesTheFirstLanguage()
        Using h As New AddinHarness()
            ' Without the settings file, the next steps take the first-start path.
            File.Delete(Path.Combine(h.Folder, "config", "ElbeTro_Settings.cic"))
            ' What Init does first on a first start (no settings file, no old registry settings);
            ' the temp folder is then pointed into the test's folder.
            Call New ElbeTro.AddinModule().CreateCICSettingsFromReg()
            ' With no old registry settings, the language defaults to "0", which gives the Dutch
            ' caption checked below.
            Assert.Equal("0", h.St.GetRegSetting("Language"))
            h.St.SetRegSetting("TMPFolder", Path.Combine(h.Folder, "tmp"))
            h.Start("Word")
            Assert.False(h.Button("AdxRibbonButton3").Visible)
            Assert.Equal("Afzender toevoegen", h.Button("AdxRibbonButton27").Caption)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogEnablesTheAddin()
        ' A disabled add-in starts with BookMe (button 2) greyed out.
        Using h As New AddinHarness({"isEnabled|False"})
            h.Start("Word")
            Assert.False(h.Button("AdxRibbonButton2").Enabled)
            ' Runs on the Settings form that button 1 opens. OK is clicked only after both boxes
            ' are ticked, so both values are saved.
            h.OnForm = Sub(f)
                           CType(f.Controls.Find("chkEnabled", True)(0), CheckBox).Checked = True
                           CType(f.Controls.Find("chkAutoBookMe", True)(0), CheckBox).Checked = True
                           CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                       End Sub
            h.Click("AdxRibbonButton1")
            Assert.Single(h.Forms.OfType(Of ElbeTro.Settings)())
            Assert.True(h.Button("AdxRibbonButton2").Enabled)
            ' The auto-book choice is stored under a host-specific key, here AutoBookMeWord for
            ' Word.
            Assert.Equal("True", h.St.GetRegSetting("AutoBookMeWord"))
            Dim grp As AddinExpress.MSO.ADXRibbonGroup = CType(h.Get("AdxRibbonGroup1"), AddinExpress.MSO.ADXRibbonGroup)
            Assert.True(h.WaitFor(Function() grp.Caption.StartsWith("ElbeTro (")))
        End Using
    End Sub
End Class

''' <summary>The Outlook start-up joins the task and calendar folders' events to the add-in's handlers.</summary>
<Collection("ElbeTro settings file")>
Public Class AddinOutlookStartupTests

    ''' <summary>
    ''' Runs once for a task and once for an appointment.
    ''' </summary>
    <Theory>
    <InlineData(Microsoft.Office.Interop.Outlook.OlItemType.olTaskItem)>
    <InlineData(Microsoft.Office.Interop.Outlook.OlItemType.olAppointmentItem)>
    Public Sub NewOwnItemIsNotedAndItsDeleteAsks(kind As Microsoft.Office.Interop.Outlook.OlItemType)
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim item As Microsoft.Office.Interop.Outlook.OutlookItem = CType(CType(h.App, Microsoft.Office.Interop.Outlook.Application).CreateItem(kind), Microsoft.Office.Interop.Outlook.OutlookItem)
            item.Subject = "Call the client"
            item.Save()
            ' The own item's flag holds back the change Outlook raises right after the add.
            Assert.True(h.WaitFor(Function() Not CBool(h.Get("boolIsNewItem")) AndAlso Not CBool(h.Get("boolIsNewItemOther"))))
            ' No agenda folder means the change raised by the add itself never reached the
            ' service.
            Assert.False(Directory.Exists(Path.Combine(h.Ws.StateFolder, "agenda")))
            h.Answer = DialogResult.Yes
            item.Delete()
            ' The exact dialogs are the delete question, answered Yes, followed by the service's
            ' OK.
            Assert.Equal({"Delete from CICERO?|Delete from CICERO", "ElbeTro|OK"}, h.Dialogs.ToArray())
        End Using
    End Sub
End Class
