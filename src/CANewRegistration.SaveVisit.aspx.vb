Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Configuration
Imports System.Web.Security
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Partial Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page

#Region " old code "

#Region " All Subs "

    Private Function SaveVisit() As Boolean

        Dim lstTokenForNewRegstn As List(Of CANewRegReceiptDto)
        Dim lsreceiptlist As List(Of CANewRegReceiptDto)
        Dim caNewRegBal As New Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL
        Dim dtOPFees As DataTable
        Dim dateExpr As DateTime
        Dim sparesteracc As String = ""
        Dim arreditd, arrsavd, arrrem As New ArrayList
        Dim settingsBll As New SettingsBLL()
        Dim dtPatientCode As DataTable
        Dim spescirty As String = ""
        Dim lsvalue, lschknum, lsopduraton As String
        Dim dateChkString As String = Nothing
        Dim dateString As String = Nothing
        dateChkString = "30/12/9999"
        dateString = "30/12/9999"
        Dim aasRecceiptDto As CANewRegReceiptDto
        Dim aasRecceiptDtoAddNew1 As CANewRegReceiptDto
        Dim ili As Integer
        Dim lspatientscode As String
        Dim aasRecceiptDtoAddNew2 As CANewRegReceiptDto
        Dim specialseRecceiptDtoAddNew2 As CANewRegReceiptDto
        Dim specreceipt As CANewRegReceiptDto
        Dim receiptHeaderDto As CANewRegReceiptDto
        Dim decTotalNetAmt As Decimal
        Dim counter As Integer
        Dim decTotalAmtAllReceipts As Decimal
        Dim decTotalDiscAllReceipts As Decimal
        Dim dtPatientRegDetails As DataTable
        Dim vis As CANewRegVisitDto
        Dim bSavedVisit As Boolean

        Try


            Me.hfPatientID.Value = Me.txtPatientID.Value
            If hfmenu.Value = "R" Then
                If txtFirstName.Value = "" Then
                    RunScript("ShowError('Warning','Please Enter the first name.');", False)
                    Me.txtFirstName.Value = ""
                    Me.txtFirstName.Focus()

                    Return False
                ElseIf Not txtMobile.Value.Trim = "" Then

                    _patientDto.PtMobile = txtMobile.Value

                End If
            End If
            If RptRegistration.Items.Count = 0 Then
                RunScript("ShowError('Warning','Please select doctor.');", False)
                RptRegistration.Focus()
                Return False
            End If

            If hdnautodob.Value <> "N" Then
                If txtDOB.Value = "" Then
                    RunScript("ShowError('Warning','Please enter the Date of Birth.');", False)
                    Me.txtDOB.Focus()
                    Return False
                End If
            End If

            If hidNewIns.Value = "Y" Then
                dtPatientRegDetails = caNewRegBal.GetPatientRegistrationDetails()
                If dtPatientRegDetails.Rows.Count > 0 Then
                    reg_pd_code = dtPatientRegDetails.Rows(0).Item("REG_PD_CODE").ToString
                    con_pd_code = dtPatientRegDetails.Rows(0).Item("CON_PD_CODE").ToString
                    ren_pd_code = dtPatientRegDetails.Rows(0).Item("REN_PD_CODE").ToString
                    adv_pd_code = dtPatientRegDetails.Rows(0).Item("ADV_PD_CODE").ToString
                    mlc_pd_code = dtPatientRegDetails.Rows(0).Item("MLC_PD_CODE").ToString
                    spl_pd_code = dtPatientRegDetails.Rows(0).Item("SPL_PD_CODE").ToString
                End If
            End If
            'receipt details

            lstTokenForNewRegstn = New List(Of CANewRegReceiptDto)
            lsreceiptlist = New List(Of CANewRegReceiptDto)

            decTotalNetAmt = Nothing
            decTotalAmtAllReceipts = Nothing
            decTotalDiscAllReceipts = Nothing


            counter = 1

            vis = New CANewRegVisitDto
            receiptHeaderDto = New CANewRegReceiptDto

            If hfmenu.Value = "R" Then
                GeneratePatientNo()
            End If


            lstTokenForNewRegstn.Clear()

            If RptRegistration.Items.Count > 0 Then
                Dim rptControl As Repeater = RptRegistration
                aasRecceiptDto = New CANewRegReceiptDto()
                If hfmenu.Value = "R" Then
                    If Convert.ToDouble(IIf(Not Me.txtRegRenewalAmt.Value = "", txtRegRenewalAmt.Value, "0")) <> 0 Then
                        aasRecceiptDto.slno = counter

                        _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")
                        aasRecceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                        aasRecceiptDto.Rpc_Cnt = counter
                        aasRecceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                        aasRecceiptDto.Rpc_Code = "RG"

                        aasRecceiptDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDto.sessioncode = DirectCast(rptControl.Items(0).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDto.tokenno = DirectCast(rptControl.Items(0).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDto.roomcode = DirectCast(rptControl.Items(0).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value

                        If hidNewIns.Value = "Y" Then
                            aasRecceiptDto.Pd_Code = reg_pd_code
                        Else
                            aasRecceiptDto.Pd_Code = hfregpdcode.Value
                        End If


                        aasRecceiptDto.Rpn_GroAmt = Convert.ToDecimal(txtRegRenewalAmt.Value)
                        decTotalAmtAllReceipts = aasRecceiptDto.Rpn_GroAmt
                        aasRecceiptDto.Rpn_DisPerc = FormatNumber("0", decimalCount)
                        aasRecceiptDto.Rpn_DisAmt = FormatNumber("0", decimalCount)
                        decTotalDiscAllReceipts = FormatNumber("0", decimalCount)
                        aasRecceiptDto.Rpn_NetAmt = FormatNumber((decTotalAmtAllReceipts - aasRecceiptDto.Rpn_DisAmt), decimalCount, , , TriState.False).ToString.Replace(",", "")
                        aasRecceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                        aasRecceiptDto.Rpc_Cancel = "N"

                        aasRecceiptDto.UserCode = hfuserCode.Value
                        aasRecceiptDto.Bl_Code = Me.hfBLCode.Value
                        aasRecceiptDto.Rpc_Patient = "N"
                        aasRecceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                        aasRecceiptDto.Da_Code = ""
                        aasRecceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                        aasRecceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                        aasRecceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                        aasRecceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme

                        aasRecceiptDto.Mh_Code = Me.hfmhcode.Value
                        aasRecceiptDto.Dc_Code = ""

                        If Not hdnschemecode.Value = "" Then
                            aasRecceiptDto.Rpc_Scheme = "Y"
                        Else
                            aasRecceiptDto.Rpc_Scheme = "N"
                        End If

                        vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        receiptHeaderDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                        aasRecceiptDto.IsEdited = False
                        aasRecceiptDto.IsRemoved = False
                        aasRecceiptDto.IsSaved = False

                        lstTokenForNewRegstn.Add(aasRecceiptDto)
                        counter = counter + 1
                    End If
                End If
                If chkMLCForPatient.Checked And (Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)) > 0) Then
                    aasRecceiptDtoAddNew1 = New CANewRegReceiptDto()
                    aasRecceiptDtoAddNew1.slno = counter + 1

                    'conversion date string to date.

                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                    aasRecceiptDtoAddNew1.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                    aasRecceiptDtoAddNew1.Rpc_Cnt = counter
                    aasRecceiptDtoAddNew1.Rpc_Cacr = cmbPaymentType.SelectedValue
                    aasRecceiptDtoAddNew1.Rpc_Code = "ML"
                    aasRecceiptDtoAddNew1.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    aasRecceiptDtoAddNew1.sessioncode = DirectCast(rptControl.Items(0).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                    aasRecceiptDtoAddNew1.tokenno = DirectCast(rptControl.Items(0).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value

                    aasRecceiptDtoAddNew1.roomcode = DirectCast(rptControl.Items(0).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value
                    vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                    receiptHeaderDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                    If hidNewIns.Value = "Y" Then
                        aasRecceiptDtoAddNew1.Pd_Code = mlc_pd_code
                    Else
                        aasRecceiptDtoAddNew1.Pd_Code = hfmlcpdcode.Value
                    End If

                    If txtMLCAmount.Value = "" Then
                        txtMLCAmount.Value = "0"
                    End If


                    aasRecceiptDtoAddNew1.Rpn_GroAmt = Convert.ToDecimal(txtMLCAmount.Value)
                    decTotalAmtAllReceipts = aasRecceiptDtoAddNew1.Rpn_GroAmt
                    aasRecceiptDtoAddNew1.Rpn_DisPerc = FormatNumber("0", decimalCount)
                    aasRecceiptDtoAddNew1.Rpn_DisAmt = FormatNumber("0", decimalCount)
                    decTotalDiscAllReceipts = FormatNumber("0", decimalCount)
                    aasRecceiptDtoAddNew1.Rpn_NetAmt = FormatNumber(Convert.ToDecimal(aasRecceiptDtoAddNew1.Rpn_GroAmt - aasRecceiptDtoAddNew1.Rpn_DisAmt), decimalCount, , , TriState.False).ToString.Replace(",", "")
                    aasRecceiptDtoAddNew1.Rpn_Refund = FormatNumber("0", decimalCount)
                    aasRecceiptDtoAddNew1.Rpc_Cancel = "N"


                    aasRecceiptDtoAddNew1.UserCode = hfuserCode.Value
                    aasRecceiptDtoAddNew1.Bl_Code = Me.hfBLCode.Value
                    aasRecceiptDtoAddNew1.Rpc_Patient = "N"
                    aasRecceiptDtoAddNew1.Pt_No = Me.txtPatientID.Value.Trim
                    aasRecceiptDtoAddNew1.Da_Code = ""

                    aasRecceiptDtoAddNew1.Rpn_Deduct = FormatNumber("0", decimalCount)
                    aasRecceiptDtoAddNew1.Rpn_Copayment = FormatNumber("0", decimalCount)
                    aasRecceiptDtoAddNew1.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                    aasRecceiptDtoAddNew1.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                    aasRecceiptDtoAddNew1.Mh_Code = Me.hfmhcode.Value
                    aasRecceiptDtoAddNew1.Dc_Code = ""

                    If Not hdnschemecode.Value = "" Then
                        aasRecceiptDtoAddNew1.Rpc_Scheme = "Y"
                    Else
                        aasRecceiptDtoAddNew1.Rpc_Scheme = "N"
                    End If

                    aasRecceiptDtoAddNew1.IsEdited = False
                    aasRecceiptDtoAddNew1.IsRemoved = False
                    aasRecceiptDtoAddNew1.IsSaved = False

                    lstTokenForNewRegstn.Add(aasRecceiptDtoAddNew1)
                    counter = counter + 1
                End If
                For ili = 0 To RptRegistration.Items.Count - 1

                    Dim rptControlCon As Repeater = RptRegistration
                    specialseRecceiptDtoAddNew2 = New CANewRegReceiptDto()
                    specialseRecceiptDtoAddNew2.slno = counter + 1

                    'conversion date string to date.

                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                    specialseRecceiptDtoAddNew2.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                    specialseRecceiptDtoAddNew2.Rpc_Cnt = counter
                    specialseRecceiptDtoAddNew2.Rpc_Cacr = cmbPaymentType.SelectedValue
                    specialseRecceiptDtoAddNew2.Rpc_Code = "CN"
                    lspatientscode = (DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value)
                    specialseRecceiptDtoAddNew2.Do_Code = (DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value)
                    specialseRecceiptDtoAddNew2.sessioncode = DirectCast(rptControlCon.Items(ili).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                    specialseRecceiptDtoAddNew2.tokenno = DirectCast(rptControlCon.Items(ili).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                    vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    receiptHeaderDto.Do_Code = (DirectCast(rptControlCon.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value)
                    If hidNewIns.Value = "Y" Then
                        specialseRecceiptDtoAddNew2.Pd_Code = con_pd_code
                    Else
                        specialseRecceiptDtoAddNew2.Pd_Code = hfconpdcode.Value
                    End If

                    If (DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value = "" Then
                        DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden).Value = "0.00"
                    End If

                    specialseRecceiptDtoAddNew2.Rpn_GroAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value)
                    decTotalAmtAllReceipts = decTotalAmtAllReceipts + Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value)
                    specialseRecceiptDtoAddNew2.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                    specialseRecceiptDtoAddNew2.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    specialseRecceiptDtoAddNew2.Rpn_NetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    decTotalNetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    specialseRecceiptDtoAddNew2.Rpn_Refund = FormatNumber("0", decimalCount)
                    specialseRecceiptDtoAddNew2.Rpc_Cancel = "N"

                    specialseRecceiptDtoAddNew2.UserCode = hfuserCode.Value
                    specialseRecceiptDtoAddNew2.Bl_Code = Me.hfBLCode.Value
                    specialseRecceiptDtoAddNew2.Rpc_Patient = "N"
                    specialseRecceiptDtoAddNew2.Pt_No = Me.txtPatientID.Value.Trim
                    specialseRecceiptDtoAddNew2.Da_Code = ""

                    specialseRecceiptDtoAddNew2.Rpn_Deduct = FormatNumber("0", decimalCount)
                    specialseRecceiptDtoAddNew2.Rpn_Copayment = FormatNumber("0", decimalCount)
                    specialseRecceiptDtoAddNew2.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                    specialseRecceiptDtoAddNew2.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                    specialseRecceiptDtoAddNew2.Mh_Code = Me.hfmhcode.Value
                    specialseRecceiptDtoAddNew2.Dc_Code = ""

                    If Not hdnschemecode.Value = "" Then
                        specialseRecceiptDtoAddNew2.Rpc_Scheme = "Y"
                    Else
                        specialseRecceiptDtoAddNew2.Rpc_Scheme = "N"
                    End If
                    If hfmenu.Value = "R" Then


                        specialseRecceiptDtoAddNew2.IsEdited = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        specialseRecceiptDtoAddNew2.IsRemoved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        specialseRecceiptDtoAddNew2.IsSaved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                    Else
                        specialseRecceiptDtoAddNew2.IsEdited = False
                        specialseRecceiptDtoAddNew2.IsRemoved = False
                        specialseRecceiptDtoAddNew2.IsSaved = False
                    End If

                    If specialseRecceiptDtoAddNew2.IsEdited Then
                        arreditd.Add(1)
                    End If
                    If specialseRecceiptDtoAddNew2.IsRemoved Then
                        arrrem.Add(1)
                    End If
                    If specialseRecceiptDtoAddNew2.IsSaved Then
                        arrsavd.Add(1)
                    End If


                    lstTokenForNewRegstn.Add(specialseRecceiptDtoAddNew2)
                    counter = counter + 1


                    If Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value)) > 0 Then

                        aasRecceiptDtoAddNew1 = New CANewRegReceiptDto()
                        aasRecceiptDtoAddNew1.slno = counter + 1

                        'conversion date string to date.

                        _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                        aasRecceiptDtoAddNew1.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                        aasRecceiptDtoAddNew1.Rpc_Cnt = counter
                        aasRecceiptDtoAddNew1.Rpc_Cacr = cmbPaymentType.SelectedValue
                        aasRecceiptDtoAddNew1.Rpc_Code = "AD"
                        aasRecceiptDtoAddNew1.Do_Code = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDtoAddNew1.sessioncode = DirectCast(rptControlCon.Items(ili).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDtoAddNew1.tokenno = DirectCast(rptControlCon.Items(ili).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value

                        vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        receiptHeaderDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            aasRecceiptDtoAddNew1.Pd_Code = adv_pd_code
                        Else
                            aasRecceiptDtoAddNew1.Pd_Code = hfadvpdcode.Value
                        End If

                        If (DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value = "" Then
                            DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden).Value = "0.00"
                        End If

                        aasRecceiptDtoAddNew1.Rpn_GroAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value)
                        decTotalAmtAllReceipts = decTotalAmtAllReceipts + Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value)
                        aasRecceiptDtoAddNew1.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                        aasRecceiptDtoAddNew1.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        aasRecceiptDtoAddNew1.Rpn_NetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalNetAmt = decTotalNetAmt + (Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value)))
                        aasRecceiptDtoAddNew1.Rpn_Refund = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew1.Rpc_Cancel = "N"

                        aasRecceiptDtoAddNew1.UserCode = hfuserCode.Value
                        aasRecceiptDtoAddNew1.Bl_Code = Me.hfBLCode.Value
                        aasRecceiptDtoAddNew1.Rpc_Patient = "N"
                        aasRecceiptDtoAddNew1.Pt_No = Me.txtPatientID.Value.Trim
                        aasRecceiptDtoAddNew1.Da_Code = ""

                        aasRecceiptDtoAddNew1.Rpn_Deduct = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew1.Rpn_Copayment = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew1.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew1.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                        aasRecceiptDtoAddNew1.Mh_Code = Me.hfmhcode.Value
                        aasRecceiptDtoAddNew1.Dc_Code = ""

                        If Not hdnschemecode.Value = "" Then
                            aasRecceiptDtoAddNew1.Rpc_Scheme = "Y"
                        Else
                            aasRecceiptDtoAddNew1.Rpc_Scheme = "N"
                        End If

                        lsvalue = DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden).Value
                        lschknum = DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden).Value
                        lsopduraton = DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden).Value
                        If hfmenu.Value = "R" Then


                            aasRecceiptDtoAddNew1.IsEdited = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            aasRecceiptDtoAddNew1.IsRemoved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            aasRecceiptDtoAddNew1.IsSaved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                        Else
                            aasRecceiptDtoAddNew1.IsEdited = False
                            aasRecceiptDtoAddNew1.IsRemoved = False
                            aasRecceiptDtoAddNew1.IsSaved = False
                        End If

                        If aasRecceiptDtoAddNew1.IsEdited Then
                            arreditd.Add(1)
                        End If
                        If aasRecceiptDtoAddNew1.IsRemoved Then
                            arrrem.Add(1)
                        End If
                        If aasRecceiptDtoAddNew1.IsSaved Then
                            arrsavd.Add(1)
                        End If

                        lstTokenForNewRegstn.Add(aasRecceiptDtoAddNew1)
                        counter = counter + 1
                    End If

                    If Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value)) > 0 Then

                        aasRecceiptDtoAddNew2 = New CANewRegReceiptDto()
                        aasRecceiptDtoAddNew2.slno = counter + 1

                        'conversion date string to date.

                        _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                        aasRecceiptDtoAddNew2.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                        aasRecceiptDtoAddNew2.Rpc_Cnt = counter
                        aasRecceiptDtoAddNew2.Rpc_Cacr = cmbPaymentType.SelectedValue
                        aasRecceiptDtoAddNew2.Rpc_Code = "SP"

                        aasRecceiptDtoAddNew2.Do_Code = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDtoAddNew2.sessioncode = DirectCast(rptControlCon.Items(ili).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDtoAddNew2.tokenno = DirectCast(rptControlCon.Items(ili).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                        aasRecceiptDtoAddNew2.roomcode = DirectCast(rptControlCon.Items(ili).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value

                        vis.DoctorCode = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                        receiptHeaderDto.Do_Code = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            aasRecceiptDtoAddNew2.Pd_Code = spl_pd_code
                        Else
                            aasRecceiptDtoAddNew2.Pd_Code = hfsplpdcode.Value
                        End If

                        If (DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value = "" Then
                            DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden).Value = "0.00"
                        End If

                        aasRecceiptDtoAddNew2.Rpn_GroAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value)
                        decTotalAmtAllReceipts = decTotalAmtAllReceipts + Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value)
                        aasRecceiptDtoAddNew2.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                        aasRecceiptDtoAddNew2.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        aasRecceiptDtoAddNew2.Rpn_NetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalNetAmt = decTotalNetAmt + (Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value)))
                        aasRecceiptDtoAddNew2.Rpn_Refund = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew2.Rpc_Cancel = "N"


                        aasRecceiptDtoAddNew2.UserCode = hfuserCode.Value
                        aasRecceiptDtoAddNew2.Bl_Code = Me.hfBLCode.Value
                        aasRecceiptDtoAddNew2.Rpc_Patient = "N"
                        aasRecceiptDtoAddNew2.Pt_No = Me.txtPatientID.Value.Trim
                        aasRecceiptDtoAddNew2.Da_Code = ""

                        aasRecceiptDtoAddNew2.Rpn_Deduct = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew2.Rpn_Copayment = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew2.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                        aasRecceiptDtoAddNew2.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                        aasRecceiptDtoAddNew2.Mh_Code = Me.hfmhcode.Value
                        aasRecceiptDtoAddNew2.Dc_Code = ""

                        If Not hdnschemecode.Value = "" Then
                            aasRecceiptDtoAddNew2.Rpc_Scheme = "Y"
                        Else
                            aasRecceiptDtoAddNew2.Rpc_Scheme = "N"
                        End If

                        If hfmenu.Value = "R" Then


                            aasRecceiptDtoAddNew2.IsEdited = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            aasRecceiptDtoAddNew2.IsRemoved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            aasRecceiptDtoAddNew2.IsSaved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                        Else
                            aasRecceiptDtoAddNew2.IsEdited = False
                            aasRecceiptDtoAddNew2.IsRemoved = False
                            aasRecceiptDtoAddNew2.IsSaved = False
                        End If

                        If aasRecceiptDtoAddNew2.IsEdited Then
                            arreditd.Add(1)
                        End If
                        If aasRecceiptDtoAddNew2.IsRemoved Then
                            arrrem.Add(1)
                        End If
                        If aasRecceiptDtoAddNew2.IsSaved Then
                            arrsavd.Add(1)
                        End If

                        lstTokenForNewRegstn.Add(aasRecceiptDtoAddNew2)
                        counter = counter + 1
                    End If
                Next

                rptControl = Nothing
                Dim rptControl1 As Repeater = RptRegistration
                Dim decTotOFAmt As Decimal
                decTotalAmtAllReceipts = Nothing
                decTotOFAmt = Nothing
                For i = 0 To RptRegistration.Items.Count - 1
                    specreceipt = New CANewRegReceiptDto()
                    specreceipt.slno = counter + 1
                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")

                    specreceipt.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                    specreceipt.Rpc_Cnt = counter
                    specreceipt.Rpc_Cacr = cmbPaymentType.SelectedValue
                    specreceipt.Rpc_Code = "RG"

                    specreceipt.Do_Code = DirectCast(rptControl1.Items(i).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    specreceipt.sessioncode = DirectCast(rptControl1.Items(i).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                    specreceipt.tokenno = DirectCast(rptControl1.Items(i).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                    specreceipt.roomcode = DirectCast(rptControl1.Items(i).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value
                    vis.DoctorCode = DirectCast(rptControl1.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                    receiptHeaderDto.Do_Code = DirectCast(rptControl1.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    If hidNewIns.Value = "Y" Then
                        specreceipt.Pd_Code = reg_pd_code
                    Else
                        specreceipt.Pd_Code = hfregpdcode.Value
                    End If

                    If txtRegRenewalAmt.Value = "" Then
                        txtRegRenewalAmt.Value = "0"
                    End If
                    specreceipt.Rpn_GroAmt = Convert.ToDecimal(txtRegRenewalAmt.Value)
                    decTotOFAmt = Convert.ToDecimal((DirectCast(rptControl1.Items(i).FindControl("hidAmount"), HtmlControls.HtmlInputHidden)).Value)
                    decTotalAmtAllReceipts = decTotalAmtAllReceipts + (Convert.ToDecimal((DirectCast(rptControl1.Items(i).FindControl("hidAmount"), HtmlControls.HtmlInputHidden)).Value))


                    specreceipt.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                    specreceipt.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    specreceipt.Rpn_NetAmt = FormatNumber(Convert.ToDecimal((specreceipt.Rpn_GroAmt - specreceipt.Rpn_DisAmt)), decimalCount, , , TriState.False).ToString.Replace(",", "")
                    decTotalNetAmt = Convert.ToDecimal((DirectCast(rptControl1.Items(i).FindControl("hidAmount"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    specreceipt.Rpn_Refund = FormatNumber("0", decimalCount)
                    specreceipt.Rpc_Cancel = "N"


                    specreceipt.UserCode = hfuserCode.Value
                    specreceipt.Bl_Code = Me.hfBLCode.Value
                    specreceipt.Rpc_Patient = "N"
                    specreceipt.Pt_No = Me.txtPatientID.Value.Trim
                    specreceipt.Da_Code = ""

                    specreceipt.Rpn_Deduct = FormatNumber("0", decimalCount)
                    specreceipt.Rpn_Copayment = FormatNumber("0", decimalCount)
                    specreceipt.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                    specreceipt.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme

                    specreceipt.Mh_Code = hfmhcode.Value
                    specreceipt.Dc_Code = ""


                    If Not hdnschemecode.Value = "" Then
                        specreceipt.Rpc_Scheme = "Y"
                    Else
                        specreceipt.Rpc_Scheme = "N"
                    End If

                    If Not hdnapptime.Value = "" Then
                        _genfun.ConvertToDate(hdnapptime.Value, dateExpr, "dd/MM/yyyy hh:mm:ss tt")
                    End If

                    If hfmenu.Value = "R" Then
                        specreceipt.IsEdited = IIf(CDbl((DirectCast(rptControl1.Items(i).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        specreceipt.IsRemoved = IIf(CDbl((DirectCast(rptControl1.Items(i).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        specreceipt.IsSaved = IIf(CDbl((DirectCast(rptControl1.Items(i).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                    Else
                        specreceipt.IsEdited = False
                        specreceipt.IsRemoved = False
                        specreceipt.IsSaved = False
                    End If

                    If specreceipt.IsEdited Then
                        arreditd.Add(1)
                    End If
                    If specreceipt.IsRemoved Then
                        arrrem.Add(1)
                    End If
                    If specreceipt.IsSaved Then
                        arrsavd.Add(1)
                    End If

                    lsreceiptlist.Add(specreceipt)
                    counter = counter + 1
                Next
                rptControl1 = Nothing




                receiptHeaderDto.Rpn_GroAmt = FormatNumber(Convert.ToDecimal(lblTotPayable.InnerText), decimalCount)
                receiptHeaderDto.Rpn_DisAmt = FormatNumber(decTotalDiscAllReceipts, decimalCount)
                receiptHeaderDto.Rpn_NetAmt = FormatNumber(lblTotPayable.InnerText, 2)
                receiptHeaderDto.Rpn_Refund = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_Collected = FormatNumber(Convert.ToDecimal(lblTotPayable.InnerText), decimalCount)

                receiptHeaderDto.Rpn_AdjPaid = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_AdjReceived = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_Balance = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_OutStand = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_TotDeduct = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_TotCoPayment = FormatNumber("0", decimalCount)
                receiptHeaderDto.Rpn_PtPayable = FormatNumber((Convert.ToDecimal(lblTotPayable.InnerText)), decimalCount)
                receiptHeaderDto.Rpn_Credit = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Cash = FormatNumber((Convert.ToDecimal(lblTotPayable.InnerText)), decimalCount)
                receiptHeaderDto.Rpn_Cheque = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Card = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_CollectedCash = FormatNumber((Convert.ToDecimal(lblTotPayable.InnerText)), decimalCount)
                receiptHeaderDto.Rpn_BalanceCashReturn = FormatNumber("0", decimalCount)
                If arreditd.Count > 0 Then
                    receiptHeaderDto.IsEdited = True
                Else
                    receiptHeaderDto.IsEdited = False
                End If
                If arrrem.Count > 0 Then
                    receiptHeaderDto.IsRemoved = True
                Else
                    receiptHeaderDto.IsRemoved = False
                End If
                If arrsavd.Count > 0 Then
                    receiptHeaderDto.IsSaved = True
                End If
            End If
            vis.VisitDate = DateTime.Now
            vis.PatientNo = Request("ptno")
            vis.EmergencyVisit = OPtImedte.Checked
            vis.TriageCat = hdnTriage.Value
            vis.MLC = Me.chkMLC.Checked
            vis.MLC = Me.chkMLCForPatient.Checked

            vis.HospitalCode = Session("HoCode")
            vis.UserCode = Session("UserCode")
            vis.cn_Code = Session("CACounterCode")
            vis.vsc_Type = cmbChartFor.SelectedValue
            vis.vsc_Machine = System.Net.Dns.GetHostName
            vis.vsc_OsUser = System.Environment.UserName
            vis.vsc_Module = "CA"
            vis.vsc_InHouse = "N"
            vis.VSC_WHOBROUGHT = txtWhoBrought.Value
            If sparesteracc.Length > 0 Then

                vis.NewInsurance = False
                vis.InsuranceNo = sparesteracc
                vis.SchemeCode = spescirty

            Else
                vis.InsuranceNo = ""
                vis.SchemeCode = spescirty
            End If

            Dim iAptID As String
            iAptID = Request("bkslno")
            If iAptID = "Nothing" Then
                vis.App_BkSlno = 0
            End If
            If Len(Request("bkslno")) > 0 Then
                vis.App_BkSlno = Val(Request("bkslno"))
            End If

            vis.pt_No = txtPatientID.Value
            'receipt Details//
            _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")
            receiptHeaderDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
            receiptHeaderDto.Rpc_Cacr = cmbPaymentType.SelectedValue
            receiptHeaderDto.Rpc_Ent = "N"
            receiptHeaderDto.Cn_Code = hfopdcCode.Value
            receiptHeaderDto.Pt_No = txtPatientID.Value
            receiptHeaderDto.Ptc_Name = txtFirstName.Value
            receiptHeaderDto.MultiHospitalCode = ""
            receiptHeaderDto.Pd_Code = hfopdcCode.Value
            receiptHeaderDto.Us_Code = Session("UserCode")
            receiptHeaderDto.Rpc_Cancel = ""
            receiptHeaderDto.Rpc_Cancel = "N"

            receiptHeaderDto.Bl_Code = hfBLCode.Value
            receiptHeaderDto.Do_Code = "'"
            receiptHeaderDto.Rpc_Patient = "N"
            receiptHeaderDto.Rpc_Code = "RG"
            vis.DoctorCode = DirectCast(Me.RptRegistration.Items(Me.RptRegistration.Items.Count - 1).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
            receiptHeaderDto.Do_Code = DirectCast(Me.RptRegistration.Items(Me.RptRegistration.Items.Count - 1).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
            receiptHeaderDto.Rpc_FinYear = settingsBll.GetFinancialYear(DateTime.Now.Date)

            dtPatientCode = caNewRegBal.GetPatientCode(Me.hfopdcCode.Value)

            Dim lopbappoint As Decimal = Nothing
            Dim lsadvfee As Decimal = Nothing
            Dim lsregfee As Decimal = Nothing

            dtOPFees = caNewRegBal.GetOPFeeDetails(Me.hfmhcode.Value)

            If dtOPFees.Rows.Count > 0 Then
                If Not dtOPFees.Rows(0).Item("opn_regfee").ToString = "" Then
                    lopbappoint = CDec(dtOPFees.Rows(0).Item("opn_regfee").ToString)
                End If

                If Not dtOPFees.Rows(0).Item("opn_splfee").ToString = "" Then
                    lsregfee = CDec(dtOPFees.Rows(0).Item("opn_splfee").ToString)
                End If

                If Not dtOPFees.Rows(0).Item("opn_advfee").ToString = "" Then
                    lsadvfee = CDec(dtOPFees.Rows(0).Item("opn_advfee").ToString)
                End If
            End If

            receiptHeaderDto.Rpc_CollPrint = "Y"

            receiptHeaderDto.Rpc_CashType = "Y"

            receiptHeaderDto.Rpc_Name = ""
            receiptHeaderDto.Rpc_AccNo = ""

            _genfun.ConvertToDate(dateChkString, billDate, "dd/MM/yyyy")
            receiptHeaderDto.Rpd_ExpiryDate = billDate
            _genfun.ConvertToDate(dateString, billDate, "dd/MM/yyyy")
            receiptHeaderDto.Rpd_ChqDate = billDate
            receiptHeaderDto.Sa_Code = cmbtitle.SelectedValue
            receiptHeaderDto.Ins_SlNo = ""

            receiptHeaderDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme

            receiptHeaderDto.Rpc_EmpCode = ""
            receiptHeaderDto.Rpc_CardNo = ""
            receiptHeaderDto.Rpc_CardName = ""

            receiptHeaderDto.Mh_Code = Me.hfmhcode.Value

            receiptHeaderDto.Rpc_Machine = System.Net.Dns.GetHostName
            receiptHeaderDto.Rpc_OsUser = System.Environment.UserName
            receiptHeaderDto.Rpc_Module = "CA"
            receiptHeaderDto.Rpc_InHouse = "N"
            receiptHeaderDto.Rpc_OpdCode = Me.hfopdcCode.Value
            receiptHeaderDto.Rpc_CardAppCode = ""
            receiptHeaderDto.Rpc_CcAuthCode = ""
            receiptHeaderDto.Rpc_FinYear = settingsBll.GetFinancialYear(DateTime.Now.Date)
            receiptHeaderDto.Da_Code = ""
            receiptHeaderDto.Dc_Code = ""

            receiptHeaderDto.MultiHospitalCode = Me.hfmhcode.Value


            receiptHeaderDto.firstname = txtFirstName.Value
            receiptHeaderDto.UserCode = Session("UserCode").ToString
            receiptHeaderDto.Cn_Code = Me.hfoucode.Value

            receiptHeaderDto.Rpc_Type = "O"
            receiptHeaderDto.Bl_Code = Me.hfBLCode.Value
            receiptHeaderDto.Rpc_OpdCode = Me.hfopdcCode.Value
            receiptHeaderDto.emergency = "N"

            If cmbPaymentType.SelectedValue = "O" Then
                receiptHeaderDto.Rpc_CashType = "N"
                receiptHeaderDto.Rpn_CollectedCash = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Cash = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Collected = FormatNumber(0, decimalCount)
            ElseIf cmbPaymentType.SelectedValue = "C" Then
                receiptHeaderDto.Rpc_CashType = ""
                receiptHeaderDto.Rpn_CollectedCash = FormatNumber(lblTotPayable.InnerText, decimalCount)
                receiptHeaderDto.Rpn_Cash = FormatNumber(lblTotPayable.InnerText, decimalCount)
                receiptHeaderDto.Rpn_Collected = FormatNumber(0, decimalCount)

                _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")

                receiptHeaderDto.rpd_colldate = billDate & " " & TimeOfDay.ToString("hh:mm:ss tt")
                receiptHeaderDto.rpc_colluscode = Session("UserCode")
            ElseIf cmbPaymentType.SelectedValue = "M" Then
                receiptHeaderDto.Rpc_CashType = ""
                receiptHeaderDto.Rpn_CollectedCash = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Cash = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Collected = FormatNumber(0, decimalCount)
            ElseIf cmbPaymentType.SelectedValue = "R" Then
                receiptHeaderDto.Rpc_CashType = ""
                receiptHeaderDto.Rpn_CollectedCash = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Cash = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Collected = FormatNumber(0, decimalCount)
                receiptHeaderDto.Rpn_Credit = FormatNumber(lblTotPayable.InnerText, decimalCount)
            End If

            bSavedVisit = False
            With vis
                vis.vsc_Type = cmbChartFor.SelectedValue
            End With
            With receiptHeaderDto
                receiptHeaderDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                receiptHeaderDto.Sc_Code = hdnschemecode.Value
                vis.SchemeCode = hdnschemecode.Value
                .PUN_SLNO = hdPunslno.Value
                .APBK_BKSLNO = hdnbkslno.Value
            End With
            Dim sportal As String = ""
            sportal = caNewRegBal.Getportalsettings(Session("HoCode"))
            receiptHeaderDto.IsPortalRegistration = sportal

            If hfmenu.Value = "R" Then
                _patientDto.Ptc_Patient = "N"
                If Not IsNothing(_patientDto) Then
                    If hidNewIns.Value = "Y" Then
                        _patientDto = GetPatientDto()
                        If IsNothing(_patientDto) Then Return False
                        vis.NewInsurance = True
                        vis.PatientNo = _patientDto.PtNo
                        _patientDto.ptnTotal = receiptHeaderDto.Rpn_CollectedCash
                        bSavedVisit = caNewRegBal.SaveVisit(vis, True, _patientDto, lstTokenForNewRegstn, receiptHeaderDto, lsreceiptlist)
                        hdnrpcslno.Value = receiptHeaderDto.Rpc_SlNo
                    Else
                        vis.HospitalCode = lsreceiptlist(0).Mh_Code
                        vis.mh_Code = lsreceiptlist(0).Mh_Code
                        receiptHeaderDto.Mh_Code = lsreceiptlist(0).Mh_Code
                        bSavedVisit = caNewRegBal.SaveVisit(vis, True, _patientDto, lstTokenForNewRegstn, receiptHeaderDto, lsreceiptlist)
                        hdnrpcslno.Value = receiptHeaderDto.Rpc_SlNo
                    End If

                    If bSavedVisit Then
                        GeneratePatientNo()

                        _genfun.RunScript(Me, "ShowSuccess();", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        cmbtitle.Focus()

                    End If

                Else
                    Return False
                End If
            Else
                If hidNewIns.Value = "Y" Then
                    _patientDto.PatientType = cmbPatientType.SelectedValue
                    _patientDto.Ptc_Type = cmbPaymentType.SelectedValue
                    vis.vsc_Type = cmbChartFor.SelectedValue
                    receiptHeaderDto.Rpc_Cacr = cmbPaymentType.SelectedValue

                    vis.NewInsurance = True
                    Me.hfPatientID.Value = _patientDto.PtNo
                    vis.PatientNo = _patientDto.PtNo
                    _patientDto.ptnTotal = receiptHeaderDto.Rpn_CollectedCash

                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")
                    vis.VisitDate = billDate
                    vis.isseparatebill = hdnisseparate.Value
                    bSavedVisit = caNewRegBal.SaveVisit(vis, True, _patientDto, lstTokenForNewRegstn, receiptHeaderDto, lsreceiptlist)
                    hdnrpcslno.Value = receiptHeaderDto.Rpc_SlNo
                Else
                    receiptHeaderDto.Rpd_ChqDate = dateString
                    receiptHeaderDto.Rpd_ExpiryDate = dateChkString
                    _patientDto.ptnTotal = receiptHeaderDto.Rpn_Collected
                    vis.HospitalCode = lsreceiptlist(0).Mh_Code
                    vis.mh_Code = lsreceiptlist(0).Mh_Code
                    receiptHeaderDto.Mh_Code = lsreceiptlist(0).Mh_Code
                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")
                    vis.VisitDate = billDate
                    vis.isseparatebill = hdnisseparate.Value
                    bSavedVisit = caNewRegBal.SaveVisit(vis, True, _patientDto, lstTokenForNewRegstn, receiptHeaderDto, lsreceiptlist)
                    hdnrpcslno.Value = receiptHeaderDto.Rpc_SlNo
                End If
                If bSavedVisit Then
                    txtPatientID.Value = ""
                    _genfun.RunScript(Me, "ShowSuccess();", False)
                    _genfun.RunScript(Me, "SetDateFormat();", False)
                    If Request("bkslno") <> "" And Request("From") = "Appointment" Then
                        _genfun.RunScript(Me, "  window.parent.$('#AppointmentDiv').dialog('close');", False)
                    End If
                End If

            End If
            If Not bSavedVisit Then Return False
            vis = Nothing
            receiptHeaderDto = Nothing

            ClearPatientDetails()
            txtPatientID.Value = String.Empty
            If hfmenu.Value = "R" Then
                GeneratePatientNo()
            End If
            Return True
        Catch ex As Exception
            RunScript("ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
            txtPatientID.Value = ""
            ClearPatientDetails()
            Return False
        End Try
    End Function
#End Region

#End Region

End Class
