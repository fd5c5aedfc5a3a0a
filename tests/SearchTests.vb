''' <summary>Jobs 3 and 4: the search and what it tells the user.</summary>
Public Class SearchTests
    Private ReadOnly _page As SitePage = SitePage.OpenWithTestPatients()

    <Fact>
    Public Sub Name_IsFoundAnywhereInTheField_InAnyCase()
        _page.Search("txtSearchFullName", "qUENBY")
        ' The name is lower-cased on both sides and found anywhere, so "qUENBY" matches both
        ' Quenby patients.
        Assert.Equal({"0000990001", "0000990002"}, _page.GridPatients())
    End Sub

    <Fact>
    Public Sub PatientNumber_IsPaddedToTenCharacters_MatchedExactly_AndPutBackInTheBox()
        ' PatientNumberConvert pads "990002" to ten characters, 0000990002, before the exact
        ' match.
        _page.Search("txtSearchPatientID", "990002")
        Assert.Equal({"0000990002"}, _page.GridPatients())
        Assert.Equal("0000990002", _page.BoxValue("txtSearchPatientID"))
        Assert.Contains("$('#txtSearchPatientID').val('0000990002');", _page.Scripts)
    End Sub

    <Fact>
    Public Sub Dob_IsAnExactDate()
        _page.Search("txtSearchDOB", "11/11/1911")
        Assert.Equal({"0000990001"}, _page.GridPatients())
    End Sub

    <Fact>
    Public Sub Boxes_AreCombinedWithAnd_AndGenderIsUpperCased()
        ' "f" is upper-cased to "F" for the exact gender match, while nationality and mobile match
        ' anywhere; only patient 0000990003 satisfies all three.
        _page.Search("txtSearchGender", "f", "txtSearchNationality", "oMAN", "txtSearchMobile", "5033")
        Assert.Equal({"0000990003"}, _page.GridPatients())
    End Sub

    <Fact>
    Public Sub NoCriteria_Warns_AndEarlierResultsGo()
        ' Both Quenby emails contain this text when case is ignored.
        _page.Search("txtSearchEmail", "QUENBY@example")
        Assert.Equal(2, _page.GridPatients().Count)

        ' With every box empty, the grid is still cleared before the no-criteria warning, so the
        ' earlier two rows disappear.
        _page.Search()
        Assert.Contains("ShowError('Warning','Give atleast one criteria');", _page.Scripts)
        Assert.Empty(_page.GridPatients())
    End Sub

    <Fact>
    Public Sub NoMatch_Warns()
        _page.Search("txtSearchFullName", "Nobody Here")
        Assert.Contains("ShowError('Warning','No patient found in given criteria');", _page.Scripts)
        Assert.Empty(_page.GridPatients())
    End Sub

    <Fact>
    Public Sub BadDob_Warns_AndIsLeftOut()
        ' "1911-11-11" does not fit dd/MM/yyyy, so the date is dropped and the name alone picks
        ' the two Quenby patients.
        _page.Search("txtSearchFullName", "quenby", "txtSearchDOB", "1911-11-11")
        Assert.Contains("ShowError('Warning','Invalid Date Format');", _page.Scripts)
        Assert.Equal({"0000990001", "0000990002"}, _page.GridPatients())
    End Sub

End Class
