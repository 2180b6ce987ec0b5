Imports System.IO
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Jobs 3 and 4 of the add-in, driven as Office drives it (AddinHarness): BookMe and StoreMe.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class AddinBookTests

    <Fact>
    Public Sub BookMeMailTagsSubjectAndCategory()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim m As Outlook.MailItem = h.ReceiveMail("Offer")
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            h.Click("AdxRibbonButton24")
            Assert.Matches("^Offer #\d+#$", m.Subject)
            Assert.Contains("CICERO BOOKED", m.Categories)
            Assert.Single(Directory.GetFiles(Path.Combine(h.Ws.StateFolder, "matters", "7")))
        End Using
    End Sub
End Class
