<%@ Page Title="" Language="VB" MasterPageFile="~/EMR/DoctorHome.master" AutoEventWireup="false" CodeFile="PatientSearch.aspx.vb" Inherits="EMR_PatientSearch" %>
<asp:Content ID="Content1" ContentPlaceHolderID="Masterhead" runat="Server">
    <script src="../resources/Scripts/datatables.min.js"></script>
    <link href="../resources/Css/site.css" rel="stylesheet" />
    <link href="../Projects/DoctorModule/CSS/DrHome.css" rel="stylesheet" />
    <script src="../UIComponents/Js/Alerts.js"></script>
    <script src="Js/PatientSearch.js"></script>
    <script type="text/javascript">
        var DocCode = '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>';
        var ServiceCode = '<%=HttpUtility.JavaScriptStringEncode(Request("PRSERVICE"))%>';
        PatientSearch.Page.Load();
    </script>
    <script type="text/javascript">
        var hasClicked = false;
        $(document).ready(function () {
            // showhide window
            $("#divRight").click(function () {
                $('#DivRightCloseButton').hide();
                 $("#PatientLookUp").animate({ "left": "0px" }, 300);
                if (hasClicked == false) {
                    hasClicked = true;
                }
            });
            //close button on the show side
            $("#btnDialogClose").click(function () {

                var PanelWidth = $("#divDialogPanel").width();
                $("#divDialogPanel").animate({ "left": -PanelWidth }, 500, function () {
                    $('#divRight').css({ 'display': 'block' }, 500);
                    $('#DivRightCloseButton').show();

                });
                $("#PatientLookUp").animate({ "left": "-50%" }, 500);
                 
                $('#DivRightCloseButton').show();
                if (hasClicked) {
                    //Function to Save Status here...
                    $helper.save_preference("casuality_status", "Close");
                    hasClicked = false;
                }

            });
        });
        function HideHeader() {
            $('#SearchListDiv').hide();
            $('#divTopNav').hide();
            $('.Appfooter').hide();
            $('.container').css('width', '99.6%').css('text-align', 'left');
            $('#divGrid').css('height', '680px').css('width', '99.8%');
            $('#divDialogPanel').css('left', '0px').css('width', '99%');
        }
        if ('<%=HttpUtility.JavaScriptStringEncode(Request("Module"))%>' == "WE" && '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == undefined) {
            HideHeader();

        }
        else if ('<%=HttpUtility.JavaScriptStringEncode(Request("Module"))%>' == "WE" && '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == 'Web') {
            HideHeader();
            $('#btnDialogClose').hide();
        }
    </script>
    <style type="text/css">
        .NewButton 
        {
            margin-bottom: 11px!important;
        }
        .pgr table
        {
             width: 20%;
             float: right;
         }
    </style>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="DoctorContentPlaceHolder" runat="server">
   
                    <div style="width: 100%; float: left; position: relative;" id="divDoctorBody">
                       <div id="DivRightCloseButton" runat="server" style="position: fixed; top: 10px; right: 9px;
        width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px;
        background-color: rgb(211, 71, 27);" visible="false">
        <img src="../Img/whiteclose.png" id="btnDialogClose" style="margin-left: -3px;" title="Close">
    </div>
    <asp:HiddenField ID="hdnPtCode" runat="server" />
    <input type="hidden" id="hdnPageSize" runat="server" />
                        <div id="AppSearch" runat="server">
                <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                    <ContentTemplate>
                        <div style="width: 89.6%;float:left; padding: 6px;border: 1px solid gainsboro;height:66px;box-sizing: border-box;" id="divPatSearch">
                            <input type="text" name="txtPatientID" id="txtSearchPatientID" onkeypress="return ValidAlphabet(event);"
                                maxlength="10" placeholder="PatientID" runat="server" class="AppSearchText" style="width: 20%" />
                            <input type="text" name="txtSearchMobile" id="txtSearchMobile" onkeypress="return numPlusOnly(event);"
                                maxlength="25" placeholder="Mobile" runat="server" class="AppSearchText" style="width: 20%" />
                            <input type="text" id="txtSearchFullName" onkeypress="return ValidAlphabet(event);"
                                maxlength="40" placeholder="Patient Name" runat="server" class="AppSearchText"
                                style="width: 25%;
                                margin-top: 3px;" />
                            <input type="text" id="txtSearchGender" onkeypress="return ValidAlphabet(event);"
                                placeholder="Gender [M/F/T/O]" runat="server" class="AppSearchText" maxlength="1"
                                style="width: 8%; margin-top: 3px;
                                text-transform:capitalize;" />
                            <input type="text" id="txtSearchAge" onkeypress="return numPlusOnly(event);" placeholder="Age(Years)"
                                runat="server" class="AppSearchText" maxlength="3" style="width: 5%; margin-top: 3px;
                                text-transform:capitalize;" />
                            <div id="divChkBoxVisitWiseSearch" runat="server" style="display: none">
                            <input type="checkbox" id="chkVisitWiseSearch" runat="server" />
                            <label for="DoctorContentPlaceHolder_chkVisitWiseSearch" style="font-weight: bold;cursor:pointer;">Enable Visit Search</label>
                            </div>
                            <input type="text" id="txtSearchDOB" maxlength="10" placeholder="DOB [dd/mm/yyyy]"
                                runat="server" class="AppSearchText" style="width: 20%; margin-top: 3px;" />
                            <input type="text" id="txtSearchEmail" placeholder="Email" runat="server" class="AppSearchText"
                                maxlength="70" style="width: 20%; margin-top: 3px;" onkeypress="return ValidAlphabet(event);" />
                            <input type="text" id="txtSearchNationality" onkeypress="return alphabetOnly(event);"
                                maxlength="20" placeholder="Nationality" runat="server" class="AppSearchText"
                                style="width: 25%;
                                margin-top: 3px;" />
                            <input type="text" id="txtSearchNationalId" onkeypress="return ValidAlphabet(event);"
                                maxlength="50" placeholder="National ID" runat="server" class="AppSearchText"
                                style="width: 14%;
                                margin-top: 3px;" />

                            <select id="selOPIPFilter" runat="server" class="Mandatory" style="display: none">
                                <option value="OP">Out - Patient</option>
                                <option value="IP">In - Patient</option>
                            </select>
                            <div id="divdays" style="display: none;float: right;margin-top: 2px;">
                                <label>Last</label><select id="ddlDays" runat="server" style="width:75px;margin-left: 2px;">
                                    <option value="10">10 Days</option>
                                    <option value="20">20 Days</option>
                                    <option value="30">1 Month</option>
                                    <option value="90">3 Months</option>
                                    <option value="180">6 Months</option>
                                    <option value="365">1 Year</option>
                                    <option value="0">All</option>
                                </select>
                            </div>
                            <button id="btnSearch" type="button" runat="server" class="NewButton" style="margin-top: 5px;
                                width: 100px;" accesskey="r">
                                Search [Alt+R]</button>
                            <button id="btnClear" type="button" runat="server" class="NewButton" style="margin-top: 5px;
                                width: 100px; font-size: 12px;" accesskey="c">
                                Clear [Alt+C]</button>
                        </div>
                    </ContentTemplate>
                </asp:UpdatePanel>
            </div>
            <asp:UpdateProgress ID="divLoadMessage" runat="server">
                <ProgressTemplate>
                    <div class="divLoadStatus">
                        Processing.. Please Wait...</div>
                </ProgressTemplate>
            </asp:UpdateProgress>
            <div id="divMessage" class="divLoadStatus" style="display: none">
            </div>
            <asp:UpdatePanel ID="UpdatePanel2" runat="server">
                <Triggers>
                    <asp:AsyncPostBackTrigger ControlID="btnSearch" EventName="ServerClick" />
                    <asp:AsyncPostBackTrigger ControlID="btnClear" EventName="ServerClick" />
                </Triggers>
                <ContentTemplate>
                    <div id="SearchListDiv" runat="server" style="display: none; height: 400px;width:99%;float:left;">
                        <div id="divPatientGrid" style="width: 100%;
                            height:auto; padding: 2px 0px 0px 0px;">
                            <asp:GridView ID="grdPatients" class="CommonTable dataTable" runat="server" AllowSorting="True"
                                AutoGenerateColumns="False" BorderStyle="None" CellSpacing="0" CellPadding="4"
                                Width="100%" AllowPaging="True" PageSize="10" GridLines="None">
                                <RowStyle />
                                <EmptyDataRowStyle Font-Bold="true" Font-Size="Medium" />
                                <HeaderStyle CssClass="" />
                                <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                    PreviousPageText="Prev." LastPageText="Last" />
                                <PagerStyle CssClass="pgr" />
                                <Columns>
                                    <asp:TemplateField HeaderText="Sl#" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left">
                                        <ItemTemplate>
                                             <asp:Label ID="lblRowNumber" runat="server" Text='<%# Convert.ToString(Container.DataItemIndex + 1)%>'></asp:Label>
                                           
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:BoundField DataField="PtNo" HeaderText="Patient ID" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:TemplateField HeaderText="Patient Name" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" ItemStyle-CssClass="PInfoTd">
                                        <ItemTemplate>
                                            <img id="imgPatient" class="PLink" style="width: 20px;" src='<%# IIf(Eval("PTPHOTO").ToString()="","../Img/nophoto.png", Eval("Photo") & Eval("PTPHOTO"))%>'
                                                data-ptno='<%# Convert.ToString(Eval("PtNo"))%>' />
                                            <asp:Label ID="lblPatientName" CssClass="spnPatientName" runat="server" Text='<%# Convert.ToString(Eval("PtFullName"))%>'></asp:Label>
                                             <%# iif(Eval("pttype")="VI","<img src='../Img/vip.png' alt='alert img' title='VIP Patient' style='padding: 0px;cursor: default;'>","")%>
                                             <%#iif(Eval("pttype")="VV","<img src='../Img/vvip.png' alt='alert img' title='VVIP Patient' style='padding: 0px;cursor: default;'>","")%> 
                                             <%#iif(Eval("MLCPATIENT")="Y","<img src='../Img/mlc.png' alt='alert img' title='MLC Patient' style='padding: 0px;cursor: default;'>","")%> 
                                            <input type="hidden" id="hdPtNo" value='<%# Convert.ToString(Eval("PtNo"))%>' />
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:BoundField DataField="PtGender" HeaderText="Gender" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtAge" HeaderText="Age" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtDOB" HeaderText="DOB" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtMobile" HeaderText="Mobile No" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtEmail" HeaderText="Email" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationality" HeaderText="Nationality" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationalId" HeaderText="National Id" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:TemplateField HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left"
                                        ItemStyle-CssClass="hiding">
                                        <ItemTemplate>                                           
                                            <input type="button" id="btnArrived" value="Emergency Visit" class="NewButton" runat="server" data-ptno='<%# Convert.ToString(Eval("PtNo"))%>' />
                                            <input type="button" id="BtnPR" value="Medical Record" data-ptno='<%# Convert.ToString(Eval("PtNo"))%>'
                                                class="NewButton" title="View medical record" runat="server" />
                                            
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                </Columns>
                            </asp:GridView>
                        </div>
                        <div class="Clear">
                        </div>
                    </div>
                    <div id="SearchListByVisitDiv" runat="server" style="display: none;padding-top:22px;width:99%;float:left;">
                        <div id="divPatientOPVisitList">
                            <asp:GridView ID="GrdViewOPVisitSearch" class="CommonTable dataTable" runat="server"
                                AllowSorting="True" AutoGenerateColumns="False" BorderStyle="None" CellSpacing="0"
                                CellPadding="4" Width="100%" AllowPaging="True" PageSize="10" GridLines="None">
                                <RowStyle />
                                <HeaderStyle CssClass="" />
                                <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                    PreviousPageText="Prev." LastPageText="Last" />
                                <PagerStyle CssClass="pgr" />
                                <Columns>
                                    <asp:TemplateField HeaderText="Sl#" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left">
                                        <ItemTemplate>
                                             <asp:Label ID="lblRowNumber" runat="server" Text='<%# Convert.ToString(Container.DataItemIndex + 1)%>'></asp:Label>
                                           
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:BoundField DataField="PtNo" HeaderText="Patient ID" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:TemplateField HeaderText="Patient Name" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left"
                                        ItemStyle-CssClass="PInfoTd">
                                        <ItemTemplate>
                                            <img id="imgPatient" class="PLink" style="width: 20px;" src='<%# IIf(Eval("PatientPhoto").ToString()="","../Img/nophoto.png", Eval("Photo") & Eval("PatientPhoto"))%>'
                                                data-ptno='<%# Convert.ToString(Eval("PtNo"))%>' />
                                            <asp:Label ID="lblPatientName" CssClass="spnPatientName" runat="server" Text='<%# Convert.ToString(Eval("sac_alias").ToString.Replace(".","") & ". " & Eval("PatientName"))%>'></asp:Label>
                                            <%#iif(Eval("MLCPATIENT")="Y","<img src='../Img/mlc.png' alt='alert img' title='MLC Patient' style='padding: 0px;cursor: default;'>","")%> 
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:BoundField DataField="PtGender" HeaderText="Gender" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtAge" HeaderText="Age" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtDOB" HeaderText="DOB" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtMobile" HeaderText="Mobile No" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtEmail" HeaderText="Email" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationality" HeaderText="Nationality" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationalId" HeaderText="National Id" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="VisitDate" HeaderText="Visit Date" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:TemplateField ItemStyle-CssClass="hiding" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left">
                                        <ItemTemplate>
                                            <input type="button" id="btnOPConsult" value="OP Consultation" class="NewButton OPConsultBtn"
                                                data-ptno='<%# Convert.ToString(Eval("PtNo"))%>' data-visitno='<%# Convert.ToString(Eval("VisitSlno"))%>' data-docode='<%# Convert.ToString(Eval("DoCode"))%>'
                                                data-visitdate='<%# Convert.ToString(Eval("VisitDate").ToString.Split(" ")(0))%>' data-cvslno='<%# Convert.ToString(Eval("CV_SLNO"))%>'
                                                style="display: block" />                                                
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                </Columns>
                            </asp:GridView>
                        </div>

                        <div id="divPatientIPVisitList">
                            <asp:GridView ID="GrdViewIPVisitSearch" class="CommonTable dataTable" runat="server"
                                AllowSorting="True" AutoGenerateColumns="False" BorderStyle="None" CellSpacing="0"
                                CellPadding="4" Width="100%" AllowPaging="True" PageSize="10" GridLines="None">
                                <RowStyle />
                                <HeaderStyle CssClass="" />
                                <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                    PreviousPageText="Prev." LastPageText="Last" />
                                <PagerStyle CssClass="pgr" />
                                <Columns>
                                    <asp:BoundField DataField="PtNo" HeaderText="Patient ID" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:TemplateField HeaderText="Patient Name" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left"
                                        ItemStyle-CssClass="PInfoTd">
                                        <ItemTemplate>
                                            <img id="imgPatient" class="PLink" style="width: 20px;" src='<%# IIf(Eval("PatientPhoto").ToString()="","../Img/nophoto.png", Eval("Photo") & Eval("PatientPhoto"))%>'
                                                data-ptno='<%# Convert.ToString(Eval("PtNo"))%>' />
                                            <asp:Label ID="lblPatientName" CssClass="spnPatientName" runat="server" Text='<%# Convert.ToString(Eval("sac_alias").ToString.Replace(".","") & ". " & Eval("PtFullName"))%>'></asp:Label>
                                            <%#iif(Eval("MLCPATIENT")="Y","<img src='../Img/mlc.png' alt='alert img' title='MLC Patient' style='padding: 0px;cursor: default;'>","")%> 
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:BoundField DataField="PtGender" HeaderText="Gender" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtAge" HeaderText="Age" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtDOB" HeaderText="DOB" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtMobile" HeaderText="Mobile No" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtEmail" HeaderText="Email" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationality" HeaderText="Nationality" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="PtNationalId" HeaderText="National Id" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:BoundField DataField="AdmitDate" HeaderText="Admit Date" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left" />
                                    <asp:TemplateField ItemStyle-CssClass="hiding" HeaderStyle-HorizontalAlign="Left"
                                        ItemStyle-HorizontalAlign="Left">
                                        <ItemTemplate>
                                            <input type="button" id="btnIPConsult" value="IP Consultation" class="NewButton IPConsultBtn"
                                                data-ptno='<%# Convert.ToString(Eval("PtNo"))%>' data-visitno='<%# Convert.ToString(Eval("IpNo"))%>' data-docode='<%# Convert.ToString(Eval("Docode"))%>'
                                                data-admitdate='<%# Convert.ToString(Eval("AdmitDate").ToString.Split(" ")(0))%>' data-cvslno='<%# Convert.ToString(Eval("CV_SLNO"))%>'
                                                data-trslno='<%# Convert.ToString(Eval("TR_SLNO"))%>' style="display: block" />                                                
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                </Columns>
                            </asp:GridView>
                        </div>
                    </div>
                </ContentTemplate>
            </asp:UpdatePanel>
        </div>
    </div>
</asp:Content>
