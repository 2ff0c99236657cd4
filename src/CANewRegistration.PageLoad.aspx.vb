Imports System.Globalization
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' decimalCount is an instance field, so it is set on every request: from the settings on the
    ''' first load, from hdndecimalcount after. The rest runs on the first load only: later
    ''' postbacks keep the controls' values in their own state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsPostBack Then
            decimalCount = Val(hdndecimalcount.Value)
            Exit Sub
        End If

        Dim bll As New CANewRegistrationBLL
        hfmhcode.Value = Session("HoCode")
        hfuserCode.Value = Session("UserCode")
        hfoucode.Value = Session("CACounterCode")
        hfmenu.Value = IIf(Request("menu") = "V", "V", "R")
        Dim dtSettings As DataTable = bll.GetPatientRegistrationDetails()
        If dtSettings.Rows.Count > 0 Then
            decimalCount = Val(dtSettings.Rows(0).Item("OPC_DECIMALS").ToString)
            hdndecimalcount.Value = decimalCount
            hfopdcCode.Value = dtSettings.Rows(0).Item("OPDC_CODE").ToString
            hfBLCode.Value = dtSettings.Rows(0).Item("BL_CODE").ToString
            hfregpdcode.Value = dtSettings.Rows(0).Item("REG_PD_CODE").ToString
            hfconpdcode.Value = dtSettings.Rows(0).Item("CON_PD_CODE").ToString
            hfrenpdcode.Value = dtSettings.Rows(0).Item("REN_PD_CODE").ToString
            hfadvpdcode.Value = dtSettings.Rows(0).Item("ADV_PD_CODE").ToString
            hfmlcpdcode.Value = dtSettings.Rows(0).Item("MLC_PD_CODE").ToString
            hfsplpdcode.Value = dtSettings.Rows(0).Item("SPL_PD_CODE").ToString
        End If

        cmbPatientType.DataSource = bll.GetPatientTypes()
        cmbPatientType.DataTextField = "PTC_NAME"
        cmbPatientType.DataValueField = "PT_CODE"
        cmbPatientType.DataBind()
        cmbChartFor.DataSource = (New DoctorBLL).GetDoctors(hfmhcode.Value)
        cmbChartFor.DataTextField = "DOC_NAME"
        cmbChartFor.DataValueField = "DO_CODE"
        cmbChartFor.DataBind()
        cmbtitle.DataSource = bll.GetSalutationForRegistration("")
        cmbtitle.DataTextField = "SaAlias"
        cmbtitle.DataValueField = "SaCode"
        cmbtitle.DataBind()

        txtRegDate.Value = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        If hfmenu.Value = "R" Then GeneratePatientNo()
        FillRepeater("")
        LoadTriage()
        LoadMandatoryFields()

        ' Y registers a new patient; a patient loaded by ptno is updated (U) on the registration
        ' menu and revisited (N) on the visit menu.
        If Request("ptno") <> "" Then
            hidNewIns.Value = IIf(hfmenu.Value = "R", "U", "N")
            LoadPatient()
        Else
            hidNewIns.Value = "Y"
        End If
        _genfun.RunScript(Me, "SetDateFormat();ShowMandatory($('#hfmenu').val());", True)
    End Sub

    ''' <summary>
    ''' Shows the next patient number of the OPD in the patient ID field.
    ''' </summary>
    Private Sub GeneratePatientNo()
        Dim dtCode As DataTable = (New CANewRegistrationBLL).GetPatientCode(hfopdcCode.Value)
        If dtCode.Rows.Count > 0 Then
            txtPatientID.Value = dtCode.Rows(0).Item("PT_NO").ToString
        End If
    End Sub

    ''' <summary>
    ''' Binds the doctor grid to an empty line table with the columns its templates read, which
    ''' builds the header and the footer row where lines are entered. Callers pass "".
    ''' </summary>
    Private Sub FillRepeater(ByVal lines As String)
        Dim dt As New DataTable
        For Each column As String In {"Slno", "Doctor", "DoCode", "Session", "SessionCode", "ConsultingRoom", "ConRoomCode", "TimeOrToken", "ConsultFee", "AdvFee",
                                      "SpecialFee", "Amount", "DisPerc", "DisAmount", "pd_code", "Removed", "Saved", "Edited", "ItemSlno", "Token"}
            dt.Columns.Add(column)
        Next
        RptRegistration.DataSource = dt
        RptRegistration.DataBind()
    End Sub

    ''' <summary>
    ''' A partial postback renders the triage radios again with the default checked; this checks
    ''' again the category the user picked, which hdnTriage carries.
    ''' </summary>
    Private Sub TriageCheck()
        If hdnTriage.Value <> "" Then
            _genfun.RunScript(Me, "$('input[name=OPtTriage][value=""" & HttpUtility.JavaScriptStringEncode(hdnTriage.Value) & """]').prop('checked', true);TriageCheck();", False)
        End If
    End Sub

End Class
