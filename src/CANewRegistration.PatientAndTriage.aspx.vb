' Builds the triage picker and fills the casualty registration form on this page, and saves the
' edited patient details. LoadTriage writes radio inputs and labels from the triage master into
' divtriagemaster, or shows divtriage when the master has no rows. LoadPatient looks up the
' patient named by the ptno request value and copies the first row's columns into form fields,
' hidden fields and the page fields rpc_sl_no and vsc_sl_no. UpdatePatDemography reads the form
' back through GetPatientDto, and a shared web method lets client script check a salutation
' against a gender. LoadPatient and the button handler log exceptions instead of rethrowing them.
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports System.Web.UI
Imports System.Reflection
Imports System.Web
Imports System.Text

Partial Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each row's TriageDefault letter (I, O, W, D or E) fixes the input id that its label points
    ''' to, and every input shares the name OPtTriage so the browser lets only one be chosen; a row
    ''' with any other letter writes no markup.
    ''' </summary>
    Private Sub LoadTriage()
        'added for new triage
        Dim _settings As New CASettingsBLL()
        Dim dtTriage As New DataTable()
        Dim strTriage As New StringBuilder()
        Dim rowNumber = 1
        ' Reset on every call, so no earlier value is left behind when the list is rebuilt.
        hdnTriage.Value = ""
        dtTriage = _settings.LoadTriageMaster("")
        If dtTriage.Rows.Count > 0 Then
            ' With master rows, the generated list replaces the divtriage block; the Else branch
            ' reverses this when the master is empty.
            divtriage.Visible = False
            divtriagemaster.Visible = True
            For Each row As DataRow In dtTriage.Rows
                ' Colour and name are HTML-encoded because they go into a style attribute and
                ' label text; the value attribute uses TriageDefault unencoded, but it is written
                ' only after matching one of five single letters.
                Dim triageColor As String = HttpUtility.HtmlEncode(Convert.ToString(row("color")))
                Dim triageName As String = HttpUtility.HtmlEncode(Convert.ToString(row("TriageName")))
                ' Only the first row is checked, since rowNumber counts every row, even one whose
                ' TriageDefault matches none of these letters; if that first row is unmatched, no
                ' radio starts checked.
                If row("TriageDefault") = "I" Then
                    ' The checked attribute is added only for the first row, giving the first
                    ' master row the default selection.
                    If rowNumber = 1 Then
                        strTriage.AppendLine("<input type='radio' id='OPtImedte' value='" & row("TriageDefault") & "'  name='OPtTriage' checked='checked'/>")
                    Else
                        strTriage.AppendLine("<input type='radio' id='OPtImedte' value='" & row("TriageDefault") & "'  name='OPtTriage'/>")
                    End If
                    strTriage.AppendLine("<label for='OPtImedte' class='TriageLblStyle' style='background-color:" & triageColor & ";cursor:pointer;border:1px solid;border-color:" & triageColor & "'><b>" & triageName & "</b></label>")

                ElseIf row("TriageDefault") = "O" Then
                    If rowNumber = 1 Then
                        ' The runat attribute is plain text sent to the browser, since markup
                        ' assigned through InnerHtml is not parsed into server controls.
                        strTriage.AppendLine("<input type='radio' id='OPtObser' runat='server' value='" & row("TriageDefault") & "' name='OPtTriage' checked='checked'/>")
                    Else
                        strTriage.AppendLine("<input type='radio' id='OPtObser' runat='server' value='" & row("TriageDefault") & "'   name='OPtTriage'/>")
                    End If
                    strTriage.AppendLine("<label for='OPtObser' class='TriageLblStyle' style='background-color:" & triageColor & ";cursor:pointer;border:1px solid;border-color:" & triageColor & "'><b>" & triageName & "</b></label>")

                ElseIf row("TriageDefault") = "W" Then
                    If rowNumber = 1 Then
                        strTriage.AppendLine("<input type='radio' id='OPtWait' value='" & row("TriageDefault") & "' name='OPtTriage' checked='checked'/>")
                    Else
                        strTriage.AppendLine("<input type='radio' id='OPtWait' value='" & row("TriageDefault") & "' name='OPtTriage'/>")
                    End If
                    strTriage.AppendLine("<label for='OPtWait' class='TriageLblStyle' style='background-color:" & triageColor & ";cursor:pointer;border:1px solid;border-color:" & triageColor & "'><b>" & triageName & "</b></label>")


                ElseIf row("TriageDefault") = "D" Then
                    If rowNumber = 1 Then
                        strTriage.AppendLine("<input type='radio' id='OPtDismis' value='" & row("TriageDefault") & "'  name='OPtTriage' checked='checked'/>")
                    Else
                        strTriage.AppendLine("<input type='radio' id='OPtDismis' value='" & row("TriageDefault") & "' name='OPtTriage'/>")
                    End If
                    strTriage.AppendLine("<label for='OPtDismis' class='TriageLblStyle' style='background-color:" & triageColor & ";cursor:pointer;border:1px solid;border-color:" & triageColor & "'><b>" & triageName & "</b></label>")


                ElseIf row("TriageDefault") = "E" Then
                    If rowNumber = 1 Then
                        strTriage.AppendLine("<input type='radio' id='OPtExptnt' value='" & row("TriageDefault") & "'  name='OPtTriage' checked='checked'/>")
                    Else
                        strTriage.AppendLine("<input type='radio' id='OPtExptnt' value='" & row("TriageDefault") & "'  name='OPtTriage'/>")
                    End If
                    ' Only this label also sets its text colour to white.
                    strTriage.AppendLine("<label for='OPtExptnt' class='TriageLblStyle' style='background-color:" & triageColor & ";cursor:pointer;border:1px solid;color:white;border-color:" & triageColor & "'><b>" & triageName & "</b></label>")

                End If


                rowNumber += 1
            Next
            strTriage.AppendLine("<br/>")
            ' Assigning InnerHtml replaces anything from an earlier call, so calling LoadTriage
            ' twice does not duplicate the buttons.
            divtriagemaster.InnerHtml = strTriage.ToString()

        Else
            divtriage.Visible = True
            divtriagemaster.Visible = False
        End If

        'end added for new triage
    End Sub
    'end added for new triage

    'added for search patient command
    Private Sub LoadPatient()

        ' Only the first returned row is read; an empty result leaves every field as it was.
        Dim _registrationBLL = New RegistrationBLL()
        Dim _patient = New PatientDto()
        Dim _genFunction As New GenFunction
        Dim dtPatient As New DataTable()
        Dim _genHospitalSettingsDto As New HospitalSettingsDto()
        Dim _settings As New SettingsBLL()

        Try
            _genHospitalSettingsDto = _settings.GetHospitalSettings()
            ' Request("ptno") takes the value from the query string, form, cookies or server
            ' variables, whichever holds it first.
            dtPatient = _registrationBLL.GetPatientById(Request("ptno"), "", "", "", "", "")

            If dtPatient.Rows.Count > 0 Then
                txtPatientID.Value = dtPatient.Rows(0)("PT_NO")
                ' A null visit date leaves txtDate unchanged; otherwise it is shown as dd/MM/yyyy.
                If IsDBNull(dtPatient.Rows(0)("PTD_DATE")) Then
                Else
                    txtDate.Value = _genFunction.GetDateString(CDate(dtPatient.Rows(0)("PTD_DATE")), "dd/MM/yyyy")
                End If






                ' A null FIRSTNAME also gives "" through ToString, so both null and empty fall
                ' back to PTC_PTNAME.
                If dtPatient.Rows(0)("FIRSTNAME").ToString() = "" Then
                    txtFirstName.Value = dtPatient.Rows(0)("PTC_PTNAME").ToString()
                Else
                    txtFirstName.Value = dtPatient.Rows(0)("FIRSTNAME").ToString()
                End If
                txtSurname.Value = IIf(IsDBNull(dtPatient.Rows(0)("PtLastName")), "", dtPatient.Rows(0)("PtLastName"))
                ' The lists are set by index: a code that is not in a list selects nothing, where
                ' setting SelectedValue would throw and leave the rest of the form unfilled.
                cmbtitle.SelectedIndex = cmbtitle.Items.IndexOf(cmbtitle.Items.FindByValue(IIf(IsDBNull(dtPatient.Rows(0)("PTC_TITLE")), "", dtPatient.Rows(0)("PTC_TITLE"))))
                ' Without a stored birth date the three age parts are shown, each "00" when null,
                ' and DobCalc is run for the year field; with one, the date is shown as dd/MM/yyyy
                ' and passed to SetAge instead.
                If IsDBNull(dtPatient.Rows(0)("PTD_DOB")) Then
                    txtAgeYears.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTN_YEARAGE")), "00", dtPatient.Rows(0)("PTN_YEARAGE"))                 'patient age year
                    txtAgeMonths.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTN_MONTHAGE")), "00", dtPatient.Rows(0)("PTN_MONTHAGE"))             'patient age month
                    txtAgeDays.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTN_DAYAGE")), "00", dtPatient.Rows(0)("PTN_DAYAGE"))                 'patient age days

                    RunScript("DobCalc(""txtAgeYears"");", True)
                Else
                    txtDOB.Value = _genFunction.GetDateString(CDate(dtPatient.Rows(0)("PTD_DOB")), "dd/MM/yyyy")
                    RunScript("SetAge('" & txtDOB.Value.Trim() & "');", True)
                End If
                txtBillNo.Value = dtPatient.Rows(0)("RP_NO").ToString()
                cmbPatientType.SelectedIndex = cmbPatientType.Items.IndexOf(cmbPatientType.Items.FindByValue(IIf(IsDBNull(dtPatient.Rows(0)("PT_CODE")), "", dtPatient.Rows(0)("PT_CODE"))))     'patient type
                cmbPaymentType.SelectedIndex = cmbPaymentType.Items.IndexOf(cmbPaymentType.Items.FindByValue(IIf(IsDBNull(dtPatient.Rows(0)("PTC_TYPE")), "", dtPatient.Rows(0)("PTC_TYPE"))))      'payment type
                txtAdd1.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOADD1")), "", dtPatient.Rows(0)("PTC_LOADD1"))                  'address
                txtMobile.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_MOBILE")), "", dtPatient.Rows(0)("PTC_MOBILE"))              'mob no
                txtHomePhone.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOPHONE")), "", dtPatient.Rows(0)("PTC_LOPHONE"))         'phone no
                txtAdd3.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOADD3")), "", dtPatient.Rows(0)("PTC_LOADD3"))
                ' PTC_LOADD2 fills both this field and txtDistEmirates below.
                txtAdd4.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOADD2")), "", dtPatient.Rows(0)("PTC_LOADD2"))

                ' City text and its code come from separate columns, REGION and REGIONCODE.
                txtCity.Value = IIf(IsDBNull(dtPatient.Rows(0)("REGION")), "", dtPatient.Rows(0)("REGION"))             'city
                hidCity.Value = IIf(IsDBNull(dtPatient.Rows(0)("REGIONCODE")), "", dtPatient.Rows(0)("REGIONCODE"))    'city code
                txtDistEmirates.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOADD2")), "", dtPatient.Rows(0)("PTC_LOADD2"))


                txtNationality.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_NATIONALITY")), "", dtPatient.Rows(0)("PTC_NATIONALITY"))
                hidNationality.Value = IIf(IsDBNull(dtPatient.Rows(0)("NATIONALCODE")), "", dtPatient.Rows(0)("NATIONALCODE"))


                txtIfMark.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_IDENTIFICATIONMARK")), "", dtPatient.Rows(0)("PTC_IDENTIFICATIONMARK"))
                ' Both serial numbers are copied to hidden fields, so they post back with the form
                ' and are available on the next request.
                rpc_sl_no = IIf(IsDBNull(dtPatient.Rows(0)("RPC_SLNO")), "", dtPatient.Rows(0)("RPC_SLNO"))
                hdnrpcslno.Value = IIf(IsDBNull(dtPatient.Rows(0)("RPC_SLNO")), "", dtPatient.Rows(0)("RPC_SLNO"))
                vsc_sl_no = IIf(IsDBNull(dtPatient.Rows(0)("VSC_SLNO")), "", dtPatient.Rows(0)("VSC_SLNO"))
                hdnvscslno.Value = vsc_sl_no
                txtPin.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOPIN")), "", dtPatient.Rows(0)("PTC_LOPIN"))

                _patient.Ptc_Patient = IIf(IsDBNull(dtPatient.Rows(0)("PTC_LOPIN")), "", dtPatient.Rows(0)("PTC_LOPIN"))
                _patient.Foreigner = IIf(IsDBNull(dtPatient.Rows(0)("FOREIGNER")), "", dtPatient.Rows(0)("FOREIGNER"))
                _patient.PtServiceNo = IIf(IsDBNull(dtPatient.Rows(0)("PTC_SERVNO")), "", dtPatient.Rows(0)("PTC_SERVNO"))
                txtRegRenewalAmt.Value = IIf(IsDBNull(dtPatient.Rows(0)("PTN_REGFEE")), "", dtPatient.Rows(0)("PTN_REGFEE"))
                ' Total payable shows "0" rather than blank when the column is null.
                lblTotPayable.InnerText = IIf(IsDBNull(dtPatient.Rows(0)("PTN_TOTAL")), "0", dtPatient.Rows(0)("PTN_TOTAL"))
                _patient.PtcInsurance = IIf(IsDBNull(dtPatient.Rows(0)("PTC_INSURANCE")), "", dtPatient.Rows(0)("PTC_INSURANCE"))
                _patient.PtcInsuranceCompany = IIf(IsDBNull(dtPatient.Rows(0)("PTC_INSURANCECOMPANY")), "", dtPatient.Rows(0)("PTC_INSURANCECOMPANY"))
                ' ToString turns a null scheme code or description into an empty string.
                hdnschemecode.Value = dtPatient.Rows(0)("SC_CODE").ToString()
                txtschemval.Value = dtPatient.Rows(0)("SCC_DESC").ToString()
                If IsDBNull(dtPatient.Rows(0)("SalutationCode")) Then
                Else
                    ' This runs after cmbtitle is set from PTC_TITLE, so a non-null
                    ' SalutationCode takes precedence.
                    cmbtitle.SelectedIndex = cmbtitle.Items.IndexOf(cmbtitle.Items.FindByValue(dtPatient.Rows(0)("SalutationCode")))
                End If
                ' A null sex leaves the gender list as it was.
                If IsDBNull(dtPatient.Rows(0)("PTC_SEX")) Then
                Else
                    cmbGender.SelectedIndex = cmbGender.Items.IndexOf(cmbGender.Items.FindByValue(dtPatient.Rows(0)("PTC_SEX")))
                End If
            End If
        Catch ex As Exception
            ' Fields set before the failure keep their values, so the form can be left partly
            ' filled; the message records the method name and raw URL.
            _genfun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    'end added for search patient command

    Private Sub UpdatePatDemography()
        ' The save works only from what is on the form, so it depends on the form having been
        ' filled, as LoadPatient does, before the post.
        Dim _new = New CANewRegistrationBLL()
        Try
            _patientDto = GetPatientDto()
            ' A Nothing DTO stops the save with no message from this method.
            If IsNothing(_patientDto) Then Exit Sub
            If _new.UpdatePatDemography(_patientDto) = True Then
                RunScript("ShowSuccess('Data updated successfully');", False)
                ' On success the form is cleared and the patient ID emptied; a new patient number
                ' is generated only when hfmenu holds "R".
                ClearPatientDetails()
                txtPatientID.Value = String.Empty
                If hfmenu.Value = "R" Then
                    GeneratePatientNo()
                End If
            Else
                ' A false result and an exception show the same message; only the exception is
                ' logged.
                RunScript("ShowError('Error','Failed to save');", False)
            End If
        Catch ex As Exception
            RunScript("ShowError('Error','Failed to save');", False)
            _genfun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Page web methods must be Shared, so this one uses no page state. Client script must send
    ''' both SaCode and SexType keys, since a missing key throws a KeyNotFoundException that is not
    ''' caught here; the business layer's string is returned unchanged.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function ChekSalutaionGenderMatch(ByVal paramData As Dictionary(Of String, String)) As String

        Dim _new = New CANewRegistrationBLL()

        Dim _resultstring As String = _new.ChekSalutaionGenderMatch(paramData("SaCode"), paramData("SexType"))

        Return _resultstring

    End Function

    ''' <summary>
    ''' Empty handlers: binding rdbTriage runs no page code.
    ''' </summary>
    Protected Sub rdbTriage_DataBinding(sender As Object, e As System.EventArgs) Handles rdbTriage.DataBinding

    End Sub

    Protected Sub rdbTriage_DataBound(sender As Object, e As System.EventArgs) Handles rdbTriage.DataBound

    End Sub
    ''' <summary>
    ''' Adds the UNKNOWN salutation, rebinds the title list from the salutation table and preselects
    ''' UNKNOWN with "UNKNOWN" as the first name.
    ''' </summary>
    Protected Sub btnUnknow_ServerClick(sender As Object, e As System.EventArgs) Handles btnUnknow.ServerClick
        Try
            Dim result As Boolean = False
            Dim _new = New CANewRegistrationBLL()
            Dim dtSalutation As New DataTable()
            result = _new.InsertSalutation()
            If result = True Then
                dtSalutation = _new.GetSalutationForRegistration("")
                cmbtitle.DataSource = dtSalutation
                cmbtitle.DataTextField = "SaAlias"
                cmbtitle.DataValueField = "SaCode"
                cmbtitle.DataBind()
                ' If no item has the text UNKNOWN, FindByText returns Nothing and this line
                ' throws; the catch logs it, leaving the list rebound but the first name
                ' unchanged.
                cmbtitle.Items.FindByText("UNKNOWN").Selected = True
                txtFirstName.Value = ("UNKNOWN")
            Else
                RunScript("ShowError('Error','Failed to save UNKNOWN');", False)
            End If
        Catch ex As Exception
            ' A new GenFunction is made here for logging rather than the _genfun field the other
            ' methods use.
            Dim _genFunction As New GenFunction()
            _genFunction.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
