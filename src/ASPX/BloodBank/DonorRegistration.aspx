<%@ Page Language="VB" AutoEventWireup="false" CodeFile="DonorRegistration.aspx.vb" Inherits="BloodBank_DonorRegistration" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Blood Bank :: Donor Registration. </title>
    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <script src="../jqueryui/js/jquery.min.js" type="text/javascript"></script>
    <script src="../jqueryui/js/jquery-ui.min.js" type="text/javascript"></script>
    <script src="DonorRegistration.js" type="text/javascript"></script>
    <script language="javascript" type="text/javascript">
        function PrintPage() {
            var sUrl;
            /////////New Print//////////

            window.location.href = '../../ASPX/BloodBank/DonorRegistration.aspx?PrintBack=' + '<%=btnPatientCheck.ClientID%>' + '&gobackto=' + '<%=HttpUtility.JavaScriptStringEncode(Request("gobackto"))%>';

            //////////////////////////////

            ////////Old Print//////////
            var url;

            if ('<%=HttpUtility.JavaScriptStringEncode(Request("gobackto"))%>' + '' == 'screening' || '<%=HttpUtility.JavaScriptStringEncode(Request("from"))%>' == 'screening') {
                    url = 'DonorScreening.aspx?Mode=' + '<%=HttpUtility.JavaScriptStringEncode(Request("Mode"))%>' + '&searchid=' + $('#hidEditval').val();
                }
                else {
                    url = 'DonorScreening.aspx?Mode=' + '<%=HttpUtility.JavaScriptStringEncode(Request("Mode"))%>' + '&searchid=' + '' + "&PrintBack=" + '<%=HttpUtility.JavaScriptStringEncode(Request("gobackto"))%>' + '&Date=' + '<%=HttpUtility.JavaScriptStringEncode(Request("Mode"))%>';
            }

            window.location.href = url + '&PrintBarcode=button';
            sUrl = url + '&PrintBarcode=button' + '&HoCode=' + '<%=Session("HoCode")%>'; //PrnBarcode
            console.log(sUrl);
            window.location.href = sUrl;
        }

    </script>
</head>
<body>
    <div class="TitleDisplay" runat="server" id="divPatientTitle">
        Donor Registration
    </div>
    <form id="Form1" runat="server" style="height: 100%;">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:UpdateProgress ID="divLoadMessage" runat="server">
        <ProgressTemplate>
            <div class="divLoadStatus">
                Processing.. Please Wait...</div>
        </ProgressTemplate>
    </asp:UpdateProgress>
    <!--- Text for loading dialog ------>
    <div style="width: 100%; height: 100%; box-sizing: border-box;">
        <div style="height: 89%; overflow: auto; width: 100%; margin-top: 5px; box-sizing: border-box;">
            <asp:UpdatePanel ID="UPDpanel" runat="server" style="width: 100%; height: 100%; box-sizing: border-box;">
                <ContentTemplate>
                    <!----Start of Donor Registration---->
                    <div style="width: 99%">
                        <table cellpadding="4" cellspacing="0">
                            <tr>
                                <td class="labelcaption" style="white-space: nowrap;">
                                    Registration date
                                </td>
                                <td>
                                    <input type="text" runat="server" onclick="javascript: NewCal('txtRegDate', 'ddmmyyyy')" readonly="readonly"
                                        id="txtRegDate" placeholder="DD/MM/YYYY" maxlength="10" class="AppSearchText"
                                        style="width: 100px" />
                                </td>
                                <td style="width: 20px">
                                </td>
                                <td class="labelcaption" style="white-space: nowrap;">
                                    Donor type
                                </td>
                                <td>
                                    <asp:DropDownList ApplyStyleSheetSkin="true" ID="cmbDonorType" runat="server" CssClass="Mandatory"
                                        name="cmbDonorType" size="1" Style="width: 150px;">
                                    </asp:DropDownList>
                                </td>
                                <td style="width: 20px">
                                </td>
                                <td class="labelcaption" style="white-space: nowrap;">
                                    Camp name
                                </td>
                                <td>
                                    <input type="text" runat="server" id="txtCampname" placeholder="Camp Name" maxlength="10"
                                        style="width: 350px; cursor: text;" class="AppSearchText" />
                                        <input runat="server" id="hidBloodCamp" type="hidden" />
                                </td>
                                <td>
                                </td>
                                <td>
                                </td>
                            </tr>
                        </table>
                    </div>
                        <div runat="server" id="PRLeftDiv">
                            <asp:UpdatePanel ID="UpdPanel2" runat="server">
                                <ContentTemplate>
                                    <div style="width: 150px; vertical-align: middle;">
                                        <img runat="server" id="imgPhoto" src="../Img/nophoto.png" class="LGShadow LGBorder"
                                            style="padding: 4px; border-color: rgb(168, 168, 168); height: 70px;" alt="Photo" />
                                    </div>
                                </ContentTemplate>
                                <Triggers>
                                    <asp:AsyncPostBackTrigger ControlID="btnCloseImgUpload" EventName="ServerClick" />
                                </Triggers>
                            </asp:UpdatePanel>
                            <hr />
                            <asp:DropDownList ApplyStyleSheetSkin="true" ID="cmbtitle" runat="server" name="cmbtitle"
                                AutoPostBack="true" size="1" CssClass="Mandatory" Style="width: 90px;">
                            </asp:DropDownList>
                            <div id="divDonorid" runat="server" class="cssDonorID">
                                                                    </div>
                            <div id="divPatientID" runat="server" class="cssDonorID">
                                                                    </div>
                                                                     <input type="hidden" id="hidPatientId" runat="server" />
                            <table cellpadding="4" cellspacing="0">
                                <tr runat="server" id="TRHaveDonor">
                                    <td style="white-space: nowrap;" class="LeftLabel">
                                                            Donor ID
                                                        </td>
                                    <td>
                                                            <input readonly="readonly" type="text" runat="server" id="txtDonorID" name="txtDonorID"
                                                                placeholder="Donor Name" style="width: 90%;" autocomplete="off" maxlength="100"
                                                                class="NewText Mandatory blockswitching" />
                                                        </td>
                                </tr>
                            </table>
                            <table cellpadding="4" cellspacing="0">
                                <tr>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Name
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtDonorName" name="txtDonorName" placeholder="Donor Name"
                                            style="width: 90%;" autocomplete="off" maxlength="100" class="NewText Mandatory blockswitching" />
                                        <input type="hidden" runat="server" id="hdndonorname" />
                                    </td>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Gender
                                    </td>
                                    <td>
                                        <asp:DropDownList ApplyStyleSheetSkin="true" ID="cmbGender" runat="server" name="cmbGender"
                                            size="1" CssClass="Mandatory" Style="width: 100px;">
                                            <asp:ListItem Text="Select"></asp:ListItem>
                                            <asp:ListItem Value="M" Text="Male"></asp:ListItem>
                                            <asp:ListItem Value="F" Text="Female"></asp:ListItem>
                                            <asp:ListItem Value="T" Text="Transgender"></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        DOB
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtDOB" readonly="readonly" placeholder="DD/MM/YYYY"
                                            maxlength="10" class="NewText Mandatory " style="width: 75px" />
                                        <input type="hidden" runat="server" id="hdnDOB" />
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtAgeYears" onkeypress="return NumbersOnly(event);"
                                            autocomplete="off" placeholder="YY" maxlength="3" class="AppSearchText " style="width: 25px;
                                                                            padding-left: 3px;" />
                                        <input type="text" runat="server" id="txtAgeMonths" onkeypress="return NumbersOnly(event);"
                                            autocomplete="off" placeholder="MM" maxlength="2" class="AppSearchText " style="width: 25px;
                                                                            padding-left: 3px;" />
                                        <input type="text" runat="server" id="txtAgeDays" onkeypress="return NumbersOnly(event);"
                                            autocomplete="off" placeholder="DD" maxlength="2" class="AppSearchText " style="width: 25px;
                                                                            padding-left: 3px;" />
                                    </td>
                                </tr>
                                <tr>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Address
                                    </td>
                                    <td colspan="6">
                                        <input type="text" runat="server" id="txtAdd1" name="txtAdd1" placeholder="Address"
                                            style="width: 90%;" autocomplete="off" maxlength="40" class="NewText Mandatory blockswitching" />
                                        <input type="hidden" runat="server" id="hdnAdd1" />
                                        <input type="text" runat="server" id="txtAdd3" name="txtAdd3" placeholder="Street"
                                            style="width: 90%;" autocomplete="off" maxlength="40" class="NewText blockswitching" />
                                        <input type="hidden" runat="server" id="hdnAdd3" />
                                        <input type="text" runat="server" id="txtAdd4" name="txtAdd4" placeholder="Location"
                                            autocomplete="off" style="width: 90%;" maxlength="40" class="NewText blockswitching" />
                                    </td>
                                </tr>
                                <tr>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        State
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtState" name="txtState" placeholder="State"
                                            style="width: 90%;" autocomplete="off" maxlength="30" class="NewText blockswitching" />
                                        <input runat="server" id="hidstate" type="hidden" />
                                        <input runat="server" id="hidSelNationCode" type="hidden" />
                                    </td>
                                    <td class="labelcaption" style="text-align: right; white-space: nowrap;">
                                        City
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtCity" name="txtCity" placeholder="City"
                                            style="width: 90%;" autocomplete="off" maxlength="30" class="NewText blockswitching" />
                                        <input runat="server" id="hidCity" type="hidden" />
                                    </td>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Nationality
                                    </td>
                                    <td colspan="3">
                                        <input type="text" runat="server" id="txtNationality" name="txtNationality" placeholder="Nationality"
                                            style="width: 90%;" autocomplete="off" maxlength="40" class="NewText blockswitching" />
                                        <input runat="server" id="hidNationality" type="hidden" />
                                    </td>
                                </tr>
                                <tr>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Occupation
                                    </td>
                                    <td colspan="4">
                                        <input type="text" runat="server" id="txtOccupation" name="txtOccupation" placeholder="Occupation"
                                            style="width: 90%;" autocomplete="off" maxlength="50" class="NewText blockswitching" />
                                        <input runat="server" id="hidOccupation" type="hidden" />
                                    </td>
                                    <td colspan="3" style="white-space: nowrap;">
                                        <asp:CheckBox runat="server" ApplyStyleSheetSkin="true" CssClass="chkMandatory blockswitching"
                                            ID="chkMarried" />
                                        <label for="chkMarried">
                                            Married</label>
                                        <asp:CheckBox runat="server" ApplyStyleSheetSkin="true" ID="chkRelation" />
                                        <label for="chkRelation">
                                            Relative of any volunteer blood donors</label>
                                        <input type="text" runat="server" id="txtRelation" name="txtRelation" placeholder="Relation"
                                            style="width: 100%" autocomplete="off" maxlength="70" class="NewText blockswitching" />
                                        <input runat="server" id="hidRelation" type="hidden" />
                                    </td>
                                </tr>
                                <tr>
                                    <td colspan="6" style="white-space: nowrap;">
                                        <asp:CheckBox runat="server" ApplyStyleSheetSkin="true" ID="chkPatient" />
                                        <label for="chkPatient">
                                            For patient ID</label>
                                        <input type="text" runat="server" id="txtPatientID" name="txtPatient" placeholder="For Patient ID"
                                            style="width: 100px" autocomplete="off" maxlength="70" class="NewText blockswitching" />
                                        <input type="text" runat="server" disabled="true" id="txtPatientName" name="txtPatientName"
                                            placeholder="Patient Name" style="width: 100%" autocomplete="off" maxlength="70"
                                            class="NewText blockswitching" />
                                    </td>
                                </tr>
                                <tr>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Mobile
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtMobile" name="txtMobile" placeholder="MobileNumber"
                                            onkeypress="return NumbersOnly(event);" style="width: 100%" autocomplete="off"
                                            maxlength="11" class="NewText Mandatory blockswitching" />
                                    </td>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Home phone
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtHomePhone" name="txtHomePhone" placeholder="Home Phone"
                                            onkeypress="return NumbersOnly(event);" style="width: 100%" autocomplete="off"
                                            maxlength="11" class="NewText blockswitching" />
                                    </td>
                                    <td class="labelcaption" style="white-space: nowrap;">
                                        Work phone
                                    </td>
                                    <td colspan="3">
                                        <input type="text" runat="server" id="txtWorkPhone" name="txtWorkPhone" placeholder="Work Phone"
                                            onkeypress="return NumbersOnly(event);" style="width: 100%" autocomplete="off"
                                            maxlength="11" class="NewText blockswitching" />
                                    </td>
                                </tr>
                                <tr>
                                    <td colspan="6" style="white-space: nowrap;">
                                        <asp:CheckBox runat="server" ApplyStyleSheetSkin="true" ID="chkNAEmail" />
                                        <label for="chkNAEmail">
                                            E-mail not available</label>
                                        <input type="text" runat="server" id="txtEmail" name="txtEmail" placeholder="yourmail@domain.com"
                                            style="width: 100%" autocomplete="off" maxlength="70" class="NewText blockswitching" />
                                        <asp:RegularExpressionValidator ApplyStyleSheetSkin="true" ForeColor="Red" ID="RegularExpressionValidator1"
                                            ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ControlToValidate="txtEmail"
                                            ErrorMessage="Invalid email address" runat="server" />
                                    </td>
                                </tr>
                                <tr>
                                    <td>
                                    </td>
                                    <td>
                                        <input type="text" runat="server" id="txtWeight" name="txtWeight" onkeypress="return NumbersOnly(event);"
                                            placeholder="Weight(Kg)" style="width: 80px" autocomplete="off" maxlength="4"
                                            class="NewText blockswitching" />
                                    </td>
                                    <td colspan="2" style="white-space: nowrap;">
                                        <asp:DropDownList ApplyStyleSheetSkin="true" ID="DRPbloodGroups" runat="server" name="cmbBloodGroups"
                                            Style="margin-right: 10px; width: 78px;" size="1" CssClass="" AutoPostBack="true">
                                        </asp:DropDownList>
                                                    RH Typing
                                                    <asp:DropDownList ApplyStyleSheetSkin="true" ID="DRPBloodPolarity" Style="margin-left: 1px;"
                                            runat="server" Visible="true" name="cmbBloodPolarity" CssClass="">
                                            <asp:ListItem Text="--Select--" Value=""></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                </tr>
                            </table>
                            <input type="button" runat="server" title="New Registration" id="btnRegistration"
                                class="NewButton" value="New Registration" style="margin-top: 10px;" />
                        </div>
                        <input type="hidden" runat="server" id="hidgender" />
                        <!--- End of LeftDiv ----->
                        <div class="disply" style="/*height: 320px; overflow-y: auto; */height: 100%;
                            box-sizing: border-box; /*overflow: auto; */" runat="server" id="DIV2">
                            <!----Donor Type Search---->
                            <div style="margin-top: 5%; width: 100%;">
                                <table class="blockswitching" cellpadding="4" cellspacing="0" style="width: 100%">
                                    <tr>
                                        <td>
                                            <input type="text" style="width: 90%;" maxlength="30" tabindex="17" id="txtDonorTypeSearch"
                                                placeholder="Donor type" runat="server" />
                                        </td>
                                        <td>
                                            <input type="text" style="margin-left: 5px; width: 90%;" maxlength="30" tabindex="17"
                                                id="txtDonorIDSearch" placeholder="Donor ID" runat="server" />
                                        </td>
                                        <td>
                                            <input type="text" style="margin-left: 5px; width: 90%;" maxlength="30" tabindex="17"
                                                id="txtDonorNameSearch" placeholder="Donor Name" runat="server" />
                                        </td>
                                        <td>
                                            <input type="text" style="margin-left: 5px; width: 90%;" maxlength="30" tabindex="17"
                                                id="txtDonorCampSearch" placeholder="Camp" runat="server" />
                                        </td>
                                        <td>
                                            <input type="text" style="margin-left: 5px; width: 90%;" maxlength="30" tabindex="17"
                                                id="txtAddressSearch" placeholder="Address" runat="server" />
                                        </td>
                                        <td>
                                            <input type="text" style="margin-left: 5px; width: 90%;" maxlength="30" tabindex="17"
                                                id="txtMobileSearch" placeholder="Mobile" runat="server" />
                                        </td>
                                        <td style="width: 160px;">
                                            <asp:Button ApplyStyleSheetSkin="true" Style="cursor: pointer; margin-top: -3px; width: 77px;"
                                                ToolTip="Click to search" ID="btnSearch" CssClass="NewButton" TabIndex="21"
                                                Text="Search" runat="server" />
                                            <asp:Button ApplyStyleSheetSkin="true" ID="btnClose" Style="cursor: pointer; margin-top: -3px; width: 77px;"
                                                ToolTip="Click to clear" CssClass="NewButton" TabIndex="22" Text="Clear"
                                                runat="server" />
                                            <input id="TxtInit" type="hidden" style="size: 10; width: 36px;" name="TxtInit"
                                                runat="server" />
                                        </td>
                                    </tr>
                                </table>
                            </div>
                            
                            <div id="divOuter" runat="server" style="width: 100%; height: 89%; margin-top: 2px;
                                box-sizing: border-box; padding: 3px; overflow: auto;">
                                <asp:GridView ID="grdCampDetails" ApplyStyleSheetSkin="true" runat="server" BorderStyle="None"
                                    CssClass="CommonTable" CellSpacing="0" CellPadding="4" Width="100%" AllowPaging="true"
                                    AutoGenerateColumns="false" PageSize="14" GridLines="None">
                                    <RowStyle CssClass="grdItemStyle" />
                                    <HeaderStyle CssClass="grdHeader" />
                                    <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                        PreviousPageText="Prev." LastPageText="Last" />
                                    <PagerStyle CssClass="pgr" />
                                    <Columns>
                                        <asp:BoundField DataField="DonorCode" HeaderText="Donor ID" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="Donor" HeaderText="Donor Name" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="DonorType" HeaderText="Donor Type" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="camp" HeaderText="Representing Camp" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="RegDate" HeaderText="Registered Date" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:TemplateField HeaderText="Address" ItemStyle-HorizontalAlign="Left">
                                            <ItemTemplate>
                                                <label id="lbladd" runat="server" title='<%#Convert.ToString(DataBinder.Eval(Container, "DataItem.Address").ToString.TrimEnd(","))%>'>
                                                    <%#HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container, "DataItem.Address").ToString.TrimEnd(",")))%></label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                        <asp:BoundField DataField="Weight" HeaderText="Weight" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="Mobile" HeaderText="Mobile" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="PatientID" HeaderText="Patient ID" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:BoundField DataField="UserName" HeaderText="User" HeaderStyle-HorizontalAlign="Left" />
                                        <asp:TemplateField ItemStyle-HorizontalAlign="Right">
                                            <ItemTemplate>
                                                <asp:ImageButton ApplyStyleSheetSkin="true" ID="imgEdit" runat="server"
                                                    ImageUrl="../img/Edit.png" Width="16px" ToolTip="Edit" Height="16px" Style="border: none;"
                                                    CommandArgument='<%#Convert.ToString(DataBinder.Eval(Container, "DataItem.DonorCode"))%>'
                                                    CommandName="EditItem" />
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                    </Columns>
                                </asp:GridView>
                            </div>
                            
                        </div>
                        <div runat="server" id="btnPrint" class="NewButton" title="Click to print" style="height: 14px;
                                width: 90px; color: Black; float: left; text-align: left; margin-top: 0px; padding: 9px;
                                bottom: 3px; margin-right: 4px;" onclick="PrintPage();" visible="false">
                            <img alt="New bill" src="../../Img/printer_add.png" style="vertical-align: middle;
                                border: none; vertical-align: middle; margin-right: 10px;" />
                            Print</div>
                            <input runat="server" id="btnSave" type="button" title="Click to save"
                                accesskey="S" value="Save [Alt+S]" class="NewButton" style="height: 35px; width: 90px;" />
                            <asp:Button runat="server" ApplyStyleSheetSkin="true" ID="btBillSave" CssClass="NewButton"
                                Style="margin-right: 5px;
                                width: 100px; display: none" />
                              <input runat="server" id="btnPrintBarcode" type="button" title="Click to print"
                                accesskey="B" value="BarCode [Alt+B]" class="NewButton" style="height: 35px; width: 120px;"
                                onclick="printBarCode()" visible="false" />
                            <asp:Button runat="server" ApplyStyleSheetSkin="true" ID="btnGetPatient" CssClass="NewButton"
                                Style="margin-right: 5px;
                                width: 100px; display: none" />
                            <input runat="server" id="btnViewRegistered" type="button" title="Click to view registered donors"
                                value="View Donors" class="NewButton" style="height: 35px; width: 90px;" />
                            <input runat="server" id="btnAddNew" type="button" title="Click to add donor"
                                visible="false" value="Add Donor" class="NewButton" style="height: 35px; width: 90px;" />
                            <input runat="server" id="btnRegClear" type="button" title="Click to clear"
                                accesskey="C" class="NewButton" value="Clear [Alt+C]" style="height: 35px; width: 90px;" />
                            <input runat="server" id="btnRegClose" type="button" title="Click to close"
                                accesskey="O" class="NewButton" value="Close [Alt+O]" style="height: 35px; width: 90px; margin-right: 5px;" />
                            <input runat="server" id="www" type="button" style="visibility: hidden; display: none;"
                                value="button" />
                            <asp:Button runat="server" ApplyStyleSheetSkin="true" ID="btnPatientCheck" UseSubmitBehavior="false"
                                Style="visibility: hidden;
                                display: none" Text="Button" />
                            <input runat="server" id="hidEditval" value="" type="hidden" />
                            <asp:Button runat="server" ApplyStyleSheetSkin="true" ID="BtnGenQuest" Style="display: none;"
                                Text="Button" />
                    <!--End of RightDiv-->
                    <asp:PlaceHolder runat="server" ID="PlhQuestionnaire"></asp:PlaceHolder>
                    <!-----End of Donor registration div------>
                    <div>
                        <table cellpadding="4" cellspacing="0">
                            <tr>
                                <td>
                                    <input type="text" runat="server" id="txtOtp" maxlength="20" class="cssText" name="name"
                                        value="" style="text-align: center;" />
                                </td>
                                <td>
                                    <input type="Button" runat="server" id="BtnResend" class="NewButton FootLButton"
                                        style="cursor: pointer; float: right; border: none;" value="Resend OTP" tooltip="Resend OTP" />
                                </td>
                            </tr>
                        </table>
                    </div>
                    <input type="hidden" runat="server" id="hidMinAge" />
                       <input type="hidden" runat="server" id="hidDonorID" />
                    <input type="hidden" runat="server" id="hidMaxAge" />
                    <input type="hidden" runat="server" id="hidMinWeight" />
                    <input type="hidden" runat="server" id="hdnCount" />
                    <input type="hidden" runat="server" id="hidmandatory" />
                    <input type="hidden" runat="server" id="hidHeight" />
                    <input runat="server" id="hidOTP" type="hidden" />
                    
                    <input runat="server" id="hidOpcncode" type="hidden" />
                    <input runat="server" id="hidPtcode" type="hidden" />
                    <input runat="server" id="hidSendOtp" type="hidden" />
                </ContentTemplate>
                <Triggers>
                    <asp:AsyncPostBackTrigger ControlID="btnViewRegistered" EventName="ServerClick" />
                    <asp:AsyncPostBackTrigger ControlID="btnAddNew" EventName="ServerClick" />
                </Triggers>
            </asp:UpdatePanel>
        </div>
    </div>
    <input type="submit" runat="server" class="NewButton" id="btnCloseImgUpload"
        value="Back" style="display: none; right: 3%; position: absolute; margin-top: 6px" />
    </form>
</body>
</html>
