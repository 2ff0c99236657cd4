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

    ''' <summary>
    ''' Validates the registration form, turns the doctor rows in RptRegistration into two receipt
    ''' lists plus a receipt header and a visit DTO, and passes them all to
    ''' CANewRegistrationBLL.SaveVisit. It returns False when a required field is missing, when the
    ''' save reports failure, or when any exception is raised; the Catch block shows the message and
    ''' clears the patient fields. It returns True only after a successful save followed by the page
    ''' reset at the end.
    ''' </summary>
    Private Function SaveVisit() As Boolean

        Dim lstTokenForNewRegstn As List(Of CANewRegReceiptDto)
        Dim lsreceiptlist As List(Of CANewRegReceiptDto)
        Dim caNewRegBal As New Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL
        Dim dtOPFees As DataTable
        Dim dateExpr As DateTime
        Dim lsinsuranceno As String = ""
        Dim arreditd, arrsavd, arrrem As New ArrayList
        Dim settingsBll As New SettingsBLL()
        Dim dtPatientCode As DataTable
        Dim lsschemecode As String = ""
        Dim lsvalue, lschknum, lsopduraton As String
        Dim dateChkString As String = Nothing
        Dim dateString As String = Nothing
        ' Both strings are later parsed with the "dd/MM/yyyy" pattern into billDate for the
        ' header's expiry and cheque dates. In one save path they are instead assigned to the
        ' header as the raw strings.
        dateChkString = "30/12/9999"
        dateString = "30/12/9999"
        Dim regReceiptDto As CANewRegReceiptDto
        Dim mlcAdvReceiptDto As CANewRegReceiptDto
        Dim ili As Integer
        Dim splReceiptDto As CANewRegReceiptDto
        Dim consultReceiptDto As CANewRegReceiptDto
        Dim visitReceiptDto As CANewRegReceiptDto
        Dim receiptHeaderDto As CANewRegReceiptDto
        Dim decTotalNetAmt As Decimal
        Dim counter As Integer
        Dim decTotalAmtAllReceipts As Decimal
        Dim decTotalDiscAllReceipts As Decimal
        Dim dtPatientRegDetails As DataTable
        Dim vis As CANewRegVisitDto
        Dim bSavedVisit As Boolean

        Try


            ' The visible patient number is copied into the hidden field before any validation, so
            ' the hidden value changes even when a check below returns False.
            Me.hfPatientID.Value = Me.txtPatientID.Value
            ' Only when hfmenu is "R" is the first name required. The mobile number is copied onto
            ' the shared _patientDto only when the first name is present and the mobile is not
            ' blank, because the ElseIf runs only after the first-name check passes.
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
            ' At least one doctor row is required. The code below reads Items(0) and Items(Count -
            ' 1) of the repeater and lsreceiptlist(0) with no further checks, so it depends on
            ' this early return for an empty repeater.
            If RptRegistration.Items.Count = 0 Then
                RunScript("ShowError('Warning','Please select doctor.');", False)
                RptRegistration.Focus()
                Return False
            End If

            ' The date of birth is required unless hdnautodob holds exactly "N". An empty value or
            ' any other value keeps the check on.
            If hdnautodob.Value <> "N" Then
                If txtDOB.Value = "" Then
                    RunScript("ShowError('Warning','Please enter the Date of Birth.');", False)
                    Me.txtDOB.Focus()
                    Return False
                End If
            End If

            ' When hidNewIns is "Y", the six product codes used on the receipt rows are loaded
            ' from the first row of GetPatientRegistrationDetails into page-level fields. If the
            ' table is empty, those fields keep whatever they held before. When hidNewIns is not
            ' "Y", every receipt takes its code from the matching hidden field instead.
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
            ' Two lists are built. lstTokenForNewRegstn gets the RG, ML, CN, AD and SP rows from
            ' the first pass, and lsreceiptlist gets one RG row per doctor from the second pass.
            ' Both are passed to SaveVisit together.
            lsreceiptlist = New List(Of CANewRegReceiptDto)

            ' Assigning Nothing to a Decimal sets it to zero, so all three totals start at 0.
            decTotalNetAmt = Nothing
            decTotalAmtAllReceipts = Nothing
            decTotalDiscAllReceipts = Nothing


            ' counter numbers the receipts in the order they are added. Each receipt stores
            ' counter in Rpc_Cnt and counter + 1 in slno, except the first RG row, which stores
            ' counter in both. Example: RG gets slno 1 and Rpc_Cnt 1, an ML row then gets slno 3
            ' and Rpc_Cnt 2, and the first CN row gets slno 4 and Rpc_Cnt 3.
            counter = 1

            vis = New CANewRegVisitDto
            receiptHeaderDto = New CANewRegReceiptDto

            ' For hfmenu "R", GeneratePatientNo runs here, before any receipt reads
            ' txtPatientID.Value for its Pt_No. It is called again after a successful save and
            ' once more at the end.
            If hfmenu.Value = "R" Then
                GeneratePatientNo()
            End If


            lstTokenForNewRegstn.Clear()

            ' This condition is always true here, because an empty repeater has already returned
            ' False. rptControl is only another reference to RptRegistration, and its Items(0)
            ' reads pick the first doctor row.
            If RptRegistration.Items.Count > 0 Then
                Dim rptControl As Repeater = RptRegistration
                regReceiptDto = New CANewRegReceiptDto()
                If hfmenu.Value = "R" Then
                    If Convert.ToDouble(IIf(Not Me.txtRegRenewalAmt.Value = "", txtRegRenewalAmt.Value, "0")) <> 0 Then
                        regReceiptDto.slno = counter

                        ' billDate is a page-level variable reused as scratch by every
                        ' ConvertToDate call in this method, so each use has to come right after
                        ' its own conversion. Rpd_Date joins its string form with the server's
                        ' current time of day, for example a date followed by "3:05:07 PM".
                        _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")
                        regReceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                        regReceiptDto.Rpc_Cnt = counter
                        regReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                        regReceiptDto.Rpc_Code = "RG"

                        ' The RG and ML receipts take the doctor, session, token and room from the
                        ' first repeater row only, however many rows there are.
                        regReceiptDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        regReceiptDto.sessioncode = DirectCast(rptControl.Items(0).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                        regReceiptDto.tokenno = DirectCast(rptControl.Items(0).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                        regReceiptDto.roomcode = DirectCast(rptControl.Items(0).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value

                        ' New-insurance saves use the code loaded from
                        ' GetPatientRegistrationDetails, and all other saves use the code held in
                        ' the hidden field. The same choice is repeated for each receipt kind,
                        ' each with its own pair of codes.
                        If hidNewIns.Value = "Y" Then
                            regReceiptDto.Pd_Code = reg_pd_code
                        Else
                            regReceiptDto.Pd_Code = hfregpdcode.Value
                        End If


                        regReceiptDto.Rpn_GroAmt = Convert.ToDecimal(txtRegRenewalAmt.Value)
                        ' The running gross total starts here from the registration amount.
                        decTotalAmtAllReceipts = regReceiptDto.Rpn_GroAmt
                        ' FormatNumber returns a string with decimalCount digits after the point.
                        ' With decimalCount 2, FormatNumber("0", 2) gives "0.00", which is
                        ' converted again when it is stored on the DTO.
                        regReceiptDto.Rpn_DisPerc = FormatNumber("0", decimalCount)
                        regReceiptDto.Rpn_DisAmt = FormatNumber("0", decimalCount)
                        decTotalDiscAllReceipts = FormatNumber("0", decimalCount)
                        ' The net amount is the gross minus the zero discount, formatted without
                        ' digit grouping and with commas stripped. Example: a gross of 1500 with
                        ' decimalCount 2 gives "1500.00".
                        regReceiptDto.Rpn_NetAmt = FormatNumber((decTotalAmtAllReceipts - regReceiptDto.Rpn_DisAmt), decimalCount, , , TriState.False).Replace(",", "")
                        regReceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                        regReceiptDto.Rpc_Cancel = "N"

                        regReceiptDto.UserCode = hfuserCode.Value
                        regReceiptDto.Bl_Code = Me.hfBLCode.Value
                        regReceiptDto.Rpc_Patient = "N"
                        regReceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                        regReceiptDto.Da_Code = ""
                        regReceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                        regReceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                        regReceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                        ' Rpc_Scheme is first copied from the header and then replaced by the
                        ' hdnschemecode check just below. The row flag is therefore "Y" only when
                        ' a scheme code is present, and "N" otherwise.
                        regReceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme

                        regReceiptDto.Mh_Code = Me.hfmhcode.Value
                        regReceiptDto.Dc_Code = ""

                        If Not hdnschemecode.Value = "" Then
                            regReceiptDto.Rpc_Scheme = "Y"
                        Else
                            regReceiptDto.Rpc_Scheme = "N"
                        End If

                        ' vis.DoctorCode and receiptHeaderDto.Do_Code are set again in every
                        ' branch below. Both are finally replaced by the doctor of the last
                        ' repeater row before the save, so these assignments do not decide the
                        ' saved values.
                        vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        receiptHeaderDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                        ' The RG and ML receipts of this pass are never marked as edited, removed
                        ' or saved. The per-row receipts below take these flags from hidden fields
                        ' instead.
                        regReceiptDto.IsEdited = False
                        regReceiptDto.IsRemoved = False
                        regReceiptDto.IsSaved = False

                        lstTokenForNewRegstn.Add(regReceiptDto)
                        counter = counter + 1
                    End If
                End If
                ' The ML receipt needs both the checkbox and a positive amount. VB's And evaluates
                ' both sides, so the amount box is parsed even when the checkbox is clear. A blank
                ' box counts as 0, and non-numeric text throws into the Catch block.
                If chkMLCForPatient.Checked And (Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)) > 0) Then
                    mlcAdvReceiptDto = New CANewRegReceiptDto()
                    mlcAdvReceiptDto.slno = counter + 1

                    'conversion date string to date.

                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                    mlcAdvReceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                    mlcAdvReceiptDto.Rpc_Cnt = counter
                    mlcAdvReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                    mlcAdvReceiptDto.Rpc_Code = "ML"
                    mlcAdvReceiptDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    mlcAdvReceiptDto.sessioncode = DirectCast(rptControl.Items(0).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                    mlcAdvReceiptDto.tokenno = DirectCast(rptControl.Items(0).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value

                    mlcAdvReceiptDto.roomcode = DirectCast(rptControl.Items(0).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value
                    vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                    receiptHeaderDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                    If hidNewIns.Value = "Y" Then
                        mlcAdvReceiptDto.Pd_Code = mlc_pd_code
                    Else
                        mlcAdvReceiptDto.Pd_Code = hfmlcpdcode.Value
                    End If

                    If txtMLCAmount.Value = "" Then
                        txtMLCAmount.Value = "0"
                    End If


                    mlcAdvReceiptDto.Rpn_GroAmt = Convert.ToDecimal(txtMLCAmount.Value)
                    decTotalAmtAllReceipts = mlcAdvReceiptDto.Rpn_GroAmt
                    mlcAdvReceiptDto.Rpn_DisPerc = FormatNumber("0", decimalCount)
                    mlcAdvReceiptDto.Rpn_DisAmt = FormatNumber("0", decimalCount)
                    decTotalDiscAllReceipts = FormatNumber("0", decimalCount)
                    ' Example: an ML amount of 250 with a zero discount and decimalCount 2 gives a
                    ' net of "250.00".
                    mlcAdvReceiptDto.Rpn_NetAmt = FormatNumber(mlcAdvReceiptDto.Rpn_GroAmt - mlcAdvReceiptDto.Rpn_DisAmt, decimalCount, , , TriState.False).Replace(",", "")
                    mlcAdvReceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                    mlcAdvReceiptDto.Rpc_Cancel = "N"


                    mlcAdvReceiptDto.UserCode = hfuserCode.Value
                    mlcAdvReceiptDto.Bl_Code = Me.hfBLCode.Value
                    mlcAdvReceiptDto.Rpc_Patient = "N"
                    mlcAdvReceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                    mlcAdvReceiptDto.Da_Code = ""

                    mlcAdvReceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                    mlcAdvReceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                    mlcAdvReceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                    mlcAdvReceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                    mlcAdvReceiptDto.Mh_Code = Me.hfmhcode.Value
                    mlcAdvReceiptDto.Dc_Code = ""

                    If Not hdnschemecode.Value = "" Then
                        mlcAdvReceiptDto.Rpc_Scheme = "Y"
                    Else
                        mlcAdvReceiptDto.Rpc_Scheme = "N"
                    End If

                    mlcAdvReceiptDto.IsEdited = False
                    mlcAdvReceiptDto.IsRemoved = False
                    mlcAdvReceiptDto.IsSaved = False

                    lstTokenForNewRegstn.Add(mlcAdvReceiptDto)
                    counter = counter + 1
                End If
                ' Each doctor row always gets a CN receipt. It then gets an AD receipt if its
                ' hidAdvFee is above zero, and then an SP receipt if its hidSpecialFee is above
                ' zero, appended in that order. Example: two rows where only the second has an
                ' advance fee give CN, CN, AD.
                For ili = 0 To RptRegistration.Items.Count - 1

                    Dim rptControlCon As Repeater = RptRegistration
                    consultReceiptDto = New CANewRegReceiptDto()
                    consultReceiptDto.slno = counter + 1

                    'conversion date string to date.

                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                    consultReceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                    consultReceiptDto.Rpc_Cnt = counter
                    consultReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                    consultReceiptDto.Rpc_Code = "CN"
                    ' Unlike the RG and ML rows, these receipts take the doctor, session and token
                    ' from the current row ili.
                    consultReceiptDto.Do_Code = (DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value)
                    consultReceiptDto.sessioncode = DirectCast(rptControlCon.Items(ili).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                    consultReceiptDto.tokenno = DirectCast(rptControlCon.Items(ili).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                    vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    receiptHeaderDto.Do_Code = (DirectCast(rptControlCon.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value)
                    If hidNewIns.Value = "Y" Then
                        consultReceiptDto.Pd_Code = con_pd_code
                    Else
                        consultReceiptDto.Pd_Code = hfconpdcode.Value
                    End If

                    ' A blank consultation fee is written back into the hidden field as "0.00".
                    ' This lets the Convert.ToDecimal reads below parse it, and the page keeps the
                    ' zero after the postback.
                    If (DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value = "" Then
                        DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden).Value = "0.00"
                    End If

                    consultReceiptDto.Rpn_GroAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value)
                    decTotalAmtAllReceipts = decTotalAmtAllReceipts + Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value)
                    ' The CN, AD and SP receipts of one row all use that row's hidDisPerc and
                    ' hidDisAmt, and a blank value counts as 0. IIf evaluates both branches, but
                    ' both are plain strings here, so that causes no side effect.
                    consultReceiptDto.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                    consultReceiptDto.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    ' The net amount is the fee minus the discount amount, computed as a Decimal
                    ' without formatting. Example: a fee of 500 with hidDisAmt 50 gives 450.
                    consultReceiptDto.Rpn_NetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    ' decTotalNetAmt is reset for each row to that row's consultation net, and the
                    ' AD and SP branches then add their nets to it.
                    decTotalNetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidConsultFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    consultReceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                    consultReceiptDto.Rpc_Cancel = "N"

                    consultReceiptDto.UserCode = hfuserCode.Value
                    consultReceiptDto.Bl_Code = Me.hfBLCode.Value
                    consultReceiptDto.Rpc_Patient = "N"
                    consultReceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                    consultReceiptDto.Da_Code = ""

                    consultReceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                    consultReceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                    consultReceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                    consultReceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                    consultReceiptDto.Mh_Code = Me.hfmhcode.Value
                    consultReceiptDto.Dc_Code = ""

                    If Not hdnschemecode.Value = "" Then
                        consultReceiptDto.Rpc_Scheme = "Y"
                    Else
                        consultReceiptDto.Rpc_Scheme = "N"
                    End If
                    If hfmenu.Value = "R" Then


                        ' For hfmenu "R", the flags come from the row's hidden fields. hidEditd
                        ' and hidRemovd are true only when they equal 1, and hidSavd is true for
                        ' any value other than 0. A blank or non-numeric value makes CDbl throw,
                        ' which ends the save in the Catch block. For other menus all three flags
                        ' are set to False.
                        consultReceiptDto.IsEdited = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        consultReceiptDto.IsRemoved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        consultReceiptDto.IsSaved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                    Else
                        consultReceiptDto.IsEdited = False
                        consultReceiptDto.IsRemoved = False
                        consultReceiptDto.IsSaved = False
                    End If

                    ' The three ArrayLists only collect a marker for each flagged receipt. Only
                    ' their counts are read, to set the header's flags after both passes.
                    If consultReceiptDto.IsEdited Then
                        arreditd.Add(1)
                    End If
                    If consultReceiptDto.IsRemoved Then
                        arrrem.Add(1)
                    End If
                    If consultReceiptDto.IsSaved Then
                        arrsavd.Add(1)
                    End If


                    lstTokenForNewRegstn.Add(consultReceiptDto)
                    counter = counter + 1


                    ' An advance receipt is created only for a positive fee; a blank fee counts as
                    ' 0, so it produces no AD row. The receipt reuses the mlcAdvReceiptDto
                    ' variable, but its "AD" code and its own product code set it apart from the
                    ' ML receipt.
                    If Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value)) > 0 Then

                        mlcAdvReceiptDto = New CANewRegReceiptDto()
                        mlcAdvReceiptDto.slno = counter + 1

                        'conversion date string to date.

                        _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                        mlcAdvReceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                        mlcAdvReceiptDto.Rpc_Cnt = counter
                        mlcAdvReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                        mlcAdvReceiptDto.Rpc_Code = "AD"
                        mlcAdvReceiptDto.Do_Code = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        mlcAdvReceiptDto.sessioncode = DirectCast(rptControlCon.Items(ili).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                        mlcAdvReceiptDto.tokenno = DirectCast(rptControlCon.Items(ili).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value

                        vis.DoctorCode = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        receiptHeaderDto.Do_Code = DirectCast(rptControl.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            mlcAdvReceiptDto.Pd_Code = adv_pd_code
                        Else
                            mlcAdvReceiptDto.Pd_Code = hfadvpdcode.Value
                        End If

                        If (DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value = "" Then
                            DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden).Value = "0.00"
                        End If

                        mlcAdvReceiptDto.Rpn_GroAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value)
                        decTotalAmtAllReceipts = decTotalAmtAllReceipts + Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value)
                        mlcAdvReceiptDto.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                        mlcAdvReceiptDto.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        mlcAdvReceiptDto.Rpn_NetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        ' The advance net is added to the row's running net. Example: a
                        ' consultation fee of 500 and an advance of 200, each less a hidDisAmt of
                        ' 50, give decTotalNetAmt 450 + 150 = 600.
                        decTotalNetAmt = decTotalNetAmt + (Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidAdvFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value)))
                        mlcAdvReceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                        mlcAdvReceiptDto.Rpc_Cancel = "N"

                        mlcAdvReceiptDto.UserCode = hfuserCode.Value
                        mlcAdvReceiptDto.Bl_Code = Me.hfBLCode.Value
                        mlcAdvReceiptDto.Rpc_Patient = "N"
                        mlcAdvReceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                        mlcAdvReceiptDto.Da_Code = ""

                        mlcAdvReceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                        mlcAdvReceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                        mlcAdvReceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                        mlcAdvReceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                        mlcAdvReceiptDto.Mh_Code = Me.hfmhcode.Value
                        mlcAdvReceiptDto.Dc_Code = ""

                        If Not hdnschemecode.Value = "" Then
                            mlcAdvReceiptDto.Rpc_Scheme = "Y"
                        Else
                            mlcAdvReceiptDto.Rpc_Scheme = "N"
                        End If

                        lsvalue = DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden).Value
                        lschknum = DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden).Value
                        lsopduraton = DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden).Value
                        If hfmenu.Value = "R" Then


                            mlcAdvReceiptDto.IsEdited = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            mlcAdvReceiptDto.IsRemoved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            mlcAdvReceiptDto.IsSaved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                        Else
                            mlcAdvReceiptDto.IsEdited = False
                            mlcAdvReceiptDto.IsRemoved = False
                            mlcAdvReceiptDto.IsSaved = False
                        End If

                        If mlcAdvReceiptDto.IsEdited Then
                            arreditd.Add(1)
                        End If
                        If mlcAdvReceiptDto.IsRemoved Then
                            arrrem.Add(1)
                        End If
                        If mlcAdvReceiptDto.IsSaved Then
                            arrsavd.Add(1)
                        End If

                        lstTokenForNewRegstn.Add(mlcAdvReceiptDto)
                        counter = counter + 1
                    End If

                    ' SP receipts follow the same pattern, using hidSpecialFee and the special
                    ' product code. Unlike CN and AD, the SP branch also sets roomcode, and it
                    ' points vis.DoctorCode and the header's Do_Code at the current row.
                    If Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value)) > 0 Then

                        splReceiptDto = New CANewRegReceiptDto()
                        splReceiptDto.slno = counter + 1

                        'conversion date string to date.

                        _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")


                        splReceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                        splReceiptDto.Rpc_Cnt = counter
                        splReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                        splReceiptDto.Rpc_Code = "SP"

                        splReceiptDto.Do_Code = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        splReceiptDto.sessioncode = DirectCast(rptControlCon.Items(ili).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                        splReceiptDto.tokenno = DirectCast(rptControlCon.Items(ili).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                        splReceiptDto.roomcode = DirectCast(rptControlCon.Items(ili).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value

                        vis.DoctorCode = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                        receiptHeaderDto.Do_Code = DirectCast(rptControlCon.Items(ili).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            splReceiptDto.Pd_Code = spl_pd_code
                        Else
                            splReceiptDto.Pd_Code = hfsplpdcode.Value
                        End If

                        If (DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value = "" Then
                            DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden).Value = "0.00"
                        End If

                        splReceiptDto.Rpn_GroAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value)
                        decTotalAmtAllReceipts = decTotalAmtAllReceipts + Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value)
                        splReceiptDto.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                        splReceiptDto.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        splReceiptDto.Rpn_NetAmt = Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                        decTotalNetAmt = decTotalNetAmt + (Convert.ToDecimal((DirectCast(rptControlCon.Items(ili).FindControl("hidSpecialFee"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControlCon.Items(ili).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value)))
                        splReceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                        splReceiptDto.Rpc_Cancel = "N"


                        splReceiptDto.UserCode = hfuserCode.Value
                        splReceiptDto.Bl_Code = Me.hfBLCode.Value
                        splReceiptDto.Rpc_Patient = "N"
                        splReceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                        splReceiptDto.Da_Code = ""

                        splReceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                        splReceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                        splReceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                        splReceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme


                        splReceiptDto.Mh_Code = Me.hfmhcode.Value
                        splReceiptDto.Dc_Code = ""

                        If Not hdnschemecode.Value = "" Then
                            splReceiptDto.Rpc_Scheme = "Y"
                        Else
                            splReceiptDto.Rpc_Scheme = "N"
                        End If

                        If hfmenu.Value = "R" Then


                            splReceiptDto.IsEdited = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            splReceiptDto.IsRemoved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                            splReceiptDto.IsSaved = IIf(CDbl((DirectCast(rptControlCon.Items(ili).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                        Else
                            splReceiptDto.IsEdited = False
                            splReceiptDto.IsRemoved = False
                            splReceiptDto.IsSaved = False
                        End If

                        If splReceiptDto.IsEdited Then
                            arreditd.Add(1)
                        End If
                        If splReceiptDto.IsRemoved Then
                            arrrem.Add(1)
                        End If
                        If splReceiptDto.IsSaved Then
                            arrsavd.Add(1)
                        End If

                        lstTokenForNewRegstn.Add(splReceiptDto)
                        counter = counter + 1
                    End If
                Next

                ' A second pass over the same rows builds the RG receipts for lsreceiptlist, one
                ' per doctor row. The gross total is reset to zero here and rebuilt from
                ' hidAmount. The discount total is not reset, so it keeps adding to the sum left
                ' by the first pass.
                rptControl = Nothing
                Dim rptControl1 As Repeater = RptRegistration
                Dim decTotOFAmt As Decimal
                decTotalAmtAllReceipts = Nothing
                decTotOFAmt = Nothing
                For i = 0 To RptRegistration.Items.Count - 1
                    visitReceiptDto = New CANewRegReceiptDto()
                    visitReceiptDto.slno = counter + 1
                    _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")

                    visitReceiptDto.Rpd_Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                    visitReceiptDto.Rpc_Cnt = counter
                    visitReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                    visitReceiptDto.Rpc_Code = "RG"

                    visitReceiptDto.Do_Code = DirectCast(rptControl1.Items(i).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    visitReceiptDto.sessioncode = DirectCast(rptControl1.Items(i).FindControl("hidSessionCode"), HtmlControls.HtmlInputHidden).Value
                    visitReceiptDto.tokenno = DirectCast(rptControl1.Items(i).FindControl("hidToken"), HtmlControls.HtmlInputHidden).Value
                    visitReceiptDto.roomcode = DirectCast(rptControl1.Items(i).FindControl("hidConRoomCode"), HtmlControls.HtmlInputHidden).Value
                    vis.DoctorCode = DirectCast(rptControl1.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value

                    receiptHeaderDto.Do_Code = DirectCast(rptControl1.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
                    If hidNewIns.Value = "Y" Then
                        visitReceiptDto.Pd_Code = reg_pd_code
                    Else
                        visitReceiptDto.Pd_Code = hfregpdcode.Value
                    End If

                    ' A blank renewal amount is written back as "0" so that it parses. Every RG
                    ' receipt in this pass gets the same gross, the renewal amount, rather than
                    ' the row's hidAmount.
                    If txtRegRenewalAmt.Value = "" Then
                        txtRegRenewalAmt.Value = "0"
                    End If
                    visitReceiptDto.Rpn_GroAmt = Convert.ToDecimal(txtRegRenewalAmt.Value)
                    ' decTotOFAmt ends up holding the last row's hidAmount, while
                    ' decTotalAmtAllReceipts sums hidAmount over all rows. hidAmount is not
                    ' checked for blank, so an empty value makes Convert.ToDecimal throw.
                    decTotOFAmt = Convert.ToDecimal((DirectCast(rptControl1.Items(i).FindControl("hidAmount"), HtmlControls.HtmlInputHidden)).Value)
                    decTotalAmtAllReceipts = decTotalAmtAllReceipts + (Convert.ToDecimal((DirectCast(rptControl1.Items(i).FindControl("hidAmount"), HtmlControls.HtmlInputHidden)).Value))


                    visitReceiptDto.Rpn_DisPerc = Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisPerc"), HtmlControls.HtmlInputHidden)).Value))
                    visitReceiptDto.Rpn_DisAmt = Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    decTotalDiscAllReceipts = decTotalDiscAllReceipts + Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    ' Example: a renewal amount of 100 and a hidDisAmt of 10 with decimalCount 2
                    ' give Rpn_NetAmt "90.00". A discount larger than the gross gives a negative
                    ' net.
                    visitReceiptDto.Rpn_NetAmt = FormatNumber(visitReceiptDto.Rpn_GroAmt - visitReceiptDto.Rpn_DisAmt, decimalCount, , , TriState.False).Replace(",", "")
                    decTotalNetAmt = Convert.ToDecimal((DirectCast(rptControl1.Items(i).FindControl("hidAmount"), HtmlControls.HtmlInputHidden)).Value) - Convert.ToDecimal(IIf((DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value = "", "0", (DirectCast(rptControl1.Items(i).FindControl("hidDisAmt"), HtmlControls.HtmlInputHidden)).Value))
                    visitReceiptDto.Rpn_Refund = FormatNumber("0", decimalCount)
                    visitReceiptDto.Rpc_Cancel = "N"


                    visitReceiptDto.UserCode = hfuserCode.Value
                    visitReceiptDto.Bl_Code = Me.hfBLCode.Value
                    visitReceiptDto.Rpc_Patient = "N"
                    visitReceiptDto.Pt_No = Me.txtPatientID.Value.Trim
                    visitReceiptDto.Da_Code = ""

                    visitReceiptDto.Rpn_Deduct = FormatNumber("0", decimalCount)
                    visitReceiptDto.Rpn_Copayment = FormatNumber("0", decimalCount)
                    visitReceiptDto.Rpn_CopaymentPer = FormatNumber("0", decimalCount)
                    visitReceiptDto.Rpc_Scheme = receiptHeaderDto.Rpc_Scheme

                    visitReceiptDto.Mh_Code = hfmhcode.Value
                    visitReceiptDto.Dc_Code = ""


                    If Not hdnschemecode.Value = "" Then
                        visitReceiptDto.Rpc_Scheme = "Y"
                    Else
                        visitReceiptDto.Rpc_Scheme = "N"
                    End If

                    If Not hdnapptime.Value = "" Then
                        _genfun.ConvertToDate(hdnapptime.Value, dateExpr, "dd/MM/yyyy hh:mm:ss tt")
                    End If

                    If hfmenu.Value = "R" Then
                        visitReceiptDto.IsEdited = IIf(CDbl((DirectCast(rptControl1.Items(i).FindControl("hidEditd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        visitReceiptDto.IsRemoved = IIf(CDbl((DirectCast(rptControl1.Items(i).FindControl("hidRemovd"), HtmlControls.HtmlInputHidden)).Value) = 1, True, False)
                        visitReceiptDto.IsSaved = IIf(CDbl((DirectCast(rptControl1.Items(i).FindControl("hidSavd"), HtmlControls.HtmlInputHidden)).Value) = 0, False, True)
                    Else
                        visitReceiptDto.IsEdited = False
                        visitReceiptDto.IsRemoved = False
                        visitReceiptDto.IsSaved = False
                    End If

                    If visitReceiptDto.IsEdited Then
                        arreditd.Add(1)
                    End If
                    If visitReceiptDto.IsRemoved Then
                        arrrem.Add(1)
                    End If
                    If visitReceiptDto.IsSaved Then
                        arrsavd.Add(1)
                    End If

                    ' These RG receipts go into lsreceiptlist, not lstTokenForNewRegstn, which
                    ' keeps the two lists apart for SaveVisit.
                    lsreceiptlist.Add(visitReceiptDto)
                    counter = counter + 1
                Next
                rptControl1 = Nothing




                ' The header's gross, net, collected, patient payable, cash and collected-cash
                ' amounts all come from the lblTotPayable text, not from the sums built above;
                ' only the discount uses decTotalDiscAllReceipts. Label text that is not a number
                ' makes Convert.ToDecimal throw. The net is rounded to two digits and the others
                ' to decimalCount.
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
                ' The header is marked edited or removed when any receipt carried that flag.
                ' IsSaved is set only when at least one receipt was already saved, and is
                ' otherwise left at the DTO's default.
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
            ' VisitDate is the server's current time, and both non-"R" save paths later replace it
            ' with the parsed registration date. PatientNo comes from the "ptno" query value and
            ' is replaced by _patientDto.PtNo in the new-insurance paths.
            vis.VisitDate = DateTime.Now
            vis.PatientNo = Request("ptno")
            vis.EmergencyVisit = OPtImedte.Checked
            vis.TriageCat = hdnTriage.Value
            ' The second assignment wins, so the saved MLC flag follows chkMLCForPatient.
            vis.MLC = Me.chkMLC.Checked
            vis.MLC = Me.chkMLCForPatient.Checked

            vis.HospitalCode = Session("HoCode")
            vis.UserCode = Session("UserCode")
            vis.cn_Code = Session("CACounterCode")
            vis.vsc_Type = cmbChartFor.SelectedValue
            ' Dns.GetHostName and Environment.UserName run on the web server. They record the
            ' server's host name and the account of the server process, not the browser's machine
            ' or login.
            vis.vsc_Machine = System.Net.Dns.GetHostName
            vis.vsc_OsUser = System.Environment.UserName
            vis.vsc_Module = "CA"
            vis.vsc_InHouse = "N"
            vis.VSC_WHOBROUGHT = txtWhoBrought.Value
            If lsinsuranceno.Length > 0 Then

                vis.NewInsurance = False
                vis.InsuranceNo = lsinsuranceno
                vis.SchemeCode = lsschemecode

            Else
                vis.InsuranceNo = ""
                vis.SchemeCode = lsschemecode
            End If

            Dim iAptID As String
            iAptID = Request("bkslno")
            ' Request returns Nothing when "bkslno" is absent, and Len(Nothing) is 0, so
            ' App_BkSlno is set only from a non-empty value. Val reads the leading number: for
            ' example, "42" gives 42, and text with no leading digits gives 0.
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
            ' The doctor of the last repeater row becomes the visit's DoctorCode and the header's
            ' Do_Code, replacing every earlier assignment. With rows for two doctors, the second
            ' doctor's code is the one saved.
            vis.DoctorCode = DirectCast(Me.RptRegistration.Items(Me.RptRegistration.Items.Count - 1).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
            receiptHeaderDto.Do_Code = DirectCast(Me.RptRegistration.Items(Me.RptRegistration.Items.Count - 1).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value
            ' GetFinancialYear is given the server's current date, not the registration date typed
            ' in txtRegDate.
            receiptHeaderDto.Rpc_FinYear = settingsBll.GetFinancialYear(DateTime.Now.Date)

            dtPatientCode = caNewRegBal.GetPatientCode(Me.hfopdcCode.Value)

            Dim lsregfee As Decimal = Nothing
            Dim lsadvfee As Decimal = Nothing
            Dim lssplfee As Decimal = Nothing

            dtOPFees = caNewRegBal.GetOPFeeDetails(Me.hfmhcode.Value)

            If dtOPFees.Rows.Count > 0 Then
                If Not dtOPFees.Rows(0).Item("opn_regfee").ToString = "" Then
                    lsregfee = CDec(dtOPFees.Rows(0).Item("opn_regfee").ToString)
                End If

                If Not dtOPFees.Rows(0).Item("opn_splfee").ToString = "" Then
                    lssplfee = CDec(dtOPFees.Rows(0).Item("opn_splfee").ToString)
                End If

                If Not dtOPFees.Rows(0).Item("opn_advfee").ToString = "" Then
                    lsadvfee = CDec(dtOPFees.Rows(0).Item("opn_advfee").ToString)
                End If
            End If

            receiptHeaderDto.Rpc_CollPrint = "Y"

            receiptHeaderDto.Rpc_CashType = "Y"

            receiptHeaderDto.Rpc_Name = ""
            receiptHeaderDto.Rpc_AccNo = ""

            ' Both dates pass through billDate, which each conversion overwrites. The expiry date
            ' therefore has to be copied out before the second conversion runs.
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
            ' Cn_Code was set from hfopdcCode above and is replaced here by hfoucode, so this
            ' later value is the one saved. Bl_Code and Rpc_OpdCode are set again with the same
            ' values as before.
            receiptHeaderDto.Cn_Code = Me.hfoucode.Value

            receiptHeaderDto.Rpc_Type = "O"
            receiptHeaderDto.Bl_Code = Me.hfBLCode.Value
            receiptHeaderDto.Rpc_OpdCode = Me.hfopdcCode.Value
            receiptHeaderDto.emergency = "N"

            ' The payment type decides how the header's money fields are split. "O" zeroes cash,
            ' collected and collected cash. "C" puts the payable into cash and collected cash,
            ' zeroes collected, and stamps the collection date and user. "M" zeroes all three. "R"
            ' zeroes them and moves the payable into credit. Any other value keeps the cash
            ' amounts and the CashType "Y" set earlier.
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

                ' This time format uses "hh", so the hour is zero-padded, unlike the "h" used for
                ' Rpd_Date. Example: "03:05:07 PM" instead of "3:05:07 PM".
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
            ' These blocks set values again just before the save. The scheme code from
            ' hdnschemecode goes to both the header and the visit, replacing the SchemeCode set
            ' earlier, and PUN_SLNO and APBK_BKSLNO come from hidden fields.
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
            ' The portal setting for the session's hospital is stored on the header exactly as the
            ' BLL returns it.
            sportal = caNewRegBal.Getportalsettings(Session("HoCode"))
            receiptHeaderDto.IsPortalRegistration = sportal

            ' The "R" menu and the other menus save through the same BLL call after different
            ' preparation. In each path, hdnrpcslno is read from the header after SaveVisit
            ' returns, so it shows whatever receipt serial the header holds at that point.
            If hfmenu.Value = "R" Then
                _patientDto.Ptc_Patient = "N"
                If Not IsNothing(_patientDto) Then
                    ' For a new insurance, GetPatientDto supplies the patient to save, and a
                    ' Nothing result returns False before anything is saved. ptnTotal takes the
                    ' collected cash, which the payment-type branch set to zero for "O", "M" and
                    ' "R".
                    If hidNewIns.Value = "Y" Then
                        _patientDto = GetPatientDto()
                        If IsNothing(_patientDto) Then Return False
                        vis.NewInsurance = True
                        vis.PatientNo = _patientDto.PtNo
                        _patientDto.ptnTotal = receiptHeaderDto.Rpn_CollectedCash
                        bSavedVisit = caNewRegBal.SaveVisit(vis, True, _patientDto, lstTokenForNewRegstn, receiptHeaderDto, lsreceiptlist)
                        hdnrpcslno.Value = receiptHeaderDto.Rpc_SlNo
                    Else
                        ' The hospital code for the visit and the header is taken from the first
                        ' RG receipt, which always exists because the repeater is not empty. Every
                        ' RG receipt carries hfmhcode, so this value equals that field.
                        vis.HospitalCode = lsreceiptlist(0).Mh_Code
                        vis.mh_Code = lsreceiptlist(0).Mh_Code
                        receiptHeaderDto.Mh_Code = lsreceiptlist(0).Mh_Code
                        bSavedVisit = caNewRegBal.SaveVisit(vis, True, _patientDto, lstTokenForNewRegstn, receiptHeaderDto, lsreceiptlist)
                        hdnrpcslno.Value = receiptHeaderDto.Rpc_SlNo
                    End If

                    ' After a successful save, the page gets a new patient number and runs the
                    ' ShowSuccess and SetDateFormat client scripts. On failure nothing is shown
                    ' here, and the check further down returns False.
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
                ' For the other menus, both save paths use the registration date from txtRegDate
                ' as the visit date and pass hdnisseparate on the visit.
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
                    ' In this path the cheque and expiry dates are replaced with the raw date
                    ' strings rather than the converted dates. ptnTotal takes Rpn_Collected, not
                    ' the collected cash.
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
                    ' In VB a blank or absent "bkslno" compares equal to "". The parent's
                    ' AppointmentDiv dialog is therefore closed only when a booking number is
                    ' present and "From" is "Appointment".
                    If Request("bkslno") <> "" And Request("From") = "Appointment" Then
                        _genfun.RunScript(Me, "  window.parent.$('#AppointmentDiv').dialog('close');", False)
                    End If
                End If

            End If
            ' A failed save returns False here and leaves the form as it is. Only a successful
            ' save clears the patient details and the ID box.
            If Not bSavedVisit Then Return False
            vis = Nothing
            receiptHeaderDto = Nothing

            ClearPatientDetails()
            txtPatientID.Value = String.Empty
            ' For hfmenu "R", a fresh patient number follows the clear; this is the third call to
            ' GeneratePatientNo in a successful save.
            If hfmenu.Value = "R" Then
                GeneratePatientNo()
            End If
            Return True
        Catch ex As Exception
            ' The message is encoded with JavaScriptStringEncode so that quotes or line breaks in
            ' it cannot break out of the ShowError string literal. After an error the patient ID
            ' is cleared and the details are reset, unlike a failed save, which keeps them.
            RunScript("ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
            txtPatientID.Value = ""
            ClearPatientDetails()
            Return False
        End Try
    End Function
#End Region

#End Region

End Class
