Imports System.Data
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Globalization
Imports EO = Cylaza.Mediware.CAS.Domain

Partial Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page



#Region " Web Form Designer Generated Code "


#End Region
    ''' <summary>
    ''' Returns True when the weekday of the visit date is one of the doctor's non-consulting days.
    ''' The list is read from the DOC_NONCON column in the first row of GetDoctorFeeForRenewal. For
    ''' example, "Sunday Saturday" with a Saturday visit date gives True.
    ''' </summary>
    Private Function GetNonConsultingDays(ByVal docode As String) As Boolean
        Dim dtNonCon As New DataTable
        Dim tmpData As String = ""
        dtNonCon = (New EO.CANewRegistrationBLL).GetDoctorFeeForRenewal(docode)
        If dtNonCon.Rows.Count > 0 Then
            Dim nonConsultDays As String = dtNonCon.Rows(0).Item("DOC_NONCON").ToString
            ' The list is split on single spaces, and each part must match the English weekday
            ' name from DayOfWeek.ToString exactly, including case.
            Dim weekDayList() As String = nonConsultDays.Split(" ")
            ' The day checked is that of the visit date picked with the doctor (hfDocDate), today
            ' when none is given.
            Dim docDate As DateTime = DateTime.Now
            _genfun.ConvertToDate(hfDocDate.Value, docDate, "dd/MM/yyyy")
            Dim currentDay As String = docDate.DayOfWeek.ToString
            ' Array.Find returns Nothing when no name matches.
            tmpData = Array.Find(weekDayList, Function(dayName) dayName = currentDay)
        End If
        ' VB compares a Nothing string as equal to "", so both "no rows" and "no match" end in
        ' False.
        If tmpData <> Nothing Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Adds up the hidAmount of every grid line, then adds the registration or renewal amount and
    ''' the MLC amount. The renewal fee is added as well when isrenewal is set. Both branches of the
    ''' hfmenu test compute the same totals.
    ''' </summary>
    Private Sub GetAmount()
        Try
            If hfmenu.Value = "R" Then
                ' The totals are Strings, so each + converts the String to a number, adds, and
                ' stores the result back as a String. For example, lines of 200 and 150 give
                ' "350". With txtRegRenewalAmt at 50 and MLC blank, the payable is 400, shown as
                ' "400.00" when decimalCount is 2.
                Dim totAmount As String = 0
                Dim totPayable As String = 0
                For i As Integer = 0 To RptRegistration.Items.Count - 1
                    totAmount = totAmount + Convert.ToDouble(CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)
                Next
                If isrenewal Then
                    ' A blank MLC amount counts as zero. txtRegRenewalAmt and renewalFee get no
                    ' such default and must be numeric.
                    totPayable = totAmount + Convert.ToDouble(Convert.ToDecimal(txtRegRenewalAmt.Value)) + Convert.ToDouble(Convert.ToDecimal(renewalFee)) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))
                Else
                    totPayable = totAmount + Convert.ToDouble(Convert.ToDecimal(txtRegRenewalAmt.Value)) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))
                End If

                lblTotPayable.InnerText = FormatNumber(totPayable, Convert.ToInt32(decimalCount))
                ' hdnTotConAmt holds only the sum of the grid lines, without registration, renewal
                ' or MLC amounts.
                hdnTotConAmt.Value = totAmount
            Else
                Dim totAmount As String = 0
                Dim totPayable As String = 0
                For i As Integer = 0 To RptRegistration.Items.Count - 1
                    totAmount = totAmount + Convert.ToDouble(CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)
                Next
                If isrenewal Then
                    totPayable = totAmount + Convert.ToDouble(Convert.ToDecimal(txtRegRenewalAmt.Value)) + Convert.ToDouble(Convert.ToDecimal(renewalFee)) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))
                Else
                    totPayable = totAmount + Convert.ToDouble(Convert.ToDecimal(txtRegRenewalAmt.Value)) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))
                End If

                lblTotPayable.InnerText = FormatNumber(totPayable, Convert.ToInt32(decimalCount))
                hdnTotConAmt.Value = totAmount
            End If

        Catch ex As Exception
            ' The error is only logged. It is not rethrown and the user is not shown it.
            Dim genfun As New GenFunction
            genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Runs after a session is chosen in the footer. It checks leave, fills the consulting room and
    ''' checks session availability. It then generates the token and clicks the footer's imgAdd
    ''' element on the client. Any failed check returns before a token is generated.
    ''' </summary>
    Protected Sub btSession_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSession.ServerClick
        Try
            Dim doctorbal As New EO.DoctorBLL
            Dim appdatatable As DataTable
            Dim docdate As DateTime = Convert.ToDateTime(hfDocDate.Value)
            Dim appDate As DateTime
            ' Formatting to dd/MM/yyyy and parsing back keeps only the date part. If the parse
            ' fails, appDate stays DateTime.MinValue.
            Dim isvaliddate As Boolean = DateTime.TryParseExact(docdate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InstalledUICulture), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, appDate)
            Dim dtLeaveCheck As New DataTable
            Dim regbal As New EO.CANewRegistrationBLL

            Dim footControl As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)


            ' Leave is checked against the page's hfDoCode, not the footer's hidFootDoCode.
            dtLeaveCheck = doctorbal.CheckDoctorLeave(appDate, hfDoCode.Value, hfSessionCode.Value, hfmhcode.Value)
            If dtLeaveCheck.Rows.Count > 0 Then
                ' Only "Y" in the first row blocks the visit. The doctor and session are then
                ' cleared so both must be picked again.
                If dtLeaveCheck.Rows(0).Item("LeaveStatus").ToString = "Y" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Doctor is on leave');", True)
                    CType(footControl.FindControl("txtDoctor"), HtmlInputText).Value = ""
                    CType(footControl.FindControl("txtSession"), HtmlInputText).Value = ""
                    CType(footControl.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Return
                End If


            End If

            Dim footerdocode As String = ""

            footerdocode = CType(footControl.FindControl("hidFootDoCode"), HtmlInputHidden).Value
            ' The room lookup uses the footer doctor code. The first row fills the room text and
            ' both room-code hidden fields. With no rows, those fields keep whatever they held.
            Dim consultingRoomTable As DataTable = (New EO.CANewRegistrationBLL).GetDoctorsConsultingRoom(appDate, hfopdcCode.Value, "", footerdocode)
            If consultingRoomTable.Rows.Count > 0 Then
                CType(footControl.FindControl("txtConsultingRoom"), HtmlInputText).Value = consultingRoomTable.Rows(0).Item("consultdesc").ToString
                CType(footControl.FindControl("hdfFootConsultingRoom"), HtmlInputHidden).Value = consultingRoomTable.Rows(0).Item("crc_code").ToString
                CType(footControl.FindControl("hidFootConRoomCode"), HtmlInputHidden).Value = consultingRoomTable.Rows(0).Item("crc_code").ToString
            End If

            Dim session_token_Flag As String = ""
            session_token_Flag = (New EO.CANewRegistrationBLL).CheckTokenorTime()
            ' Session availability is checked only when CheckTokenorTime returns something other
            ' than "T".
            If session_token_Flag <> "T" Then
                appdatatable = regbal.GetDoctorSessionDetails(hfDoCode.Value, hfSessionCode.Value, appDate, hfmhcode.Value)
                ' Any value other than "N" counts as unavailable. An empty result throws at
                ' Rows(0), so the handler ends in the Catch with no token.
                If appdatatable.Rows(0).Item("DocSessionValue").ToString <> "N" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Doctor is not available for this session');", True)
                    CType(footControl.FindControl("txtDoctor"), HtmlInputText).Value = ""
                    CType(footControl.FindControl("txtSession"), HtmlInputText).Value = ""
                    CType(footControl.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Return
                End If
            End If

            footControl = Nothing

            ' GenerateToken both sets the token field and returns the token, and it fills the
            ' footer token fields.
            token = GenerateToken(appDate, hfDoCode.Value, hfSessionCode.Value, hfmhcode.Value)
            _genfun.RunScript(Me, "SetDateFormat();", False)

            ' This calls the page's own RunScript without the ready wrapper. The element is found
            ' by the ClientID of imgAdd inside the footer.
            RunScript("$('#" & RptRegistration.Controls(RptRegistration.Controls.Count - 1).FindControl("imgAdd").ClientID & "').click();")

        Catch ex As Exception
            Dim genfun As New GenFunction
            genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the next token number, then steps up past blocked tokens and past tokens already used.
    ''' For example, if TokenNo is 7, 7 is blocked and 8 is free, then 8 is checked for duplicates;
    ''' if 8 is taken, the result is 9.
    ''' </summary>
    Private Function GenerateToken(ByVal docdate As DateTime, ByVal docode As String, ByVal sessioncode As String, ByVal mhcode As String) As Integer
        Dim visitBAL As New EO.VisitBLL
        Dim TokenTable As New DataTable
        Dim TokenBlockTable As New DataTable
        Dim newregbal As New EO.CANewRegistrationBLL
        Try
            ' The token is reset first, so when TokenTable has no rows the footer receives 0.
            token = "0"
            Dim footControl As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)


            TokenTable = visitBAL.GenerateToken(docdate, docode, sessioncode, mhcode)

            If TokenTable.Rows.Count > 0 Then
                token = Convert.ToInt32(TokenTable.Rows(0).Item("TokenNo").ToString())
                TokenBlockTable = visitBAL.CheckTokenBlock(docdate, docode, sessioncode, token, "", mhcode, False)
                ' Each loop pass makes a new call, and the loop ends only when TokenStatus in the
                ' first row is something other than "Y".
                While TokenBlockTable.Rows(0).Item("TokenStatus").ToString() = "Y"
                    token = token + 1
                    TokenBlockTable = visitBAL.CheckTokenBlock(docdate, docode, sessioncode, token, "", mhcode, False)
                End While
                TokenTable = newregbal.CheckTokenDuplicate(docdate, docode, sessioncode, token, txtPatientID.Value, mhcode)
                While TokenTable.Rows(0).Item("TokenStatus").ToString() = "Y"
                    token = token + 1
                    TokenTable = newregbal.CheckTokenDuplicate(docdate, docode, sessioncode, token, txtPatientID.Value, mhcode)
                End While
            End If

            Dim registrationbal As New EO.CANewRegistrationBLL
            Dim registrationdt As DataTable


            ' The payment codes from the first row are copied into page hidden fields each time a
            ' token is generated.
            registrationdt = registrationbal.GetPatientRegistrationDetails()
            If registrationdt.Rows.Count > 0 Then
                hfregpdcode.Value = registrationdt.Rows(0).Item("REG_PD_CODE").ToString
                hfconpdcode.Value = registrationdt.Rows(0).Item("CON_PD_CODE").ToString
                hfrenpdcode.Value = registrationdt.Rows(0).Item("REN_PD_CODE").ToString
                hfadvpdcode.Value = registrationdt.Rows(0).Item("ADV_PD_CODE").ToString
                hfmlcpdcode.Value = registrationdt.Rows(0).Item("MLC_PD_CODE").ToString
                hfsplpdcode.Value = registrationdt.Rows(0).Item("SPL_PD_CODE").ToString
            End If


            Dim session_token_Flag As String = ""

            session_token_Flag = registrationbal.CheckTokenorTime()

            ' A visit opened from an appointment (bkslno set with From=Appointment, or From=Appm)
            ' keeps the appointment's hdntoken and hdntime. The generated token is not used in
            ' that case.
            If ((Request("bkslno") <> "" And Request("From") = "Appointment") Or Request("From") = "Appm") Then 'change appointment tp appointment 02.06.2016

                If session_token_Flag = "T" Then
                    ' In time mode ("T") the visible field shows the time while the hidden field
                    ' keeps the token.
                    CType(footControl.FindControl("txtTimeOrToken"), HtmlInputText).Value = hdntime.Value
                    CType(footControl.FindControl("hidFoottoken"), HtmlInputHidden).Value = hdntoken.Value

                Else
                    CType(footControl.FindControl("txtTimeOrToken"), HtmlInputText).Value = hdntoken.Value
                    CType(footControl.FindControl("hidFoottoken"), HtmlInputHidden).Value = hdntoken.Value
                End If

            Else
                If session_token_Flag = "T" Then
                    ' Outside appointments, time mode shows "00:00:00" and keeps the generated
                    ' token in the hidden field.
                    CType(footControl.FindControl("txtTimeOrToken"), HtmlInputText).Value = "00:00:00"
                    CType(footControl.FindControl("hidFoottoken"), HtmlInputHidden).Value = token
                Else
                    CType(footControl.FindControl("txtTimeOrToken"), HtmlInputText).Value = token
                    CType(footControl.FindControl("hidFoottoken"), HtmlInputHidden).Value = token
                End If
            End If

            footControl = Nothing

            Return token

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' On error the method returns 0, but the token field may already hold a partial value.
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Registers a client script. When addScriptTag is set, the script is wrapped in a jQuery ready
    ''' handler.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)

        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key combines the current second with Rnd, so blocks registered in the same request
        ' get different keys. A repeated key would cause the later block to be ignored.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)

    End Sub


    ''' <summary>
    ''' Runs after a doctor is chosen in the footer. It rejects a doctor already in the grid and
    ''' rejects non-consulting days. It then fills the footer fees from the doctor's fee row and the
    ''' OP fee settings.
    ''' </summary>
    Protected Sub btDoctor_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btDoctor.ServerClick
        Dim regbal As New EO.CANewRegistrationBLL
        Dim TotalAmt As Decimal
        Dim consultfee As Decimal = 0
        Dim docDate As DateTime
        Try
            Dim footerdocode As String = ""
            Dim isdocodeexists As Boolean = False
            Dim footControl As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
            Dim footerdiv As String

            footerdocode = CType(footControl.FindControl("hidFootDoCode"), HtmlInputHidden).Value
            footControl = Nothing


            ' Every grid line with the footer's doctor code counts as a duplicate, whatever its
            ' session. The highlight is cleared on each matching line.
            For i As Integer = 0 To RptRegistration.Items.Count - 1
                If footerdocode = CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value Then
                    isdocodeexists = True

                    Dim hiddendiv As HtmlTableRow = CType(RptRegistration.Items(i).FindControl("rwSeleceted"), HtmlTableRow)
                    footerdiv = hiddendiv.ID
                    hiddendiv.Style(HtmlTextWriterStyle.BackgroundColor) = ""

                End If
            Next

            ' The footer's doctor text and both doctor hidden fields are cleared, so a doctor must
            ' be picked again.
            If isdocodeexists Then
                Dim control_foot As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                CType(control_foot.FindControl("txtDoctor"), HtmlInputText).Value = ""
                CType(control_foot.FindControl("hdfFootDoctor"), HtmlInputHidden).Value = ""
                CType(control_foot.FindControl("hidFootDoCode"), HtmlInputHidden).Value = ""
                control_foot = Nothing
                _genfun.RunScript(Me, "ShowMandatory($('#hfmenu').val());", True)
                _genfun.RunScript(Me, "ShowError('Warning','Duplicate Doctor');", True)
                Return
            End If

            _genfun.ConvertToDate(hfDocDate.Value, docDate, "dd/MM/yyyy")
            ' The check uses the page's hfDoCode together with the date in hfDocDate.
            If GetNonConsultingDays(hfDoCode.Value) Then
                _genfun.RunScript(Me, "ShowMandatory($('#hfmenu').val());", True)
                _genfun.RunScript(Me, "ShowError('Warning','Non Consulting Days');", True)
                Return
            End If
            GetRegistrationorRenewalchrg()
            Dim renewaltable As DataTable = regbal.GetDoctorFeeForRenewal(hfDoCode.Value)
            Dim OpFeedt As New DataTable
            OpFeedt = regbal.GetOPFeeDetails(hfmhcode.Value)
            ' regFee, splFee and advFee change only when their column is non-empty; otherwise they
            ' keep their earlier values.
            If OpFeedt.Rows.Count > 0 Then
                If OpFeedt.Rows(0).Item("opn_regfee").ToString() <> "" Then

                    regFee = Convert.ToDecimal(OpFeedt.Rows(0).Item("opn_regfee").ToString())

                End If
                If OpFeedt.Rows(0).Item("opn_splfee").ToString() <> "" Then

                    splFee = Convert.ToDecimal(OpFeedt.Rows(0).Item("opn_splfee").ToString())

                End If
                If OpFeedt.Rows(0).Item("opn_advfee").ToString() <> "" Then

                    advFee = Convert.ToDecimal(OpFeedt.Rows(0).Item("opn_advfee").ToString())

                End If
            End If

            If renewaltable.Rows.Count > 0 Then
                Dim control_foot As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)


                ' A DBNull first-visit fee leaves consultfee at 0 and txtConsultFee unchanged.
                If IsDBNull(renewaltable.Rows(0).Item("Don_ConFirst")) = False Then
                    consultfee = CDec(renewaltable.Rows(0).Item("Don_ConFirst"))


                    CType(control_foot.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(consultfee, Convert.ToInt32(decimalCount))
                End If

                CType(control_foot.FindControl("hidFootDisPerc"), HtmlInputHidden).Value = "0.00"
                CType(control_foot.FindControl("txtAdvFee"), HtmlInputText).Value = "0.00"
                If splFee <> 0 Then
                    CType(control_foot.FindControl("txtSpecialFee"), HtmlInputText).Value = splFee
                Else
                    CType(control_foot.FindControl("txtSpecialFee"), HtmlInputText).Value = "0.00"
                End If

                ' Amount is consult fee minus advance fee plus special fee. For example, 500 −
                ' 0.00 + 100 gives 600, written without formatting.
                CType(control_foot.FindControl("txtAmount"), HtmlInputText).Value = consultfee - Convert.ToDecimal(CType(control_foot.FindControl("txtAdvFee"), HtmlInputText).Value) + Convert.ToDecimal(CType(control_foot.FindControl("txtSpecialFee"), HtmlInputText).Value)

                ' The discount amount is Amount × DisPerc / 100, rounded to 2 places. Because
                ' hidFootDisPerc was just set to 0.00, this gives 0 here.
                TotalAmt = CDec(FormatNumber(((Convert.ToDecimal(CType(control_foot.FindControl("txtAmount"), HtmlInputText).Value) * Convert.ToDecimal(CType(control_foot.FindControl("hidFootDisPerc"), HtmlInputHidden).Value)) / 100), 2))
                CType(control_foot.FindControl("hidFootDisAmt"), HtmlInputHidden).Value = FormatNumber(TotalAmt, Convert.ToInt32(decimalCount))

                ' Focus moves to the session field, the next step after the doctor.
                CType(control_foot.FindControl("txtSession"), HtmlInputText).Focus()

                control_foot = Nothing


            End If

            _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", False)
            TriageCheck()

        Catch ex As Exception
            Dim genfun As New GenFunction
            genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

End Class
