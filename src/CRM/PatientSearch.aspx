<%@ Page Language="VB" AutoEventWireup="false" CodeFile="PatientSearch.aspx.vb" Inherits="CRM_PatientSearch" Title="" %>

 <!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head>
<title>Paient Search</title>
     <meta name="description" content="Ellíder CRM - Customer Relationship Management">
    <meta name="author" content="Sample Vendor Co.">
    <link rel="shortcut icon" href="Img/favicon.ico"/>  
    <link rel="shortcut icon" href="../Img/favicon.ico">
    <link href="../CSS/bluestyle.css" rel="stylesheet">
    <link href="../CSS/StyleForms.css" type="text/css" rel="stylesheet">
    <!-- Fav and touch icons -->
    <link rel="shortcut icon" href="../img/favicon.ico">
    <link rel="shortcut icon" href="../Img/favicon.ico">
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css">
    <link href="../css/StatusMenuCss/StatusMenu.css" rel="stylesheet" type="text/css">
    <link href="../CSS/EMRPatientRecord.css" rel="stylesheet" type="text/css">
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet">
    <script type="text/javascript" src="../jqueryui/js/jquery-1.9.0.js"></script>
    <script type="text/javascript" src="../jqueryui/js/jquery-ui-1.10.0.custom.js"></script>
    <script src="../jqueryui/js/commonScript.js" type="text/javascript"></script>
    <script type="text/javascript" src="../jqueryui/js/date.js"></script>
    <script src="../jqueryui/js/Consultation.js" type="text/javascript"></script>
    <script type="text/javascript">

        //Disable back button on browser
        window.history.forward();



        $(document).ready(function () { 

            $('body').on('click', '#btnDialogClose, #btnRegClose', '', function () {
                window.parent.$('#txtSearchPatient').val('<%# Session("CRMPtno")%>');
                window.parent.$('#CallingPageDiv').dialog('close');
                
            });


            //Disable back button on browser
            window.history.forward();

            ///Enable Jquery Date Picker ////////////////
            $('#txtSearchDOB').datepicker({
                dateFormat: 'dd/mm/yy', changeMonth: true,
                changeYear: true, yearRange: "-120:+0"
            });
            ////////Click Event for more search option//////////////////////////////
            $('body').on('click', '#btnMoreSearch', '', function () {
                $('#divMoreSearch').slideDown('slow');
            });


            $('body').on('click', '#btnSaveAppointment', '', function (event) {
                $(this).attr('disabled', 'disabled');
            });

            ///////////////////////////////////////////////////////////////////////

            //////////Click event for close dialog/////////////
            $('body').on('click', '#btnCloseAppointment,#btnMsgClose', '', function () {
                window.parent.$('#AppointmentDiv').dialog('close');
            });

            /////////Hide Message Divion on Press OK button //////////////////////
            $('body').on('click', '#btnMsgOK', '', function () {
                $("#divPatientMessage").slideUp("slow");
            });


            $(window).load(function () {
                $('#divPageLoad').hide();
            });

            $('body').on('blur', 'input[id*=txtSearchPatientID]', '', function (event) {
                var EnteredPatientNo = $('input[id*=txtSearchPatientID]').val();
                if (EnteredPatientNo.length > 0) {
                    EnteredPatientNo = "0000000000" + EnteredPatientNo;
                    EnteredPatientNo = EnteredPatientNo.slice(-10);
                    $('input[id*=txtSearchPatientID]').val(EnteredPatientNo);
                }
            });

        });
        ///////////////////////////////////////////////
        function ShowPrintPreview(mode,Ptno,closeSearch) {
           
            var wWidth = $(window).width();
            var wHeight = $(window).height();
            var title = ""
            if (mode == "PATIENTINFOFROM")
            {
                title = "PATIENT INFORMATION"
                url = "../EMR/PrintPreview.aspx?Page=" + mode + "&PT_NO=" + Ptno + "&Hidval=1";
            }
            else if (mode == "SMSHISTORY") {
              
                title = "PATIENT INFORMATION"
                url = "../EMR/PatientLogDetails.aspx?PT_NO=" + Ptno + "&Hidval=1";
              
            }
            else if (mode == "SMSHISTORY") {

                title = "PATIENT INFORMATION"
                url = "../EMR/PatientLogDetails.aspx?PT_NO=" + Ptno + "&Hidval=1";

            }
            else if (mode == "PendingBillsAlert") {

                title = "Pending Bills Alert"
                url = "CRMPrint.aspx?Page=" + mode + "&PT_NO=" + Ptno + "";
           
            }
            //else if (mode == "VisitwisebillingOutstanding") {

            //    title = "Visit wise billing & outstanding information"
            //    url = "../OP/PatientQuery.aspx?Nsubmenuid=OPG005&Submenuid=8&Module=OP";
            //    $('.TitleDisplay').hide();
            //}
           
            else if (mode == "LabortoryTATReport") {
                title = "Labortory TAT(Turn Around Time) Report"
                
                url = "CRMPrint.aspx?page=LabortoryTATReport&PT_NO=" + Ptno ;
            }
   else if (mode == "Insuranceapprovaldetails") {

                title = "Insurance Approval Details"
                url = "CRMPrint.aspx?Page=" + mode + "&PT_NO=" + Ptno + "";

            }
            else if (mode == "VisitwisebillingOutstanding") {

                title = "Visit wise billing & Outstanding information"
                 url = "DoctorWiseProcedureCountReport.aspx?Page=" + mode + "&Pt_No=" + Ptno;
                $('.TitleDisplay').hide();
            }
            else if (mode == "Externaltreatmentsummary")
            {
                title = "External Treatment Summery View"
                url = "../EMR/MultiHospitalTreatmentSummary.aspx?Pt_No=" + Ptno
                //
            }
            else if (mode == "LabRadioTest")
            {
                title = "Lab and Radiology Test Result View"
                url = "CRMRadiologyLabResults.aspx?Pt_No=" + Ptno
            }
            else if (mode == "PatientInformation")
            {
                title = "Patient Insurance Information"

                url = "CRMPrint.aspx?page=PatientInformation&PT_NO=" + Ptno;
            }
            else if (mode == "InsuranceapprovalHistory")    
            {
                
                title = "Patient Insurance Approval History"

                url = "CRMPrint.aspx?page=InsuranceapprovalHistory&PT_NO=" + Ptno;
            }
            else if (mode == "MergedView")
            {
                title = "Merged Files Details View";
                url = "../EMR/TreatmentSummary.aspx?Pt_No=" + Ptno;
            }
    else if (mode == "InsuranceapprovalHistory") {

                title = "Insurance approval History"
                url = "CRMPrint.aspx?Page=" + mode + "&PT_NO=" + Ptno + "";
                $('.TitleDisplay').hide();
            }
    else if (mode == "PatientWaitingTimeAnalysis") {

        title = "Patient Waiting Time Analysis"
        //url = "CRMPrint.aspx?Page=" + mode + "&PT_NO=" + Ptno + "";
        url = "DoctorWiseProcedureCountReport.aspx?Page=" + mode + "&Pt_No=" + Ptno;
        $('.TitleDisplay').hide();
    }

            else if (mode == "AllDoctorsordering") {
                title = "All Doctors Ordering";
                url = "DoctorWiseProcedureCountReport.aspx?Page=" + mode + "&Pt_No=" + Ptno;
             
            }

            else { }

         
            var dialogOpts = {
                modal: true,
                title: title,
                position: ['center', 10],
                width: wWidth, height: wHeight,
                focus: function (event, ui) {
                    $('#dialogcloser').click(function () {                        
                        $(dialog).dialog('close');
                  
                    });
                },
                close: function () {
                    $("#DivMainPageCRM").attr("src", '../html/PageLoad.html');
                    if (closeSearch == true) {
                        window.parent.$('#btnSearchPatient').click();
                        window.parent.$('#DivMainPageCRM').dialog('close').dialog('destroy')
                        window.parent.$('#CallingPageDiv').dialog('close').dialog('destroy')
                       
                    }
                }
            };
           
            //ar url;
               
            window.parent.$("#DivMainPageCRM").attr("src", url).dialog(dialogOpts);
            window.parent.$("#DivMainPageCRM").dialog().show();
            window.parent.$("#DivMainPageCRM").css({ width: wWidth + 'px', height: wHeight + 'px', padding: '0px' });
            window.parent.$(".ui-dialog-titlebar").show();
            window.parent.$(".TitleDisplay").hide();
            
        }
    </script>


</head>
<body>
    
    <div id="divLoadStatus1" class="divLoadStatus" style="display: none; top: 40px">
        Refreshing....</div>
    
    <div id="PGBorder">
        <form id="PatientSelect" name="PatientSelect" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server">
        </asp:ScriptManager>
        <div style="width: 98%;  margin-left: 5px;" id="AppLeftDiv">
            <div id="AppSearch" runat="server">
                <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                    <ContentTemplate>
                        <input type="text" runat="server" name="txtPatientID" id="txtSearchPatientID" onkeypress="return ValidAlphabet(event);" maxlength="10"
                            placeholder="PatientID" class="AppSearchText EnableSelection" style="width: 20%" />
                        <input type="text" runat="server" name="txtSearchMobile" id="txtSearchMobile" onkeypress="return numPlusOnly(event);"
                            maxlength="25" title="Give Mobile" placeholder="Mobile" class="AppSearchText"
                            style="width: 20%" />
                      
                        <input type="text" runat="server" id="txtSearchFullName" onkeypress="return ValidAlphabet(event);" maxlength="40"
                            placeholder="Patient Name" class="AppSearchText" style="width: 30%;
                            margin-top: 3px;" />
                        <input type="text" runat="server" id="txtSearchGender" onkeypress="return ValidAlphabet(event);" placeholder="M/F"
                            class="AppSearchText" maxlength="1" style="width: 5%; margin-top: 3px;
                            text-transform: uppercase;" />
                        <br />
                        <input type="text" runat="server" id="txtSearchDOB" maxlength="10" placeholder="DOB [dd/mm/yyyy]"
                            class="AppSearchText" style="width: 20%; margin-top: 3px;" />
                        <input type="text" runat="server" id="txtSearchEmail" placeholder="Email" class="AppSearchText"
                            maxlength="70" style="width: 20%; margin-top: 3px;" />
                        <input type="text" runat="server" id="txtSearchNationality" onkeypress="return alphabetOnly(event);" maxlength="20"
                            placeholder="Nationality" class="AppSearchText" style="width: 30%;
                            margin-top: 3px;" />
                        <button runat="server" type="submit" id="btnSearch" class="orange" style="float: right;
                            margin-top: -23px;">
                            Search</button>
                        <button runat="server" type="button" id="btnClear" class="NewButton" style="right: 8px;
                            position: absolute; padding: 2px 10px 2px 10px; width: 104px; height: 20px; margin-top: 10px;">
                            Clear Search
                        </button>
                    </ContentTemplate>
                </asp:UpdatePanel>
            </div>
            <asp:UpdateProgress ID="divLoadMessage" runat="server">
                <ProgressTemplate>
                    <div class="divNormalMessage">
                        Processing.. Please Wait...</div>
                </ProgressTemplate>
            </asp:UpdateProgress>
            <div id="divMessage" class="divNormalMessage" style="display: none; width: 97%;">
            </div>
            <asp:UpdatePanel ID="UpdatePanel2" runat="server">
                <ContentTemplate>
                    <div id="SearchListDiv" runat="server" style="display: none">
                        <div id="divPatientGrid" style="overflow: auto; width: 100%; height: 405px; padding: 0px">
                          
                            <asp:GridView runat="server" ID="grdPatients" CssClass="grdDetails" AutoGenerateColumns="False"
                                BorderStyle="None" CellSpacing="1" AllowPaging="True" PageSize="10">
                                <AlternatingRowStyle CssClass="grdAltItemStyle DocRow" />
                                <RowStyle CssClass="grdItemStyle DocRow" />
                                <HeaderStyle CssClass="grdHeader" />
                                <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                    PreviousPageText="Prev." LastPageText="Last" />
                                <PagerStyle CssClass="pgr" />
                                <Columns>
                                    <asp:TemplateField>
                                        <ItemTemplate>
                                            <asp:ImageButton ID="imgEdit" runat="server" ToolTip="Select" Width=12 ImageUrl="../img/Select.png"
                                                Height=12 Style="border: none;" CommandArgument='<%# DataBinder.Eval(Container, "DataItem.PtNo") %>'
                                                CommandName="SelectItem" />
                                        </ItemTemplate>
                                        <HeaderStyle Width="12px" />
                                        <ItemStyle HorizontalAlign="Right" />
                                    </asp:TemplateField>
                                    <asp:BoundField DataField="PtNo" ItemStyle-CssClass="EnableSelection" HeaderText="Patient No"
                                        HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtFullName" HeaderText="Name" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-Wrap="true" ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtGender" HeaderText="Gender" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtAge" HeaderText="Age" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-Wrap="false" ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtMobile" HeaderText="Mobile No" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtEmail" HeaderText="Email" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationality" HeaderText="Nationality" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                </Columns>
                            </asp:GridView>
                        </div>
                    </div>
               
                    <div id="AppHistoryDiv" runat="server" style="width: 98%; height: 114px; padding: 5px;" visible="false">
                        <div>
                            <asp:GridView runat="server" ID="AppHistoryGrid" CssClass="grdDetails2" AutoGenerateColumns="False"
                                BorderStyle="None" CellSpacing="1" AllowPaging="False" PageSize="10">
                                <AlternatingRowStyle CssClass="grdAltItemStyle DocRow" />
                                <RowStyle CssClass="grdItemStyle DocRow" />
                                <HeaderStyle CssClass="grdHeader" />
                                <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                    PreviousPageText="Prev." LastPageText="Last" />
                                <PagerStyle CssClass="pgr" />
                                <Columns>
                                    <asp:BoundField DataField="Ptd_datetime" DataFormatString="{0:dd/MM/yyyy hh:mm:ss tt}"
                                        HeaderText="Appointment Date" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="DOC_NAME" HeaderText="Doctor Name" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="Status" HeaderText="Current Status" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="ptc_remarks" HeaderText="Remarks" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="val" HeaderText="ReturnValue" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" Visible="false" />
                                    <asp:BoundField DataField="AppStatus" HeaderText="Status" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                </Columns>
                            </asp:GridView>
                        </div>
                    </div>
                 
                </ContentTemplate>
                <Triggers>
                    <asp:AsyncPostBackTrigger ControlID="btnSearch" EventName="ServerClick" />
                    <asp:AsyncPostBackTrigger ControlID="btnClear" EventName="ServerClick" />
                </Triggers>
            </asp:UpdatePanel>
        </div>
        </form>
    </div>
    <input type="hidden" runat="server" value="" id="hdnHisPath" />
</body>
</html>
