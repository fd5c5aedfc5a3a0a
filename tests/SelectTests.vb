''' <summary>Jobs 6, 7 and 8: selecting a patient, and opening the page again by Mode.</summary>
Public Class SelectTests
    Private ReadOnly _page As SitePage = SitePage.OpenWithTestPatients()

    ''' <summary>Opens the page in the mode, finds patient 0000990002 and clicks its Select image.</summary>
    Private Sub SelectPatient(ByVal mode As String)
        _page.Open(mode)
        _page.Search("txtSearchPatientID", "990002")
        ' The Select image's generated name is read from the grid HTML rather than assumed.
        Dim image As String = Regex.Match(_page.Html, "name=""(grdPatients\$\w+\$imgEdit)""").Groups(1).Value
        ' An image click is posted as the image's name with .x and .y coordinate fields, which is
        ' how the server detects which image fired the row command.
        _page.PostBack("UpdatePanel2", image, "", "", {"txtSearchPatientID", "0000990002"}, image & ".x", "5", image & ".y", "5")
    End Sub

    <Fact>
    Public Sub Selecting_OpensThePreviewForTheMode_AndPatientSearchModeSearchesTheRememberedPatient()
        ' Selecting stores 0000990002 in the session as the remembered patient.
        SelectPatient("PendingBillsAlert")
        Assert.Contains("ShowPrintPreview('PendingBillsAlert','0000990002');", _page.Scripts)

        ' A PatientSearch load puts the remembered number in the box and queues a client-side
        ' Search click.
        _page.Open("PatientSearch")
        Assert.Equal("0000990002", _page.BoxValue("txtSearchPatientID"))
        Assert.Contains("$('body').find('#btnSearch').click();", _page.Scripts)
    End Sub

    <Fact>
    Public Sub AnotherMode_OpensTheRememberedPatientsPreview_OnlyOnceOneIsRemembered()
        ' No patient is remembered yet, so no preview script is sent.
        _page.Open("SMSHISTORY")
        Assert.DoesNotContain("ShowPrintPreview('SMSHISTORY'", _page.Scripts)

        SelectPatient("LabRadioTest")
        _page.Open("SMSHISTORY")
        ' The trailing true appears only in the preview opened by a page load.
        Assert.Contains("ShowPrintPreview('SMSHISTORY','0000990002',true);", _page.Scripts)
    End Sub

End Class
