' Works out the registration or renewal charge shown in txtRegRenewalAmt and loads outpatient fee
' settings into page fields. GetRegistrationorRenewalchrg takes a doctor code from a hidden field
' in the RptRegistration repeater, either from an item or from the footer. It fetches doctor fees,
' outpatient fees and renewal rules through CANewRegistrationBLL and prefers a doctor's own
' nonzero fee over the outpatient default. hfmenu sets the mode: "R" charges registration, while
' any other value charges renewal only when the time since txtDate passes the configured renewal
' period. That elapsed time is measured only when hfmenu is "V". GetOpFeeDetails fills regFee,
' splFee, advFee and renewalFee in "R" mode and logs exceptions instead of raising them.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI

Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web.HttpContext
Partial Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Leaves a formatted fee, or a formatted zero, in txtRegRenewalAmt. Each loop pass overwrites
    ''' it, so the last pass decides the result. Rows(0) of the registration details is read without
    ''' a row check, so that query must return at least one row.
    ''' </summary>
    Private Sub GetRegistrationorRenewalchrg()

        Dim dtrenfee As New DataTable
        ' Set to True once the elapsed time passes the renewal period. Nothing resets it inside
        ' the loop, so later passes keep it True.
        Dim RenGrid As Boolean
        Dim months As Integer
        Dim m As Integer
        Dim opFee As New DataTable()
        Dim dtRegistration As New DataTable()
        Dim totalday As New Integer

        totalday = 0
        months = 0
        RenGrid = False
        ' Raw "0" default that stays only if no branch below runs.
        txtRegRenewalAmt.Value = "0"
        For m = 0 To RptRegistration.Items.Count - 1

            ' When hidEditd is "1" the doctor code comes from the footer's hidFootDoCode. The
            ' footer is taken as the repeater's last child control.
            If CType(RptRegistration.Items(0).FindControl("hidEditd"), HtmlControls.HtmlInputHidden).Value = "1" Then
                dtrenfee = (New CANewRegistrationBLL()).GetDoctorFeeForRenewal(CType(RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("hidFootDoCode"), HtmlControls.HtmlInputHidden).Value)
            Else
                dtrenfee = (New CANewRegistrationBLL()).GetDoctorFeeForRenewal(CType(RptRegistration.Items(0).FindControl("hidDoCode"), HtmlControls.HtmlInputHidden).Value)
            End If
            ' The outpatient fee defaults are keyed by the HoCode session value here, unlike
            ' GetOpFeeDetails, which uses hfmhcode.
            opFee = (New CANewRegistrationBLL()).GetOPFeeDetails(Session("HoCode"))
            dtRegistration = (New CANewRegistrationBLL()).GetPatientRegistrationDetails()
            If hfmenu.Value = "V" Then
                ' The date-to-string-to-date round trips drop the time of day, so the difference
                ' counts whole calendar days. The implicit string-to-Date conversion follows the
                ' current culture.
                Dim regdate As Date = (CDate(Me.txtDate.Value).ToString("dd/MM/yyy"))
                Dim Actualregdate As DateTime = Convert.ToDateTime(regdate.ToString("dd/MM/yyy"))
                Dim currentDate As DateTime = (Date.Now.Date.ToString("dd/MM/yyy"))
                Dim diff As TimeSpan = currentDate.Subtract(Actualregdate)

                ' A registration date after today gives negative days, which leaves totalday and
                ' months at 0, so renewal is never due.
                If diff.Days >= 0 Then
                    totalday = diff.Days
                    ' CInt rounds to nearest with halves to even. For example, 44 days gives 1.47
                    ' and so 1 month, 45 days gives 1.5 and so 2, and 75 days gives 2.5 and so 2.
                    months = CInt(totalday / 30)
                End If
            End If

            ' An empty OPN_RENPRD counts as 0. The check is strictly greater: with a period of 30
            ' days, 31 elapsed days is due and 30 is not.
            If ((dtRegistration.Rows(0)("OPC_RENTYPE").ToString() = "D") And (totalday > Convert.ToInt32(IIf((dtRegistration.Rows(0)("OPN_RENPRD").ToString() <> ""), dtRegistration.Rows(0)("OPN_RENPRD").ToString(), "0")))) Then
                RenGrid = True
            End If
            ' Monthly renewal types compare the rounded month count instead of days.
            If ((dtRegistration.Rows(0)("OPC_RENTYPE").ToString() = "M") And (months > Convert.ToInt32(IIf((dtRegistration.Rows(0)("OPN_RENPRD").ToString() <> ""), dtRegistration.Rows(0)("OPN_RENPRD").ToString(), "0")))) Then
                RenGrid = True
            End If
            ' Registration mode ignores RenGrid entirely.
            If hfmenu.Value = "R" Then
                txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                If dtrenfee.Rows.Count > 0 Then
                    ' An empty doctor_regfee counts as zero and falls back to opn_regfee. When the
                    ' doctor query returns no rows, the amount stays zero even if outpatient fees
                    ' exist.
                    If (Convert.ToDecimal((IIf(dtrenfee.Rows(0)("doctor_regfee").ToString() <> "", dtrenfee.Rows(0)("doctor_regfee").ToString(), "0")))) <> 0 Then
                        txtRegRenewalAmt.Value = FormatNumber(dtrenfee.Rows(0)("doctor_regfee").ToString, Convert.ToInt32(decimalCount))
                    Else
                        If opFee.Rows.Count > 0 Then
                            txtRegRenewalAmt.Value = FormatNumber(opFee.Rows(0)("opn_regfee").ToString(), Convert.ToInt32(decimalCount))
                        End If
                    End If
                End If

            Else
                ' Renewal is charged only when it is due and the doctor has a fee row. Otherwise
                ' the amount is zero.
                If RenGrid And dtrenfee.Rows.Count > 0 Then

                    ' Same fallback as registration, using don_renfee first and then opn_renfee.
                    If Convert.ToDecimal((IIf(dtrenfee.Rows(0)("don_renfee").ToString() <> "", dtrenfee.Rows(0)("don_renfee").ToString(), "0"))) <> 0 Then
                        txtRegRenewalAmt.Value = FormatNumber(dtrenfee.Rows(0)("don_renfee").ToString, Convert.ToInt32(decimalCount))
                    Else
                        If opFee.Rows.Count > 0 Then
                            txtRegRenewalAmt.Value = FormatNumber(opFee.Rows(0)("opn_renfee").ToString(), Convert.ToInt32(decimalCount))
                        End If
                    End If
                Else
                    txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                End If
            End If
        Next


        ' With no repeater items the loop never runs, so the same rules run once with the doctor
        ' code taken from the footer.
        If RptRegistration.Items.Count = 0 Then
            Dim footControl As Control

            ' The repeater's last child control is taken as the footer container, and its first
            ' child is searched for hidFootDoCode.
            footControl = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
            dtrenfee = (New CANewRegistrationBLL()).GetDoctorFeeForRenewal(CType(footControl.FindControl("hidFootDoCode"), HtmlControls.HtmlInputHidden).Value)
            opFee = (New CANewRegistrationBLL()).GetOPFeeDetails(Session("HoCode"))
            dtRegistration = (New CANewRegistrationBLL()).GetPatientRegistrationDetails()
            ' totalday and months are still 0 here unless "V" mode fills them.
            If hfmenu.Value = "V" Then
                Dim regdate As Date = (CDate(Me.txtDate.Value).ToString("dd/MM/yyy"))
                Dim Actualregdate As DateTime = Convert.ToDateTime(regdate.ToString("dd/MM/yyy"))
                Dim currentDate As DateTime = (Date.Now.Date.ToString("dd/MM/yyy"))
                Dim diff As TimeSpan = currentDate.Subtract(Actualregdate)

                If diff.Days >= 0 Then
                    totalday = diff.Days
                    months = CInt(totalday / 30)
                End If
            End If
            If ((dtRegistration.Rows(0)("OPC_RENTYPE").ToString() = "D") And (totalday > Convert.ToInt32(IIf((dtRegistration.Rows(0)("OPN_RENPRD").ToString() <> ""), dtRegistration.Rows(0)("OPN_RENPRD").ToString(), "0")))) Then
                RenGrid = True
            End If
            If ((dtRegistration.Rows(0)("OPC_RENTYPE").ToString() = "M") And (months > Convert.ToInt32(IIf((dtRegistration.Rows(0)("OPN_RENPRD").ToString() <> ""), dtRegistration.Rows(0)("OPN_RENPRD").ToString(), "0")))) Then
                RenGrid = True
            End If

            If hfmenu.Value = "R" Then
                txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                If dtrenfee.Rows.Count > 0 Then
                    If (Convert.ToDecimal((IIf(dtrenfee.Rows(0)("doctor_regfee").ToString() <> "", dtrenfee.Rows(0)("doctor_regfee").ToString(), "0")))) <> 0 Then
                        txtRegRenewalAmt.Value = FormatNumber(dtrenfee.Rows(0)("doctor_regfee").ToString, Convert.ToInt32(decimalCount))
                    Else
                        If opFee.Rows.Count > 0 Then
                            txtRegRenewalAmt.Value = FormatNumber(opFee.Rows(0)("opn_regfee").ToString(), Convert.ToInt32(decimalCount))
                        End If
                    End If
                End If

            Else
                If RenGrid And dtrenfee.Rows.Count > 0 Then

                    If Convert.ToDecimal((IIf(dtrenfee.Rows(0)("don_renfee").ToString() <> "", dtrenfee.Rows(0)("don_renfee").ToString(), "0"))) <> 0 Then
                        txtRegRenewalAmt.Value = FormatNumber(dtrenfee.Rows(0)("don_renfee").ToString, Convert.ToInt32(decimalCount))
                    Else
                        If opFee.Rows.Count > 0 Then
                            txtRegRenewalAmt.Value = FormatNumber(opFee.Rows(0)("opn_renfee").ToString(), Convert.ToInt32(decimalCount))
                        End If
                    End If
                Else
                    txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                End If
            End If
            footControl = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Reads the outpatient fee row for hfmhcode and, in "R" mode only, stores the fees in page
    ''' fields. It also shows the registration fee.
    ''' </summary>
    Private Sub GetOpFeeDetails()
        Try
            Dim opFeeDetails As DataTable
            Dim objOpFees As New CANewRegistrationBLL()
            opFeeDetails = objOpFees.GetOPFeeDetails(hfmhcode.Value)
            ' Without a fee row nothing is assigned, and the fields keep their earlier values.
            If opFeeDetails.Rows.Count > 0 Then
                ' Converts the "dd/MM/yyyy" text of txtRegDate through _genfun into billDate.
                _genfun.ConvertToDate(Me.txtRegDate.Value, billDate, "dd/MM/yyyy")
                Dim currdate As Date = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")
                If hfmenu.Value = "R" Then
                    ' Each fee is assigned only when its column is non-empty. Otherwise the
                    ' earlier field value stays, and txtRegRenewalAmt is left unchanged for the
                    ' registration fee.
                    If opFeeDetails.Rows(0)("opn_regfee").ToString() <> "" Then
                        regFee = CDec(opFeeDetails.Rows(0)("opn_regfee").ToString())
                        txtRegRenewalAmt.Value = FormatNumber(regFee, Convert.ToInt32(decimalCount))
                    End If
                    If opFeeDetails.Rows(0)("opn_splfee").ToString() <> "" Then

                        splFee = CDec(opFeeDetails.Rows(0)("opn_splfee").ToString())
                    End If
                    If opFeeDetails.Rows(0)("opn_advfee").ToString() <> "" Then

                        advFee = CDec(opFeeDetails.Rows(0)("opn_advfee").ToString())
                    End If
                    If opFeeDetails.Rows(0)("OPN_RENFEE").ToString() <> "" Then
                        renewalFee = opFeeDetails.Rows(0)("OPN_RENFEE").ToString()
                    End If
                End If

            End If

        Catch ex As Exception
            ' Builds a new GenFunction and logs the method name, message and raw URL. The
            ' exception is not rethrown, so fields set before the failure keep their values.
            _genfun = New GenFunction()
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
