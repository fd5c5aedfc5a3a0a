''' <summary>Jobs 5 and 9: the grid's pager and Clear Search.</summary>
Public Class PagingAndClearTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets freshly reseeded patients and
    ''' its own signed-in session.
    ''' </summary>
    Private ReadOnly _page As SitePage = SitePage.OpenWithTestPatients()

    <Fact>
    Public Sub Pager_MovesToTheRestOfTheSameSearch()
        Dim boxes As String() = {"txtSearchNationality", "pagerland"}
        _page.Search(boxes)
        ' The twelve Pagerland patients sort by patient number, so page one holds 0000990101 to
        ' 0000990110.
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) "00009901" & i.ToString("00")), _page.GridPatients())

        ' Page$2 asks for the second page; the boxes are sent again because the search reruns from
        ' their values.
        _page.PostBack("UpdatePanel2", "grdPatients", "grdPatients", "Page$2", boxes)
        Assert.Equal({"0000990111", "0000990112"}, _page.GridPatients())
    End Sub

    <Fact>
    Public Sub ClearSearch_EmptiesTheBoxesAndTheResults()
        Dim boxes As String() = {"txtSearchFullName", "quenby", "txtSearchGender", "m"}
        _page.Search(boxes)
        Assert.Equal({"0000990002"}, _page.GridPatients())

        ' Clear receives the old box values, and the server must blank them.
        _page.PostBack("UpdatePanel1", "btnClear", "btnClear", "", boxes)
        Assert.All(SitePage.Boxes, Sub(box) Assert.Equal("", _page.BoxValue(box)))
        Assert.Empty(_page.GridPatients())
    End Sub

End Class
