Imports System.IO

''' <summary>
''' Job 1 of the add-in, driven as Office drives it (AddinHarness): start-up and login, shutdown.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class AddinStartTests

    <Fact>
    Public Sub StartupCaptionsButtonsVersionAndLogin()
        Using h As New AddinHarness({"Version|9.9.9.9"})
            File.WriteAllText(Path.Combine(h.Ws.StateFolder, "settings.txt"), File.ReadAllText(Path.Combine(h.Ws.StateFolder, "settings.txt")).Replace("Version|1.0.0.0", "Version|9.9.9.9"))
            h.Start("Outlook")
            Dim grp As AddinExpress.MSO.ADXRibbonGroup = CType(h.Get("AdxRibbonGroup1"), AddinExpress.MSO.ADXRibbonGroup)
            Assert.True(h.WaitFor(Function() grp.Caption.StartsWith("ElbeTro (")))
            Assert.Equal("Add Sender", h.Button("AdxRibbonButton13").Caption)
            Assert.False(h.Button("AdxRibbonButton4").Visible)
            Assert.True(h.WaitFor(Function() h.Dialogs.Count > 0))
            Assert.Contains("9.9.9.9", h.Dialogs(0))
        End Using
    End Sub
End Class
