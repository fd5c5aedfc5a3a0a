' Lets a user search patients by several fields, list the matches in a grid and pick one. Picking
' a row stores its patient number in Session("CRMPtno") and calls the client function
' ShowPrintPreview with the page's Mode and that number. On first load with Mode "PatientSearch",
' the stored number fills the ID box and a scripted click on btnSearch starts a search. Otherwise,
' any stored number goes straight to the preview. The search button and grid paging both rebuild
' the criteria from the boxes in SearchPatient.
Imports Cylaza.Sysatro.CAS
Imports Cylaza.Sysatro
Imports System.Web.UI.WebControls
Imports System.Web.HttpContext
Imports System.Web.Configuration

Partial Class CRM_PatientSearch
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Page fields are lost between requests, so Page_Load reads this from the Mode request value
    ''' on every load for RowCommand to pass on.
    ''' </summary>
    Dim PtsearchMode As String

#Region "Page Event Block"


    ''' <summary>
    ''' _Load
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs first on every request, before any mode handling.
        _genFun.CheckCRMSession()
        If Not IsPostBack Then
            PtsearchMode = Request("Mode")
            If PtsearchMode = "PatientSearch" Then
                txtSearchPatientID.Value = Session("CRMPtno")
                ' The scripted click causes a postback to btnSearch_ServerClick, so the search
                ' runs on a second request using the filled ID box.
                _genFun.RunScript(Me, "$('body').find('#btnSearch').click();", True)
            ElseIf Not IsNothing(Session("CRMPtno")) Then
                ' Passes true as a third argument, which the row-selection call in RowCommand does
                ' not.
                _genFun.RunScript(Me, "ShowPrintPreview('" + System.Web.HttpUtility.JavaScriptStringEncode(PtsearchMode) & "','" & System.Web.HttpUtility.JavaScriptStringEncode(CStr(Session("CRMPtno"))) & "',true);", True)
            End If
            Dim dtHisPath As DataTable = New Domain.CrmBLL().gethispath()
            ' Only the first row is read, so an empty result table throws here.
            hdnHisPath.Value = dtHisPath.Rows(0)("HOC_HMSSPATH")
        Else
            PtsearchMode = Request("Mode")
        End If
    End Sub

#End Region

#Region "Search Block"
    Protected Sub btnSearch_ServerClick(sender As Object, e As EventArgs) Handles btnSearch.ServerClick
        SearchPatient()
    End Sub

    ''' <summary>
    ''' Patient Search Preocess
    ''' </summary>
    Private Sub SearchPatient()
        Dim Bll As New Domain.PatientBLL()
        Dim Ct As New Core.Criteria
        Dim SDate As Date
        Dim dt As New DataTable
        Try
            Ct.Clear()
            ' The grid is cleared first so a rejected or failed search leaves no stale rows
            ' showing.
            grdPatients.DataSource = Nothing
            grdPatients.DataBind()
            If txtSearchPatientID.Value.Trim.Length > 0 Then
                ' The converted number replaces the box value and is echoed to the client box,
                ' then matched exactly.
                txtSearchPatientID.Value = Bll.PatientNumberConvert(txtSearchPatientID.Value.Trim())
                _genFun.RunScript(Me, "$('#txtSearchPatientID').val('" & System.Web.HttpUtility.JavaScriptStringEncode(txtSearchPatientID.Value) & "');", True)
                Ct.Add("PtNo", "=", txtSearchPatientID.Value.Trim, "AND")
            End If
            If txtSearchMobile.Value.Trim.Length > 0 Then
                Ct.Add("PtMobile", "LIKE", txtSearchMobile.Value.Trim, "AND")
            End If
            If txtSearchFullName.Value.Trim.Length > 0 Then
                Ct.Add("PtFullName", "LIKE", txtSearchFullName.Value.Trim, "AND")
            End If
            If txtSearchGender.Value.Trim.Length > 0 Then
                ' Gender is upper-cased before an exact match; for example "m" becomes "M".
                Ct.Add("PtGender", "=", txtSearchGender.Value.Trim.ToUpper, "AND")
            End If
            If txtSearchDOB.Value.Trim.Length > 0 Then
                ' A date not in dd/MM/yyyy form, such as "31-12-1990", only warns and adds no
                ' criterion, so the search continues on the other fields.
                If _genFun.ConvertToDate(txtSearchDOB.Value, SDate, "dd/MM/yyyy") Then
                    Ct.Add("PtDOB", "=", SDate, "AND")
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Invalid Date Format');", True)
                End If
            End If
            If txtSearchEmail.Value.Trim.Length > 0 Then
                Ct.Add("PtEmail", "LIKE", txtSearchEmail.Value.Trim, "AND")
            End If
            If txtSearchNationality.Value.Trim.Length > 0 Then
                Ct.Add("PtNationality", "LIKE", txtSearchNationality.Value.Trim, "AND")
            End If
            ' This also catches the case where the only input was an invalid DOB.
            If Ct.Count = 0 Then
                SearchListDiv.Visible = True
                SearchListDiv.Style("Display") = "block"
                _genFun.RunScript(Me, "ShowError('Warning','Give atleast one criteria');", True)
                txtSearchPatientID.Focus()
                Exit Sub
            End If
            dt = Bll.RetrieveAsDt(Ct, "", "")
            grdPatients.DataSource = dt
            grdPatients.DataBind()
            If dt.Rows.Count = 0 Then _genFun.RunScript(Me, "ShowError('Warning','No patient found in given criteria');", True)
            SearchListDiv.Visible = True
            SearchListDiv.Style("Display") = "block"
        Catch ex As Exception
            ' Errors are swallowed; the user sees only a generic failure message.
            dt.Dispose()
            _genFun.RunScript(Me, "ShowError('Error','Patient search failed');", True)
        End Try
    End Sub


    Protected Sub grdPatients_PageIndexChanging(ByVal sender As Object, ByVal e As GridViewPageEventArgs) Handles grdPatients.PageIndexChanging
        ' The page index must be set before SearchPatient rebinds, and the boxes keep their values
        ' across the postback.
        grdPatients.PageIndex = e.NewPageIndex
        SearchPatient()
    End Sub

    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick
        ' Empties the grid but leaves SearchListDiv's visibility as it was.
        For Each box As HtmlControls.HtmlInputText In {txtSearchPatientID, txtSearchMobile, txtSearchFullName, txtSearchGender, txtSearchDOB, txtSearchEmail, txtSearchNationality}
            box.Value = ""
        Next
        grdPatients.DataSource = Nothing
        grdPatients.DataBind()
    End Sub

    Protected Sub grdPatients_RowCommand(ByVal sender As Object, ByVal e As GridViewCommandEventArgs) Handles grdPatients.RowCommand
        If e.CommandName = "SelectItem" Then
            ' CommandArgument carries the row's patient number, trimmed before it is stored for
            ' later loads.
            Session("CRMPtno") = e.CommandArgument.ToString().Trim()
            _genFun.RunScript(Me, "ShowPrintPreview('" + System.Web.HttpUtility.JavaScriptStringEncode(PtsearchMode) & "','" & System.Web.HttpUtility.JavaScriptStringEncode(e.CommandArgument.ToString().Trim()) & "');", True)
        End If
    End Sub

#End Region

End Class
