Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Public Class crm_patientsearch_aspx
    Inherits Global.CRM_PatientSearch

    Public Sub New()
        Me.AppRelativeVirtualPath = "~/CRM/PatientSearch.aspx"
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function BuildHeaderLiteral() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.SetStaticString(0, vbCrLf & vbCrLf &
            " <!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf &
            "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf &
            "<head>" & vbCrLf &
            "<title>Paient Search</title>" & vbCrLf &
            "     <meta name=""description"" content=""Ellíder CRM - Customer Relationship Management"">" & vbCrLf &
            "    <meta name=""author"" content=""Sample Vendor Co."">" & vbCrLf &
            "    <link rel=""shortcut icon"" href=""Img/favicon.ico""/>  " & vbCrLf &
            "    <link rel=""shortcut icon"" href=""../Img/favicon.ico"">" & vbCrLf &
            "    <link href=""../CSS/bluestyle.css"" rel=""stylesheet"">" & vbCrLf &
            "    <link href=""../CSS/StyleForms.css"" type=""text/css"" rel=""stylesheet"">" & vbCrLf &
            "    <!-- Fav and touch icons -->" & vbCrLf &
            "    <link rel=""shortcut icon"" href=""../img/favicon.ico"">" & vbCrLf &
            "    <link rel=""shortcut icon"" href=""../Img/favicon.ico"">" & vbCrLf &
            "    <link href=""../css/EMRStyle.css"" rel=""stylesheet"" type=""text/css"">" & vbCrLf &
            "    <link href=""../css/StatusMenuCss/StatusMenu.css"" rel=""stylesheet"" type=""text/css"">" & vbCrLf &
            "    <link href=""../CSS/EMRPatientRecord.css"" rel=""stylesheet"" type=""text/css"">" & vbCrLf &
            "    <link href=""../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"" rel=""stylesheet"">" & vbCrLf &
            "    <script type=""text/javascript"" src=""../jqueryui/js/jquery-1.9.0.js""></script>" & vbCrLf &
            "    <script type=""text/javascript"" src=""../jqueryui/js/jquery-ui-1.10.0.custom.js""></script>" & vbCrLf &
            "    <script src=""../jqueryui/js/commonScript.js"" type=""text/javascript""></script>" & vbCrLf &
            "    <script type=""text/javascript"" src=""../jqueryui/js/date.js""></script>" & vbCrLf &
            "    <script src=""../jqueryui/js/Consultation.js"" type=""text/javascript""></script>" & vbCrLf &
            "    <script type=""text/javascript"">" & vbCrLf &
            vbCrLf &
            "        //Disable back button on browser" & vbCrLf &
            "        window.history.forward();" & vbCrLf &
            vbCrLf &
            vbCrLf &
            vbCrLf &
            "        $(document).ready(function () { " & vbCrLf &
            vbCrLf &
            "            $('body').on('click', '#btnDialogClose, #btnRegClose', '', function () {" & vbCrLf &
            "                window.parent.$('#txtSearchPatient').val('")
        literal.SetStaticString(1, "');" & vbCrLf &
            "                window.parent.$('#CallingPageDiv').dialog('close');" & vbCrLf &
            "                " & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            vbCrLf &
            "            //Disable back button on browser" & vbCrLf &
            "            window.history.forward();" & vbCrLf &
            vbCrLf &
            "            ///Enable Jquery Date Picker ////////////////" & vbCrLf &
            "            $('#txtSearchDOB').datepicker({" & vbCrLf &
            "                dateFormat: 'dd/mm/yy', changeMonth: true," & vbCrLf &
            "                changeYear: true, yearRange: ""-120:+0""" & vbCrLf &
            "            });" & vbCrLf &
            "            ////////Click Event for more search option//////////////////////////////" & vbCrLf &
            "            $('body').on('click', '#btnMoreSearch', '', function () {" & vbCrLf &
            "                $('#divMoreSearch').slideDown('slow');" & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            vbCrLf &
            "            $('body').on('click', '#btnSaveAppointment', '', function (event) {" & vbCrLf &
            "                $(this).attr('disabled', 'disabled');" & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            "            ///////////////////////////////////////////////////////////////////////" & vbCrLf &
            vbCrLf &
            "            //////////Click event for close dialog/////////////" & vbCrLf &
            "            $('body').on('click', '#btnCloseAppointment,#btnMsgClose', '', function () {" & vbCrLf &
            "                window.parent.$('#AppointmentDiv').dialog('close');" & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            "            /////////Hide Message Divion on Press OK button //////////////////////" & vbCrLf &
            "            $('body').on('click', '#btnMsgOK', '', function () {" & vbCrLf &
            "                $(""#divPatientMessage"").slideUp(""slow"");" & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            vbCrLf &
            "            $(window).load(function () {" & vbCrLf &
            "                $('#divPageLoad').hide();" & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            "            $('body').on('blur', 'input[id*=txtSearchPatientID]', '', function (event) {" & vbCrLf &
            "                var EnteredPatientNo = $('input[id*=txtSearchPatientID]').val();" & vbCrLf &
            "                if (EnteredPatientNo.length > 0) {" & vbCrLf &
            "                    EnteredPatientNo = ""0000000000"" + EnteredPatientNo;" & vbCrLf &
            "                    EnteredPatientNo = EnteredPatientNo.slice(-10);" & vbCrLf &
            "                    $('input[id*=txtSearchPatientID]').val(EnteredPatientNo);" & vbCrLf &
            "                }" & vbCrLf &
            "            });" & vbCrLf &
            vbCrLf &
            "        });" & vbCrLf &
            "        ///////////////////////////////////////////////" & vbCrLf &
            "        function ShowPrintPreview(mode,Ptno,closeSearch) {" & vbCrLf &
            "           " & vbCrLf &
            "            var wWidth = $(window).width();" & vbCrLf &
            "            var wHeight = $(window).height();" & vbCrLf &
            "            var title = """"" & vbCrLf &
            "            if (mode == ""PATIENTINFOFROM"")" & vbCrLf &
            "            {" & vbCrLf &
            "                title = ""PATIENT INFORMATION""" & vbCrLf &
            "                url = ""../EMR/PrintPreview.aspx?Page="" + mode + ""&PT_NO="" + Ptno + ""&Hidval=1"";" & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""SMSHISTORY"") {" & vbCrLf &
            "              " & vbCrLf &
            "                title = ""PATIENT INFORMATION""" & vbCrLf &
            "                url = ""../EMR/PatientLogDetails.aspx?PT_NO="" + Ptno + ""&Hidval=1"";" & vbCrLf &
            "              " & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""SMSHISTORY"") {" & vbCrLf &
            vbCrLf &
            "                title = ""PATIENT INFORMATION""" & vbCrLf &
            "                url = ""../EMR/PatientLogDetails.aspx?PT_NO="" + Ptno + ""&Hidval=1"";" & vbCrLf &
            vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""PendingBillsAlert"") {" & vbCrLf &
            vbCrLf &
            "                title = ""Pending Bills Alert""" & vbCrLf &
            "                url = ""CRMPrint.aspx?Page="" + mode + ""&PT_NO="" + Ptno + """";" & vbCrLf &
            "           " & vbCrLf &
            "            }" & vbCrLf &
            "            //else if (mode == ""VisitwisebillingOutstanding"") {" & vbCrLf &
            vbCrLf &
            "            //    title = ""Visit wise billing & outstanding information""" & vbCrLf &
            "            //    url = ""../OP/PatientQuery.aspx?Nsubmenuid=OPG005&Submenuid=8&Module=OP"";" & vbCrLf &
            "            //    $('.TitleDisplay').hide();" & vbCrLf &
            "            //}" & vbCrLf &
            "           " & vbCrLf &
            "            else if (mode == ""LabortoryTATReport"") {" & vbCrLf &
            "                title = ""Labortory TAT(Turn Around Time) Report""" & vbCrLf &
            "                " & vbCrLf &
            "                url = ""CRMPrint.aspx?page=LabortoryTATReport&PT_NO="" + Ptno ;" & vbCrLf &
            "            }" & vbCrLf &
            "   else if (mode == ""Insuranceapprovaldetails"") {" & vbCrLf &
            vbCrLf &
            "                title = ""Insurance Approval Details""" & vbCrLf &
            "                url = ""CRMPrint.aspx?Page="" + mode + ""&PT_NO="" + Ptno + """";" & vbCrLf &
            vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""VisitwisebillingOutstanding"") {" & vbCrLf &
            vbCrLf &
            "                title = ""Visit wise billing & Outstanding information""" & vbCrLf &
            "                 url = ""DoctorWiseProcedureCountReport.aspx?Page="" + mode + ""&Pt_No="" + Ptno;" & vbCrLf &
            "                $('.TitleDisplay').hide();" & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""Externaltreatmentsummary"")" & vbCrLf &
            "            {" & vbCrLf &
            "                title = ""External Treatment Summery View""" & vbCrLf &
            "                url = ""../EMR/MultiHospitalTreatmentSummary.aspx?Pt_No="" + Ptno" & vbCrLf &
            "                //" & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""LabRadioTest"")" & vbCrLf &
            "            {" & vbCrLf &
            "                title = ""Lab and Radiology Test Result View""" & vbCrLf &
            "                url = ""CRMRadiologyLabResults.aspx?Pt_No="" + Ptno" & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""PatientInformation"")" & vbCrLf &
            "            {" & vbCrLf &
            "                title = ""Patient Insurance Information""" & vbCrLf &
            vbCrLf &
            "                url = ""CRMPrint.aspx?page=PatientInformation&PT_NO="" + Ptno;" & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""InsuranceapprovalHistory"")    " & vbCrLf &
            "            {" & vbCrLf &
            "                " & vbCrLf &
            "                title = ""Patient Insurance Approval History""" & vbCrLf &
            vbCrLf &
            "                url = ""CRMPrint.aspx?page=InsuranceapprovalHistory&PT_NO="" + Ptno;" & vbCrLf &
            "            }" & vbCrLf &
            "            else if (mode == ""MergedView"")" & vbCrLf &
            "            {" & vbCrLf &
            "                title = ""Merged Files Details View"";" & vbCrLf &
            "                url = ""../EMR/TreatmentSummary.aspx?Pt_No="" + Ptno;" & vbCrLf &
            "            }" & vbCrLf &
            "    else if (mode == ""InsuranceapprovalHistory"") {" & vbCrLf &
            vbCrLf &
            "                title = ""Insurance approval History""" & vbCrLf &
            "                url = ""CRMPrint.aspx?Page="" + mode + ""&PT_NO="" + Ptno + """";" & vbCrLf &
            "                $('.TitleDisplay').hide();" & vbCrLf &
            "            }" & vbCrLf &
            "    else if (mode == ""PatientWaitingTimeAnalysis"") {" & vbCrLf &
            vbCrLf &
            "        title = ""Patient Waiting Time Analysis""" & vbCrLf &
            "        //url = ""CRMPrint.aspx?Page="" + mode + ""&PT_NO="" + Ptno + """";" & vbCrLf &
            "        url = ""DoctorWiseProcedureCountReport.aspx?Page="" + mode + ""&Pt_No="" + Ptno;" & vbCrLf &
            "        $('.TitleDisplay').hide();" & vbCrLf &
            "    }" & vbCrLf &
            vbCrLf &
            "            else if (mode == ""AllDoctorsordering"") {" & vbCrLf &
            "                title = ""All Doctors Ordering"";" & vbCrLf &
            "                url = ""DoctorWiseProcedureCountReport.aspx?Page="" + mode + ""&Pt_No="" + Ptno;" & vbCrLf &
            "             " & vbCrLf &
            "            }" & vbCrLf &
            vbCrLf &
            "            else { }" & vbCrLf &
            vbCrLf &
            "         " & vbCrLf &
            "            var dialogOpts = {" & vbCrLf &
            "                modal: true," & vbCrLf &
            "                title: title," & vbCrLf &
            "                position: ['center', 10]," & vbCrLf &
            "                width: wWidth, height: wHeight," & vbCrLf &
            "                focus: function (event, ui) {" & vbCrLf &
            "                    $('#dialogcloser').click(function () {                        " & vbCrLf &
            "                        $(dialog).dialog('close');" & vbCrLf &
            "                  " & vbCrLf &
            "                    });" & vbCrLf &
            "                }," & vbCrLf &
            "                close: function () {" & vbCrLf &
            "                    $(""#DivMainPageCRM"").attr(""src"", '../html/PageLoad.html');" & vbCrLf &
            "                    if (closeSearch == true) {" & vbCrLf &
            "                        window.parent.$('#btnSearchPatient').click();" & vbCrLf &
            "                        window.parent.$('#DivMainPageCRM').dialog('close').dialog('destroy')" & vbCrLf &
            "                        window.parent.$('#CallingPageDiv').dialog('close').dialog('destroy')" & vbCrLf &
            "                       " & vbCrLf &
            "                    }" & vbCrLf &
            "                }" & vbCrLf &
            "            };" & vbCrLf &
            "           " & vbCrLf &
            "            //ar url;" & vbCrLf &
            "               " & vbCrLf &
            "            window.parent.$(""#DivMainPageCRM"").attr(""src"", url).dialog(dialogOpts);" & vbCrLf &
            "            window.parent.$(""#DivMainPageCRM"").dialog().show();" & vbCrLf &
            "            window.parent.$(""#DivMainPageCRM"").css({ width: wWidth + 'px', height: wHeight + 'px', padding: '0px' });" & vbCrLf &
            "            window.parent.$("".ui-dialog-titlebar"").show();" & vbCrLf &
            "            window.parent.$("".TitleDisplay"").hide();" & vbCrLf &
            "            " & vbCrLf &
            "        }" & vbCrLf &
            "    </script>" & vbCrLf &
            vbCrLf &
            vbCrLf &
            "</head>" & vbCrLf &
            "<body>" & vbCrLf &
            "    " & vbCrLf &
            "    <div id=""divLoadStatus1"" class=""divLoadStatus"" style=""display: none; top: 40px"">" & vbCrLf &
            "        Refreshing....</div>" & vbCrLf &
            "    " & vbCrLf &
            "    <div id=""PGBorder"">" & vbCrLf &
            "        ")
        AddHandler literal.DataBinding, AddressOf HeaderLiteral_DataBinding
        Return literal
    End Function

    Public Sub HeaderLiteral_DataBinding(ByVal sender As Object, ByVal e As EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        literal.SetDataBoundString(0, Convert.ToString(Session("CRMPtno"), CultureInfo.CurrentCulture))
    End Sub

    Private Function BuildScriptManager2() As ScriptManager
        Dim manager As New ScriptManager()
        ScriptManager2 = manager
        manager.ID = "ScriptManager2"
        Return manager
    End Function

    Private Function BuildTxtSearchPatientID() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchPatientID = box
        box.TemplateControl = Me
        box.Name = "txtPatientID"
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchPatientID"
        CType(box, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        box.MaxLength = 10
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "PatientID")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText EnableSelection")
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 20%")
        Return box
    End Function

    Private Function BuildTxtSearchMobile() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchMobile = box
        box.TemplateControl = Me
        box.Name = "txtSearchMobile"
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchMobile"
        CType(box, IAttributeAccessor).SetAttribute("onkeypress", "return numPlusOnly(event);")
        box.MaxLength = 25
        CType(box, IAttributeAccessor).SetAttribute("title", "Give Mobile")
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "Mobile")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 20%")
        Return box
    End Function

    Private Function BuildTxtSearchFullName() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchFullName = box
        box.TemplateControl = Me
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchFullName"
        CType(box, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        box.MaxLength = 40
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "Patient Name")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 30%;" & vbCrLf & "                            margin-top: 3px;")
        Return box
    End Function

    Private Function BuildTxtSearchGender() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchGender = box
        box.TemplateControl = Me
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchGender"
        CType(box, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "M/F")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        box.MaxLength = 1
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 5%; margin-top: 3px;" & vbCrLf & "                            text-transform: uppercase;")
        Return box
    End Function

    Private Function BuildTxtSearchDOB() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchDOB = box
        box.TemplateControl = Me
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchDOB"
        box.MaxLength = 10
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "DOB [dd/mm/yyyy]")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 20%; margin-top: 3px;")
        Return box
    End Function

    Private Function BuildTxtSearchEmail() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchEmail = box
        box.TemplateControl = Me
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchEmail"
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "Email")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        box.MaxLength = 70
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 20%; margin-top: 3px;")
        Return box
    End Function

    Private Function BuildTxtSearchNationality() As HtmlInputText
        Dim box As New HtmlInputText()
        txtSearchNationality = box
        box.TemplateControl = Me
        CType(box, IAttributeAccessor).SetAttribute("type", "text")
        box.ID = "txtSearchNationality"
        CType(box, IAttributeAccessor).SetAttribute("onkeypress", "return alphabetOnly(event);")
        box.MaxLength = 20
        CType(box, IAttributeAccessor).SetAttribute("placeholder", "Nationality")
        CType(box, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(box, IAttributeAccessor).SetAttribute("style", "width: 30%;" & vbCrLf & "                            margin-top: 3px;")
        Return box
    End Function

    Private Function BuildBtnSearch() As HtmlButton
        Dim button As New HtmlButton()
        btnSearch = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "submit")
        button.ID = "btnSearch"
        CType(button, IAttributeAccessor).SetAttribute("class", "orange")
        CType(button, IAttributeAccessor).SetAttribute("style", "float: right;" & vbCrLf & "                            margin-top: -23px;")
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Search"))
        Return button
    End Function

    Private Function BuildBtnClear() As HtmlButton
        Dim button As New HtmlButton()
        btnClear = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnClear"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(button, IAttributeAccessor).SetAttribute("style", "right: 8px;" & vbCrLf & "                            position: absolute; padding: 2px 10px 2px 10px; width: 104px; height: 20px; margin-top: 10px;")
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Clear Search" & vbCrLf & "                        "))
        Return button
    End Function

    Private Sub BuildSearchPanelContent(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchPatientID())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchMobile())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                      " & vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchFullName())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchGender())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br />" & vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchDOB())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchEmail())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildTxtSearchNationality())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildBtnSearch())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(BuildBtnClear())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
    End Sub

    Private Function BuildUpdatePanel1() As UpdatePanel
        Dim panel As New UpdatePanel()
        UpdatePanel1 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildSearchPanelContent))
        panel.ID = "UpdatePanel1"
        Return panel
    End Function

    Private Function BuildAppSearch() As HtmlGenericControl
        Dim division As New HtmlGenericControl("div")
        AppSearch = division
        division.ID = "AppSearch"
        Dim parser As IParserAccessor = division
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        parser.AddParsedSubObject(BuildUpdatePanel1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return division
    End Function

    Private Sub BuildLoadMessageContent(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divNormalMessage"">" & vbCrLf & "                        Processing.. Please Wait...</div>" & vbCrLf & "                "))
    End Sub

    Private Function BuildDivLoadMessage() As UpdateProgress
        Dim progress As New UpdateProgress()
        divLoadMessage = progress
        progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildLoadMessageContent))
        progress.ID = "divLoadMessage"
        Return progress
    End Function

    Private Sub ApplyPatientsAlternatingRowStyle(ByVal style As TableItemStyle)
        style.CssClass = "grdAltItemStyle DocRow"
    End Sub

    Private Sub ApplyPatientsRowStyle(ByVal style As TableItemStyle)
        style.CssClass = "grdItemStyle DocRow"
    End Sub

    Private Sub ApplyPatientsHeaderStyle(ByVal style As TableItemStyle)
        style.CssClass = "grdHeader"
    End Sub

    Private Sub ApplyPatientsPagerSettings(ByVal settings As PagerSettings)
        settings.Mode = PagerButtons.NumericFirstLast
        settings.FirstPageText = "First"
        settings.NextPageText = "Next"
        settings.PreviousPageText = "Prev."
        settings.LastPageText = "Last"
    End Sub

    Private Sub ApplyPatientsPagerStyle(ByVal style As TableItemStyle)
        style.CssClass = "pgr"
    End Sub

    Private Function BuildSelectButton() As ImageButton
        Dim button As New ImageButton()
        button.TemplateControl = Me
        button.ApplyStyleSheetSkin(Me)
        button.ID = "imgEdit"
        button.ToolTip = "Select"
        button.ImageUrl = "../img/Select.png"
        button.Width = New Unit(12.0, UnitType.Pixel)
        button.Height = New Unit(12.0, UnitType.Pixel)
        CType(button, IAttributeAccessor).SetAttribute("Style", "border: none;")
        button.CommandName = "SelectItem"
        AddHandler button.DataBinding, AddressOf SelectButton_DataBinding
        Return button
    End Function

    Public Sub SelectButton_DataBinding(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As ImageButton = CType(sender, ImageButton)
        button.CommandArgument = Convert.ToString(DataBinder.Eval(button.BindingContainer, "DataItem.PtNo"), CultureInfo.CurrentCulture)
    End Sub

    Private Sub BuildSelectTemplate(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        parser.AddParsedSubObject(BuildSelectButton())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    Private Sub ApplySelectHeaderStyle(ByVal style As TableItemStyle)
        style.Width = New Unit(12.0, UnitType.Pixel)
    End Sub

    Private Sub ApplySelectItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Right
    End Sub

    Private Function BuildSelectField() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf BuildSelectTemplate), Nothing)
        ApplySelectHeaderStyle(field.HeaderStyle)
        ApplySelectItemStyle(field.ItemStyle)
        Return field
    End Function

    Private Function BuildPtNoField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtNo"
        field.HeaderText = "Patient No"
        field.ItemStyle.CssClass = "EnableSelection"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildPtFullNameField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtFullName"
        field.HeaderText = "Name"
        field.ItemStyle.Wrap = True
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildPtGenderField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtGender"
        field.HeaderText = "Gender"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildPtAgeField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtAge"
        field.HeaderText = "Age"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.Wrap = False
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildPtMobileField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtMobile"
        field.HeaderText = "Mobile No"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildPtEmailField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtEmail"
        field.HeaderText = "Email"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildPtNationalityField() As BoundField
        Dim field As New BoundField()
        field.DataField = "PtNationality"
        field.HeaderText = "Nationality"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Sub BuildPatientsColumns(ByVal columns As DataControlFieldCollection)
        columns.Add(BuildSelectField())
        columns.Add(BuildPtNoField())
        columns.Add(BuildPtFullNameField())
        columns.Add(BuildPtGenderField())
        columns.Add(BuildPtAgeField())
        columns.Add(BuildPtMobileField())
        columns.Add(BuildPtEmailField())
        columns.Add(BuildPtNationalityField())
    End Sub

    Private Function BuildGrdPatients() As GridView
        Dim grid As New GridView()
        grdPatients = grid
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "grdPatients"
        grid.CssClass = "grdDetails"
        grid.AutoGenerateColumns = False
        grid.BorderStyle = BorderStyle.None
        grid.CellSpacing = 1
        grid.AllowPaging = True
        grid.PageSize = 10
        ApplyPatientsAlternatingRowStyle(grid.AlternatingRowStyle)
        ApplyPatientsRowStyle(grid.RowStyle)
        ApplyPatientsHeaderStyle(grid.HeaderStyle)
        ApplyPatientsPagerSettings(grid.PagerSettings)
        ApplyPatientsPagerStyle(grid.PagerStyle)
        BuildPatientsColumns(grid.Columns)
        Return grid
    End Function

    Private Function BuildSearchListDiv() As HtmlGenericControl
        Dim division As New HtmlGenericControl("div")
        SearchListDiv = division
        division.TemplateControl = Me
        division.ID = "SearchListDiv"
        CType(division, IAttributeAccessor).SetAttribute("style", "display: none")
        Dim parser As IParserAccessor = division
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div id=""divPatientGrid"" style=""overflow: auto; width: 100%; height: 405px; padding: 0px"">" & vbCrLf & "                          " & vbCrLf & "                            "))
        parser.AddParsedSubObject(BuildGrdPatients())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    "))
        Return division
    End Function

    Private Sub ApplyHistoryAlternatingRowStyle(ByVal style As TableItemStyle)
        style.CssClass = "grdAltItemStyle DocRow"
    End Sub

    Private Sub ApplyHistoryRowStyle(ByVal style As TableItemStyle)
        style.CssClass = "grdItemStyle DocRow"
    End Sub

    Private Sub ApplyHistoryHeaderStyle(ByVal style As TableItemStyle)
        style.CssClass = "grdHeader"
    End Sub

    Private Sub ApplyHistoryPagerSettings(ByVal settings As PagerSettings)
        settings.Mode = PagerButtons.NumericFirstLast
        settings.FirstPageText = "First"
        settings.NextPageText = "Next"
        settings.PreviousPageText = "Prev."
        settings.LastPageText = "Last"
    End Sub

    Private Sub ApplyHistoryPagerStyle(ByVal style As TableItemStyle)
        style.CssClass = "pgr"
    End Sub

    Private Function BuildAppointmentDateField() As BoundField
        Dim field As New BoundField()
        field.DataField = "Ptd_datetime"
        field.DataFormatString = "{0:dd/MM/yyyy hh:mm:ss tt}"
        field.HeaderText = "Appointment Date"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildDoctorNameField() As BoundField
        Dim field As New BoundField()
        field.DataField = "DOC_NAME"
        field.HeaderText = "Doctor Name"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildCurrentStatusField() As BoundField
        Dim field As New BoundField()
        field.DataField = "Status"
        field.HeaderText = "Current Status"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildRemarksField() As BoundField
        Dim field As New BoundField()
        field.DataField = "ptc_remarks"
        field.HeaderText = "Remarks"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Function BuildReturnValueField() As BoundField
        Dim field As New BoundField()
        field.DataField = "val"
        field.HeaderText = "ReturnValue"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        field.Visible = False
        Return field
    End Function

    Private Function BuildAppStatusField() As BoundField
        Dim field As New BoundField()
        field.DataField = "AppStatus"
        field.HeaderText = "Status"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return field
    End Function

    Private Sub BuildHistoryColumns(ByVal columns As DataControlFieldCollection)
        columns.Add(BuildAppointmentDateField())
        columns.Add(BuildDoctorNameField())
        columns.Add(BuildCurrentStatusField())
        columns.Add(BuildRemarksField())
        columns.Add(BuildReturnValueField())
        columns.Add(BuildAppStatusField())
    End Sub

    Private Function BuildAppHistoryGrid() As GridView
        Dim grid As New GridView()
        AppHistoryGrid = grid
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "AppHistoryGrid"
        grid.CssClass = "grdDetails2"
        grid.AutoGenerateColumns = False
        grid.BorderStyle = BorderStyle.None
        grid.CellSpacing = 1
        grid.AllowPaging = False
        grid.PageSize = 10
        ApplyHistoryAlternatingRowStyle(grid.AlternatingRowStyle)
        ApplyHistoryRowStyle(grid.RowStyle)
        ApplyHistoryHeaderStyle(grid.HeaderStyle)
        ApplyHistoryPagerSettings(grid.PagerSettings)
        ApplyHistoryPagerStyle(grid.PagerStyle)
        BuildHistoryColumns(grid.Columns)
        Return grid
    End Function

    Private Function BuildAppHistoryDiv() As HtmlGenericControl
        Dim division As New HtmlGenericControl("div")
        AppHistoryDiv = division
        division.TemplateControl = Me
        division.ID = "AppHistoryDiv"
        CType(division, IAttributeAccessor).SetAttribute("style", "width: 98%; height: 114px; padding: 5px;")
        division.Visible = False
        Dim parser As IParserAccessor = division
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div>" & vbCrLf & "                            "))
        parser.AddParsedSubObject(BuildAppHistoryGrid())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    "))
        Return division
    End Function

    Private Sub BuildResultsPanelContent(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildSearchListDiv())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               " & vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildAppHistoryDiv())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 " & vbCrLf & "                "))
    End Sub

    Private Function BuildSearchTrigger() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnSearch"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    Private Function BuildClearTrigger() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnClear"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    Private Sub BuildResultsTriggers(ByVal triggers As UpdatePanelTriggerCollection)
        triggers.Add(BuildSearchTrigger())
        triggers.Add(BuildClearTrigger())
    End Sub

    Private Function BuildUpdatePanel2() As UpdatePanel
        Dim panel As New UpdatePanel()
        UpdatePanel2 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildResultsPanelContent))
        panel.ID = "UpdatePanel2"
        BuildResultsTriggers(panel.Triggers)
        Return panel
    End Function

    Private Function BuildPatientSelect() As HtmlForm
        Dim form As New HtmlForm()
        PatientSelect = form
        form.ID = "PatientSelect"
        form.Name = "PatientSelect"
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(BuildScriptManager2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div style=""width: 98%;  margin-left: 5px;"" id=""AppLeftDiv"">" & vbCrLf & "            "))
        parser.AddParsedSubObject(BuildAppSearch())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        parser.AddParsedSubObject(BuildDivLoadMessage())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divMessage"" class=""divNormalMessage"" style=""display: none; width: 97%;"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
        parser.AddParsedSubObject(BuildUpdatePanel2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        "))
        Return form
    End Function

    Private Function BuildHdnHisPath() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnHisPath = hidden
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.Value = ""
        hidden.ID = "hdnHisPath"
        Return hidden
    End Function

    Private Sub BuildControlTree(ByVal target As crm_patientsearch_aspx)
        target.Title = ""
        InitializeCulture()
        Dim parser As IParserAccessor = target
        parser.AddParsedSubObject(BuildHeaderLiteral())
        parser.AddParsedSubObject(BuildPatientSelect())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
        parser.AddParsedSubObject(BuildHdnHisPath())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf & vbCrLf))
    End Sub

    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        Request.ValidateInput()
    End Sub

    Public Overrides Function GetTypeHashCode() As Integer
        Return -2094673639
    End Function
End Class
End Namespace
