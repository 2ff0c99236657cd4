' Code-behind for a casualty registration page: the save click checks the form, then either
' updates demographics, shows possible duplicate patients, opens a payment-mode step, or saves the
' visit. Field rules come from a mandatory-field DataTable kept in ViewState under "Mandatory",
' and hidden fields carry state between postbacks: hfmenu (mode "R" or not), hidNewIns ("U" for
' update, "Y" after a clear), hdnautodob (DOB or age entry) and hdnpatientdupli (whether the
' duplicate list was already shown). The duplicate popup sets hdnpatientdupli to "Y", so a second
' click in "R" mode passes to payment or save and resets it to "N". GetPatientDto maps the
' controls and Session values into a CANewRegPatientDto, ClearPatientDetails returns the form to a
' fresh entry, and btSex derives gender from the chosen title.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page

#Region "Event Handlers"

    '-------------------------------Server methods--------------------
    Protected Sub btnRegistration_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegistration.ServerClick

        ' Starts as the default DateTime and is filled by the registration-date parse before the
        ' visit loop passes it to CheckVisit.
        Dim billDate As DateTime = New DateTime
        ' Running total of CheckVisit results across all doctor rows; any total above zero rejects
        ' the save.
        Dim visitCount As Integer = 0

        Dim clsPat As New Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL

        Try
            ' The button is turned off for the whole click, and every exit path turns it back on
            ' except the patient-duplication popup, which keeps it off so the user must respond to
            ' the popup first.
            btnRegistration.Disabled = True

            ' Update mode: hidNewIns "U" together with a ptno query value only updates
            ' demographics and returns, so none of the mandatory, visit, age or duplication checks
            ' below run for an update.
            If hidNewIns.Value = "U" And Request("ptno") <> Nothing Then
                UpdatePatDemography()
                RunScript("ShowrptFooter();", False)
                _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", True)
                btnRegistration.Disabled = False
                Exit Sub
            End If
            ' Each mandatory check fires only when the field is blank and the ViewState table
            ' holds a row for screen REGISTRATION with that field code; with no table in ViewState
            ' none of these checks block. They run in a fixed order and the first failure returns,
            ' so only one warning shows per click. Nationality counts as blank when either the
            ' text or its hidden code is empty, e.g. typed text with no list pick leaves
            ' hidNationality "" and fails.
            If txtNationality.Value.Trim.Length <= 0 Or hidNationality.Value = "" Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    ' DataTable.Select filter; any matching row, not its content, makes the field
                    ' mandatory.
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_NATIONALITY'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Nationality cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtNationality.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Mobile is checked against field code PTC_MOBILE; only the trimmed text is tested, so
            ' spaces alone count as blank.
            If txtMobile.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_MOBILE'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Mobile No cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtMobile.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' The salutation dropdown counts as blank when its selected value is "", and its rule
            ' is keyed by field code SA_CODE rather than a PTC_ name.
            If cmbtitle.SelectedValue = "" Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='SA_CODE'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Salutation cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        cmbtitle.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' City, like nationality, needs both the typed text and hidCity's code, and its rule
            ' is keyed by field code PTC_WORKRGCODE.
            If txtCity.Value.Trim.Length <= 0 Or hidCity.Value = "" Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_WORKRGCODE'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','City cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtCity.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If txtAdd1.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD1'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Address cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtAdd1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' The surname box is checked against field code LASTNAME.
            If txtSurname.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='LASTNAME'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Surname cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtSurname.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If txtHomePhone.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOPHONE'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Phone cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtHomePhone.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' txtAdd3 is tied to field code PTC_LOADD3 and the message calls it Street.
            If txtAdd3.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD3'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Street cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtAdd3.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' txtAdd4 is tied to field code PTC_LOADD2, not PTC_LOADD4, and the message calls it
            ' location.
            If txtAdd4.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD2'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','location cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtAdd4.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If txtPin.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOPIN'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Pincode cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtPin.Focus()
                        Exit Sub
                    End If
                End If
            End If


            ' Identification mark is the last mandatory check; after it the generic checks below
            ' apply regardless of the ViewState table.
            If txtIfMark.Value.Trim.Length <= 0 Then
                If IsNothing(ViewState.Item("Mandatory")) = False Then
                    Dim dtMandField As DataTable = ViewState.Item("Mandatory")
                    Dim MandRows() As DataRow
                    MandRows = dtMandField.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_IDENTIFICATIONMARK'")
                    If MandRows.Count > 0 Then
                        RunScript("ShowError('Warning','Identification mark cannot be blank.');", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                        LoadMandatoryFields()
                        btnRegistration.Disabled = False
                        txtIfMark.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Parses the registration date as dd/MM/yyyy into billDate; the Boolean result is not
            ' checked here, unlike in GetPatientDto.
            _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")

            For i As Integer = 0 To RptRegistration.Items.Count - 1
                ' CheckVisit results are summed over every doctor row, so one positive count for
                ' any doctor blocks the whole save. The doctor and session codes come from each row.
                visitCount = visitCount + clsPat.CheckVisit(txtPatientID.Value, CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value, CType(RptRegistration.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value, billDate, Session("HoCode"))

                Dim strvisitStatus As String = ""
                ' A "Y" status for any doctor row sets hdnvisitcount to "1"; nothing here resets
                ' it, and it does not stop the save.
                strvisitStatus = clsPat.Checkvisitstatus(CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value, txtPatientID.Value, Session("HoCode"))
                If strvisitStatus = "Y" Then
                    hdnvisitcount.Value = "1"
                End If
            Next

            ' With no doctor rows the loop never runs and visitCount stays 0, so an empty list is
            ' caught by the check further down instead.
            If visitCount > 0 Then
                RunScript("ShowError('Warning','Duplicate visit Entry.Cannot Save.');", False)
                _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
                btnRegistration.Disabled = False
                Exit Sub
            End If

            ' First name is required only in "R" mode and compared without Trim, so a value of
            ' spaces passes here, while GetPatientDto rejects a blank or whitespace-only first
            ' name in any mode.
            If hfmenu.Value = "R" Then
                If txtFirstName.Value = "" Then
                    RunScript("ShowError('Warning','First name cannot be blank.');", False)
                    txtFirstName.Value = ""
                    txtFirstName.Focus()
                    _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
                    btnRegistration.Disabled = False
                    LoadMandatoryFields()
                    Exit Sub
                End If
            End If

            ' Runs after the visit loop, so an empty doctor list reaches this point with
            ' visitCount 0.
            If RptRegistration.Items.Count = 0 Then
                RunScript("ShowError('Warning','Incomplete entry.');", False)
                RunScript("chkIncompEntry();", False)
                _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
                btnRegistration.Disabled = False
                Exit Sub
            End If

            ' Any hdnautodob value other than "N" means the DOB box is required; "N" switches to
            ' age entry, where at least one of years, months or days must be filled.
            If hdnautodob.Value <> "N" Then
                If txtDOB.Value = "" Then
                    RunScript("ShowError('Warning','Date of Birth cannot be empty.');", False)
                    txtDOB.Focus()
                    LoadMandatoryFields()
                    _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
                    btnRegistration.Disabled = False
                    Exit Sub
                End If

            Else
                If txtAgeYears.Value = "" And txtAgeMonths.Value = "" And txtAgeDays.Value = "" Then
                    RunScript("ShowError('Warning','Age cannot be empty.');", False)
                    txtAgeYears.Focus()
                    LoadMandatoryFields()
                    _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
                    btnRegistration.Disabled = False
                    Exit Sub
                ElseIf txtAgeYears.Value <> "" And txtAgeMonths.Value = "" Or txtAgeDays.Value = "" Then
                    If txtAgeMonths.Value = "" Then
                        txtAgeMonths.Value = "00"
                    End If
                    If txtAgeDays.Value = "" Then
                        txtAgeDays.Value = "00"
                    End If
                End If
            End If

            ' SelectedIndex is below zero only when no gender item is selected, for instance when
            ' the list is empty.
            If cmbGender.SelectedIndex < 0 Then
                RunScript("ShowError('Warning','Select valid gender.');", False)
                cmbGender.Focus()
                LoadMandatoryFields()
                _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
                btnRegistration.Disabled = False
                Exit Sub
            End If
            Dim dtGotDup As DataTable = New RegistrationBLL().GetPatientDuplication(txtFirstName.Value.ToUpper.Trim, txtAdd1.Value.ToUpper.Trim, txtMobile.Value.Trim, txtDOB.Value)
            ' The popup appears only in "R" mode on the first attempt (hdnpatientdupli "N");
            ' setting it to "Y" lets the next click fall through to the Else branch, which sets it
            ' back to "N".
            If dtGotDup.Rows.Count > 0 And hfmenu.Value = "R" And hdnpatientdupli.Value = "N" Then

                ' Only the first matching row fills the comparison fields for address, phone and
                ' pin.
                txtaddrss1.Value = dtGotDup.Rows(0).Item("PTC_LOADD1").ToString()
                txtaddrss2.Value = dtGotDup.Rows(0).Item("PTC_LOADD2").ToString()
                txtaddrss3.Value = dtGotDup.Rows(0).Item("PTC_LOADD3").ToString()
                txtaddrss4.Value = dtGotDup.Rows(0).Item("PTC_LOADD4").ToString()
                txtptphone.Value = dtGotDup.Rows(0).Item("PTC_LOPHONE").ToString()
                txtptpin.Value = dtGotDup.Rows(0).Item("PTC_LOPIN").ToString()

                ' The popup repeater is bound to at most the first 10 matching rows, taken from
                ' the DataRow array that Select returns.
                rptPatientDetails.DataSource = dtGotDup.Select().Take(10)

                rptPatientDetails.DataBind()
                hdnpatientdupli.Value = "Y"
                _genfun.RunScript(Me, "ShowPatientDuplication();$('#btnRegistration').attr('disabled','disabled');", True)
            Else
                hdnpatientdupli.Value = "N"
                ' Payment type "C" stops at the client-side payment-mode step; every other type
                ' saves at once through the same handler as the advance-save button.
                If cmbPaymentType.SelectedValue = "C" Then

                    RunScript("ShowPaymentMode();", False)
                    ' With exactly one doctor row and hdEdit not "Y", hdEdit is set to "N" and the
                    ' row footer is hidden; e.g. hdEdit "" becomes "N".
                    If RptRegistration.Items.Count = 1 And hdEdit.Value <> "Y" Then
                        hdEdit.Value = "N"
                        RunScript("HiderptFooter();", False)
                    End If
                Else

                    btnadvsav_ServerClick(sender, e)
                End If


                btnRegistration.Disabled = False
            End If


        Catch ex As Exception
            btnRegistration.Disabled = False
            ' The exception text is JavaScript-encoded before going inside the quoted argument, so
            ' a quote or line break in the message cannot end the string early.
            RunScript("ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Fixed order: the TriageCheck script is registered before SaveVisit, then the footer script
    ''' and LoadTriage follow the save. The registration handler also calls this directly for
    ''' non-"C" payment types.
    ''' </summary>
    Protected Sub btnadvsav_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnadvsav.ServerClick
        _genfun.RunScript(Me, "TriageCheck();", False)
        SaveVisit()
        RunScript("ShowrptFooter();", False)
        LoadTriage()
    End Sub

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Returns Nothing, after showing why, when first name, gender or DOB is invalid, or when any
    ''' step throws. Callers must check for Nothing before using the result.
    ''' </summary>
    Private Function GetPatientDto() As Core.CANewRegPatientDto
        Dim patient As New CANewRegPatientDto
        Dim bllReg As New Domain.CANewRegistrationBLL()
        ' This local GenFunction shadows the page's _genfun inside this method.
        Dim _genfun As New GenFunction
        ' Reused for both the registration date and the DOB parse.
        Dim dtRegDate As DateTime

        Try


            If txtFirstName.Value.Trim = "" Then
                RunScript("ShowError('Warning','First Name cannot be blank');", False)
                txtFirstName.Focus()

                Return Nothing
            Else
                patient.PtFirstName = txtFirstName.Value
                patient.PtFullName = txtFirstName.Value
            End If

            patient.PtNo = txtPatientID.Value
            patient.PatientType = cmbPatientType.SelectedValue
            patient.PtMiddleName = txtSurname.Value
            ' PtDate is assigned only when the registration date parses; otherwise the DTO keeps
            ' its own default.
            If _genfun.ConvertToDate(txtRegDate.Value, dtRegDate, "dd/MM/yyyy") Then
                patient.PtDate = dtRegDate

            End If


            patient.SalutationCode = cmbtitle.SelectedValue
            If cmbGender.SelectedIndex < 0 Then
                RunScript("ShowError('Warning','Select Gender');", False)
                cmbGender.Focus()
                Return Nothing
            Else
                patient.PtGender = cmbGender.SelectedValue
            End If

            '---DOB
            If hdnautodob.Value <> "N" Then
                If txtDOB.Value.Trim = "" Then
                    RunScript("ShowError('Warning','Date of Birth cannot be blank');", False)
                    txtDOB.Focus()
                    Return Nothing
                Else
                    If _genfun.ConvertToDate(txtDOB.Value, dtRegDate, "dd/MM/yyyy") = True Then
                        patient.PtDOB = dtRegDate
                    Else
                        RunScript("ShowError('Warning','Enter Valid Date of Birth in DD/MM/YYYY Format');", False)
                        txtDOB.Value = ""
                        txtDOB.Focus()
                        Return Nothing

                    End If
                End If
            Else
                ' In age mode the parse result is ignored, so PtDOB gets whatever dtRegDate holds
                ' after the call.
                _genfun.ConvertToDate(txtDOB.Value, dtRegDate, "dd/MM/yyyy")

                patient.PtDOB = dtRegDate
            End If
            '---DOB

            If txtAgeYears.Value = "-1" Or String.IsNullOrEmpty(txtAgeYears.Value) Then
                patient.YearAge = 0
            Else
                patient.YearAge = txtAgeYears.Value
            End If
            If txtAgeMonths.Value = "-1" Or String.IsNullOrEmpty(txtAgeMonths.Value) Then
                patient.MonthAge = 0
            Else
                patient.MonthAge = txtAgeMonths.Value
            End If
            If txtAgeDays.Value = "-1" Or String.IsNullOrEmpty(txtAgeDays.Value) Then
                patient.DayAge = 0
            Else
                patient.DayAge = txtAgeDays.Value
            End If


            patient.PtAddress1 = txtAdd1.Value
            patient.PtAddress3 = txtAdd3.Value
            patient.PtAddress4 = txtAdd4.Value
            patient.PtCity = txtCity.Value
            patient.PtRegionCode = hidCity.Value
            patient.Emirates = txtDistEmirates.Value
            patient.DistEmiratesCode = hidDistEmirates.Value
            patient.PtPinCode = txtPin.Value
            ' A blank nationality falls back to OPC_NATION from the first row of
            ' GetPatientRegistrationDetails; Rows(0) is read without a count check, so an empty
            ' table throws into the Catch and the method returns Nothing.
            If Not txtNationality.Value = "" Then
                patient.PtNationality = txtNationality.Value
            Else
                Dim tblPatReg As DataTable = New Domain.CANewRegistrationBLL().GetPatientRegistrationDetails()
                patient.PtNationality = tblPatReg.Rows(0).Item("OPC_NATION").ToString()
            End If

            ' The nationality code is copied from hidNationality even when the name came from the
            ' fallback above.
            patient.PtNationalityCode = hidNationality.Value

            '---NATION CODE SET
            Dim dtType As New DataTable
            ' Rpc_Type comes from the first row's regtype, or "" when GetRegType returns no rows.
            dtType = bllReg.GetRegType
            If dtType.Rows.Count > 0 Then
                patient.Rpc_Type = dtType.Rows(0).Item("regtype").ToString()
            Else
                patient.Rpc_Type = ""
            End If
            patient.mhcode = hfmhcode.Value
            patient.ptCode = cmbPatientType.SelectedValue

            ' The payable label text is formatted to two decimals, e.g. "12.5" becomes "12.50".
            patient.ptnTotal = FormatNumber(lblTotPayable.InnerText, 2)

            ' Val reads only a leading number, so text like "abc" yields 0 and a fee of "0.00".
            patient.ptnRegFee = FormatNumber(Val(txtRegRenewalAmt.Value), 2)
            patient.PtNo = txtPatientID.Value
            ' Session "UserCode" must be set; if it is Nothing, ToString throws and the method
            ' returns Nothing through the Catch.
            patient.UserCode = Session("UserCode").ToString
            patient.Foreigner = "N"

            ' Ptc_Patient is "N" in "R" mode and "V" in every other mode.
            If hfmenu.Value = "R" Then
                patient.Ptc_Patient = "N"
            Else
                patient.Ptc_Patient = "V"
            End If
            If chkMLCForPatient.Checked = True Then
                patient.ptmlc = "Y"
            Else
                patient.ptmlc = "N"
            End If
            If chkUnknown.Checked = True Then
                patient.Unknown = "Y"
            Else
                patient.Unknown = "N"
            End If

            patient.PtHomePhone = txtHomePhone.Value


            patient.PtMobile = txtMobile.Value

            patient.PtcInsurance = "N"
            patient.PatientType = cmbPatientType.SelectedValue
            patient.Ptc_Type = cmbPaymentType.SelectedValue
            ' The patient number is also copied back to hfPatientID as the DTO is built.
            hfPatientID.Value = patient.PtNo
            ' Replaces the two-decimal fee assigned earlier with the raw text from the fee box.
            patient.ptnRegFee = txtRegRenewalAmt.Value
            patient.HospitalCode = hfmhcode.Value
            ' Outside update mode the doctor code comes from the first doctor row; with no rows
            ' Items(0) throws into the Catch.
            If hidNewIns.Value <> "U" Then

                patient.DO_CODE = CType(RptRegistration.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
            End If

            patient.PTC_IDENTIFICATIONMARK = txtIfMark.Value

            Return patient

        Catch ex As Exception

            ' The user sees the exception text, and the log records the method name and the raw
            ' request URL before Nothing is returned.
            RunScript("ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
            Dim logGenFun As New GenFunction
            logGenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Puts the form back to a fresh entry: controls cleared, hidNewIns "Y" so the save click is
    ''' not treated as an update, doctor rows refilled with "", and the registration date set to
    ''' today. Any exception is only logged, so a failure part way leaves the form partly cleared
    ''' with no message shown.
    ''' </summary>
    Private Sub ClearPatientDetails()
        Dim bll As New Domain.CANewRegistrationBLL
        Try
            txtFirstName.Value = String.Empty
            txtSurname.Value = String.Empty
            txtDOB.Value = String.Empty
            txtAgeYears.Value = String.Empty
            txtAgeMonths.Value = String.Empty
            txtAgeDays.Value = String.Empty
            cmbPaymentType.SelectedIndex = 0


            txtAdd1.Value = String.Empty
            txtMobile.Value = String.Empty
            txtHomePhone.Value = String.Empty

            txtAdd3.Value = String.Empty
            txtAdd4.Value = String.Empty

            txtCity.Value = String.Empty
            hidCity.Value = String.Empty
            txtDistEmirates.Value = String.Empty
            txtNationality.Value = String.Empty
            hidNationality.Value = String.Empty
            txtPin.Value = String.Empty
            cmbtitle.SelectedIndex = 0

            lblTotPayable.InnerText = "0.00"
            txtRegRenewalAmt.Value = String.Empty

            txtMLCAmount.Value = String.Empty
            chkMLCForPatient.Checked = False

            chkMLC.Checked = False
            chkUnknown.Checked = False
            txtMLCAmount.Disabled = True
            lblcreditlimit.InnerHtml = ""
            lblcreditlimit.Visible = False
            txtIfMark.Value = String.Empty
            txtWhoBrought.Value = String.Empty
            hidNewIns.Value = "Y"
            FillRepeater("")
            ' Invariant culture keeps the slashes literal, so the text matches the dd/MM/yyyy
            ' format the save path parses.
            txtRegDate.Value = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            ' In "R" mode a new patient number is generated and txtDate hidden; other modes show
            ' txtDate and keep the current patient ID.
            If hfmenu.Value = "R" Then


                GeneratePatientNo()
                txtDate.Visible = False
            Else
                txtDate.Visible = True

            End If

            '-----Setting gender after clear based on title
            Dim dtGenCode As DataTable = New DataTable()
            Dim strgender As String = ""
            ' cmbtitle was reset to index 0 above, so gender is taken from that first salutation's
            ' SAC_SEX.
            dtGenCode = bll.GetSalutationForRegistration(cmbtitle.SelectedValue)
            If (dtGenCode.Rows.Count > 0) Then
                strgender = dtGenCode.Rows(0).Item("SAC_SEX").ToString()
                cmbGender.SelectedValue = strgender
            End If
            txtschemval.Value = ""
            hdnschemecode.Value = ""

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets gender from the chosen title's SAC_SEX. As in ClearPatientDetails, gender keeps its
    ''' value when no salutation row comes back.
    ''' </summary>
    Protected Sub btSex_ServerClick(sender As Object, e As EventArgs) Handles btSex.ServerClick
        Dim dtGenCode As DataTable = New DataTable()
        Dim strgender As String = ""
        Dim clsBilling As Domain.CANewRegistrationBLL = New Domain.CANewRegistrationBLL
        dtGenCode = clsBilling.GetSalutationForRegistration(cmbtitle.SelectedValue)
        If (dtGenCode.Rows.Count > 0) Then
            strgender = dtGenCode.Rows(0).Item("SAC_SEX").ToString()
            cmbGender.SelectedValue = strgender
        End If
        ' Re-runs SetDateFormat after this postback, as the other handlers do, then moves focus to
        ' the first name.
        _genfun.RunScript(Me, "SetDateFormat();", False)
        txtFirstName.Focus()
    End Sub

#End Region
End Class
