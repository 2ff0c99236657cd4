<%@ Page Language="VB" EnableEventValidation="false" AutoEventWireup="false" CodeFile="CANewRegistration.aspx.vb"
    Inherits="Casualty_CANewRegistration" MasterPageFile="~/Include/Template/iCAS2ClinicalMaster.Master" %>

<asp:Content ID="Content1" ContentPlaceHolderID="cph_Head" runat="Server">
    <title>New Registration </title>
</asp:Content>
<asp:content id="Content4" contentplaceholderid="cph_links" runat="Server">
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
</asp:content>
<asp:Content ID="Content2" ContentPlaceHolderID="cph_Scripts" runat="Server">
    <script src="../jqueryui/js/EMRCASJQPopupValidationLib.js" type="text/javascript"></script>
    <script src="../Include/JS/EMR_Patient.js" type="text/javascript"></script>
    <script src="../Include/JS/EMR_CommonNew.js" type="text/javascript"></script>
    <script src="../Include/js/EMR_Masters.js" type="text/javascript"></script>
    <script src="../Include/js/EMR_PatientRegistration.js" type="text/javascript"></script>
    <script src="../Include/js/EMR_OPBilling.js" type="text/javascript"></script>
    <script src="../Include/js/EMR_Patient_SearchPhysican.js" type="text/javascript"></script>
    <script src="../Include/js/EMR_Patient_Registration_New.js" type="text/javascript"></script>
</asp:Content>
<asp:Content ID="Content3" ContentPlaceHolderID="cph_Contents" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:UpdateProgress ID="updateProgress1" runat="server">
        <ProgressTemplate>
                <div class="divLoadStatus" style="top: 40px">
                    Working...Please Wait...
                </div>
            </ProgressTemplate>
    </asp:UpdateProgress>
    <table class="PageHeader" width="100%">
        <tr>
            <td align="left" class="style2">
                <asp:Label ID="PageHeader" runat="server" Text="Casualty - New Registration" CssClass="PageHeader"
                    EnableViewState="false"></asp:Label>
            </td>
            <td align="right">
                <asp:Label ID="Label3" runat="server" Text="Select Main Doctor & Registration Date"
                    CssClass="lblCaption1" EnableViewState="false"></asp:Label>
                <input type="text" id="From" name="From" class="lblCaption1 NewText" tabindex="1"
                    maxlength="10" value='<%: Request("From") %>' style="width: 100px" />
            </td>
        </tr>
    </table>
    <div id="divcolor" runat="server" style="text-align: right; font-size: 11px; font-style: normal;
        color: Red; visibility: hidden">
        Red fields are mandatory
    </div>
    <table width="100%">
        <tr>
            <td style="width: 70%">
                <div class="divLeftBorder RoundCornerBox">
                    <table align="center" style="width: 100%">
                        <tr>
                            <td width="30%">
                                <label id='LblPatId' runat="server">
                                        Patient ID</label>
                            </td>
                            <td width="50%">
                                <input type="text" id="txtPatientID" runat="server" placeholder="Patient ID" maxlength="10" class="AppSearchText"
                                    style="width:90%" />
                                <input id="hdPunslno" type="hidden" runat="server" />
                                <input id="hdnbkslno" type="hidden" runat="server" />
                                <input id="hdntime" type="hidden" runat="server" />
                                <input id="hdnvscslno" type="hidden" runat="server" />
                                <input id="hdntoken" type="hidden" runat="server" />
                                <input id="hdnapptime" type="hidden" runat="server" value="" />
                                <input id="hdnautodob" type="hidden" runat="server" value="" />
                                <input id="hdntabid" type="hidden" runat="server" value="" />
                                <input type="hidden" id="hdnvisitcount" runat="server" value="" />
                                <input type="hidden" id="hdnisseparate" runat="server" value="" />
                            </td>
                            <td width="20%">
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <label id='lblRegDate' runat="server">
                                        Reg. Date</label>
                            </td>
                            <td>
                                <input type="text" readonly="readonly" id="txtRegDate" runat="server" placeholder="DD/MM/YYYY" maxlength="10"
                                    class="AppSearchText" style="width:90%" />
                                <input type="text" readonly="readonly" id="txtDate" runat="server" placeholder="DD/MM/YYYY" maxlength="10"
                                    class="AppSearchText" style="width: 67px; display: none;" />
                                <input type="text" readonly="readonly" id="txtBillNo" runat="server" maxlength="8" class="NewText"
                                    style="width: 70px;  " />
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                Select Type
                            </td>
                            <td>
                                <asp:DropDownList ID="cmbPatientType" runat="server" name='cmbPatientType' size='1'
                                    Style='width:100%'>
                                </asp:DropDownList>
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                Payment Type
                            </td>
                            <td>
                                <asp:DropDownList ID="cmbPaymentType" runat="server" AutoPostBack="false" name="ddlBill"
                                    onchange="DisableCustomer(this.name)" size='1' Style='width:100%'>
                                    <asp:ListItem Value="O" Text="OpCredit"></asp:ListItem>
                                    <asp:ListItem Value="C" Text="Cash"></asp:ListItem>
                                    <asp:ListItem Value="R" Text="Credit"></asp:ListItem>
                                    <asp:ListItem Value="M" Text="Complimentary"></asp:ListItem>
                                </asp:DropDownList>
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                Main Doctor
                            </td>
                            <td>
                                <asp:DropDownList ID="cmbChartFor" runat="server" name='cmbChartFor' size='1'
                                    Style='width:100%'>
                                </asp:DropDownList>
                            </td>
                            <td>
                                <label id='lblcreditlimit' runat="server" style="margin-left: 24%; color: red;" visible="false">
                                                </label>
                            </td>
                        </tr>
                        <tr>
                            <td>
                            </td>
                            <td>
                                <asp:DropDownList ID="cmbtitle" runat="server" AutoPostBack="false" name='cmbtitle'
                                    TabIndex="1" onchange='GetSex()' size='1' Style='width: 100%;'>
                                </asp:DropDownList>
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <label id='lblCustomer' runat="server">
                                                    First Name</label>
                            </td>
                            <td>
                                <input type="text" id="txtFirstName" runat="server" name="txtFirstName" placeholder="First Name" tabindex="1" style="width: 83%; text-transform: uppercase;"
                                    autocomplete="off" maxlength="35" class="NewText Mandatory" />
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                            </td>
                            <td>
                                <input type="text" id="txtSurname" runat="server" name="txtSurname" placeholder="Surname" tabindex="2" style="width: 90%
                                                    ; text-transform: uppercase;" autocomplete="off" maxlength="30" class="NewText" />
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <label id='lblSex'>
                                    Gender
                                </label>
                            </td>
                            <td>
                                <asp:DropDownList runat="server" name='cmbGender' size='1' ID="cmbGender" CssClass="Mandatory"
                                    Style='width: 100px;' TabIndex="3">
                                    <asp:ListItem Value="M" Text="Male"></asp:ListItem>
                                    <asp:ListItem Value="F" Text="Female"></asp:ListItem>
                                    <asp:ListItem Value="T" Text="Transgender"></asp:ListItem>
                                    <asp:ListItem Value="O" Text="Others"></asp:ListItem>
                                </asp:DropDownList>
                            </td>
                            <td>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <label id='lblDob'>
                                    DOB</label>
                            </td>
                            <td>
                                <input type="text" id="txtDOB" runat="server" placeholder="DD/MM/YYYY" maxlength="10"
                                    class="NewText Mandatory datefortxt" tabindex="4" style="width: 100%" onfocus="javascript:NewCal2('txtDOB','ddmmyyyy')" />
                            </td>
                            <td>
                            </td>
                        </tr>
                    </table>
                </div>
            </td>
        </tr>
    </table>
</asp:Content>
