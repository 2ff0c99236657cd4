' Declares the server-side half of a patient registration web page: typed references to the form's
' inputs, hidden fields and drop-down lists, plus page-level state such as fee totals, code
' strings, data transfer objects and tables. ASP.NET creates a new page instance for each request,
' so none of these fields keep their values between postbacks. Values that must survive a round
' trip travel in the hidden inputs or in the drop-down lists' view state instead.
Option Explicit On

Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Core
Imports System.Web
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain


Partial Public Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET binds each WithEvents field to the markup control with the same ID. UpdateProgress
    ''' needs the ScriptManager on the same page to work.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents LblPatId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtPatientID As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' Hidden inputs post their string Value back with the form, so page script and server code can
    ''' share values across a round trip.
    ''' </summary>
    Protected WithEvents hdPunslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnbkslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdntime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnvscslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdntoken As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnapptime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnautodob As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdntabid As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnvisitcount As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnisseparate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblRegDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtRegDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtBillNo As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' Unlike the plain HTML inputs, these DropDownList controls keep their items and selection in
    ''' view state across postbacks.
    ''' </summary>
    Protected WithEvents cmbPatientType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents cmbPaymentType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents cmbChartFor As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblcreditlimit As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents cmbtitle As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblCustomer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtFirstName As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSurname As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents cmbGender As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtDOB As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAgeYears As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtaddrss3 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtaddrss4 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtptphone As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtptpin As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' Inputs only post back if they sit inside this server form.
    ''' </summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Declared without New, so it stays Nothing until assigned.
    ''' </summary>
    Dim _appSetting As AppSettings
    ''' <summary>
    ''' These helpers are created again with every page instance, and so with every request.
    ''' </summary>
    Dim _genfun As New GenFunction
    Dim _SettingsBLL As New Cylaza.Mediware.CAS.Domain.SettingsBLL
    Dim _visitDto As New CANewRegVisitDto
    Dim _patientDto As New CANewRegPatientDto
    Dim decimalCount As Decimal
    Dim billDate As Date


    ''' <summary>
    ''' Each code starts as an empty string rather than Nothing, so it can be compared or
    ''' concatenated before it is assigned.
    ''' </summary>
    Dim reg_pd_code As String = "", con_pd_code As String = "", ren_pd_code As String = "", adv_pd_code As String = "", mlc_pd_code As String = ""
    ''' <summary>
    ''' Every total starts at zero for each request and only grows within that request.
    ''' </summary>
    Dim totconfee As Decimal = 0, totconfeedis As Decimal = 0, totregfee As Decimal = 0, totregfeedis As Decimal = 0, totadvfee As Decimal = 0, totadvfeedis As Decimal = 0, totSPfee As Decimal = 0, totSPfeedis As Decimal = 0, totfee As Decimal = 0
    Dim _Dtprow As DataRow
    Dim spl_pd_code As String = "", rpc_sl_no As String = "", vsc_sl_no As String = "", ins_sl_no As String = ""
    Dim isrenewal As Boolean = False
    ''' <summary>
    ''' Starts as an empty table with no columns until it is filled.
    ''' </summary>
    Dim _DtProList As New DataTable
    Dim renewalFee As String = 0
    Dim token As Integer
    Dim regFee As Decimal = 0
    Dim advFee As Decimal = 0
    Dim splFee As Decimal = 0
    ''' <summary>
    ''' Public, so markup or other classes can read it. It is new and empty on every request.
    ''' </summary>
    Public dtMandatory As New DataTable

    ''' <summary>
    ''' The field initializers above run as part of this constructor, before its empty body.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
