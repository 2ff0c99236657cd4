Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' One visit of the casualty registration: the patient, the main doctor, triage, MLC and who
    ''' brought the patient.
    ''' </summary>
    Public Class CANewRegVisitDto
        Public Property DoctorCode As String
        Public Property HospitalCode As String
        Public Property InsuranceNo As String
        Public Property PatientNo As String
        ''' <summary>
        ''' SaveVisit writes this as SC_CODE on every visit row it inserts.
        ''' </summary>
        Public Property SchemeCode As String
        ''' <summary>
        ''' SaveVisit stores this unchanged as VSC_TRIAGE of each visit row.
        ''' </summary>
        Public Property TriageCat As String
        ''' <summary>
        ''' Becomes US_CODE of each visit row; the receipt header takes its user from the receipt
        ''' DTO's own UserCode instead.
        ''' </summary>
        Public Property UserCode As String
        ''' <summary>
        ''' Copied to VSC_WHOBROUGHT of every visit row written by one save.
        ''' </summary>
        Public Property VSC_WHOBROUGHT As String
        Public Property cn_Code As String
        Public Property isseparatebill As String
        ''' <summary>
        ''' SaveVisit does not read this for a visit's MH_CODE; each visit row takes MH_CODE from
        ''' the Mh_Code of its own doctor line.
        ''' </summary>
        Public Property mh_Code As String
        ''' <summary>
        ''' The patient number SaveVisit writes as PT_NO of every visit row. It is read here, not
        ''' from the receipt header's Pt_No or the patient DTO's PtNo, so visits and receipt carry
        ''' different numbers when these differ.
        ''' </summary>
        Public Property pt_No As String
        Public Property vsc_InHouse As String
        Public Property vsc_Machine As String
        Public Property vsc_Module As String
        Public Property vsc_OsUser As String
        ''' <summary>
        ''' Stored as VSC_TYPE of each visit row.
        ''' </summary>
        Public Property vsc_Type As String
        ''' <summary>
        ''' SaveVisit stores True as "Y" and False as "N" in VSC_EMERGENCY; MLC maps the same way
        ''' into VSC_MLC.
        ''' </summary>
        Public Property EmergencyVisit As Boolean
        Public Property MLC As Boolean
        Public Property NewInsurance As Boolean
        Public Property App_BkSlno As Integer
        ''' <summary>
        ''' Passed through SqlHelper.ToSqlDate into VSD_DATE. CheckVisit and CheckTokenDuplicate
        ''' convert their date the same way, so they find the visits SaveVisit stores.
        ''' </summary>
        Public Property VisitDate As Date
    End Class

    ''' <summary>
    ''' The patient's demographics as the registration form collects them.
    ''' </summary>
    Public Class CANewRegPatientDto
        Public Property DO_CODE As String
        Public Property DistEmiratesCode As String
        Public Property Emirates As String
        Public Property Foreigner As String
        ''' <summary>
        ''' Written as MH_CODE only when SaveVisit inserts a new patient; UpdatePatDemography leaves
        ''' it out.
        ''' </summary>
        Public Property HospitalCode As String
        Public Property PTC_IDENTIFICATIONMARK As String
        Public Property PatientType As String
        ''' <summary>
        ''' The address lines map out of order: PtAddress1 to PTC_LOADD1, PtAddress4 to PTC_LOADD2,
        ''' PtAddress3 to PTC_LOADD3 and Emirates to PTC_LOADD4.
        ''' </summary>
        Public Property PtAddress1 As String
        Public Property PtAddress3 As String
        Public Property PtAddress4 As String
        ''' <summary>
        ''' Stored in the REGION column.
        ''' </summary>
        Public Property PtCity As String
        Public Property PtFirstName As String
        ''' <summary>
        ''' Stored as PTC_PTNAME, while PtFirstName goes to FIRSTNAME.
        ''' </summary>
        Public Property PtFullName As String
        Public Property PtGender As String
        Public Property PtHomePhone As String
        ''' <summary>
        ''' Written to the PTLASTNAME column.
        ''' </summary>
        Public Property PtMiddleName As String
        Public Property PtMobile As String
        Public Property PtNationality As String
        Public Property PtNationalityCode As String
        ''' <summary>
        ''' Key of the patient row. UpdatePatDemography matches PT_NO against it, and SaveVisit
        ''' inserts a patient only when it is non-empty and no PATIENT row has it yet.
        ''' </summary>
        Public Property PtNo As String
        Public Property PtPinCode As String
        Public Property PtRegionCode As String
        Public Property PtcInsurance As String
        Public Property Ptc_Patient As String
        Public Property Ptc_Type As String
        Public Property Rpc_Type As String
        Public Property SalutationCode As String
        Public Property Unknown As String
        Public Property UserCode As String
        Public Property mhcode As String
        Public Property ptCode As String
        Public Property ptmlc As String
        ''' <summary>
        ''' Parsed with the invariant culture and NumberStyles.Number, so "1,250.50" becomes 1250.50
        ''' in PTN_REGFEE. Null or empty text stores NULL. Other text throws a FormatException, even
        ''' in UpdatePatDemography, which builds the full value list before taking 28 values.
        ''' </summary>
        Public Property ptnRegFee As String
        ''' <summary>
        ''' Parsed like ptnRegFee into PTN_TOTAL.
        ''' </summary>
        Public Property ptnTotal As String
        Public Property YearAge As Integer
        Public Property MonthAge As Integer
        Public Property DayAge As Integer
        ''' <summary>
        ''' Date.MinValue is stored as NULL; any other date goes through SqlHelper.ToSqlDate.
        ''' </summary>
        Public Property PtDOB As Date
        ''' <summary>
        ''' Date.MinValue is replaced by today's date. Only a new registration writes it, as
        ''' PTD_DATE.
        ''' </summary>
        Public Property PtDate As Date
    End Class

    ''' <summary>
    ''' A receipt header or one of its lines (registration, MLC, consultation, advance, special
    ''' fee), or one doctor line of the visit.
    ''' </summary>
    Public Class CANewRegReceiptDto
        Public Property APBK_BKSLNO As String
        Public Property Bl_Code As String
        Public Property Cn_Code As String
        Public Property Da_Code As String
        Public Property Dc_Code As String
        Public Property Do_Code As String
        Public Property Ins_SlNo As String
        ''' <summary>
        ''' Written to the header's RPC_PORTAL column.
        ''' </summary>
        Public Property IsPortalRegistration As String
        ''' <summary>
        ''' On the header this is the receipt's MH_CODE; on a doctor line it becomes that visit
        ''' row's MH_CODE.
        ''' </summary>
        Public Property Mh_Code As String
        Public Property MultiHospitalCode As String
        Public Property PUN_SLNO As String
        Public Property Pd_Code As String
        Public Property Pt_No As String
        Public Property Ptc_Name As String
        Public Property Rpc_AccNo As String
        Public Property Rpc_Cacr As String
        Public Property Rpc_Cancel As String
        Public Property Rpc_CardAppCode As String
        Public Property Rpc_CardName As String
        Public Property Rpc_CardNo As String
        Public Property Rpc_CashType As String
        Public Property Rpc_CcAuthCode As String
        ''' <summary>
        ''' Used both as the header's RPC_CODE and as each receipt line's RPC_CODE.
        ''' </summary>
        Public Property Rpc_Code As String
        Public Property Rpc_CollPrint As String
        Public Property Rpc_EmpCode As String
        Public Property Rpc_Ent As String
        ''' <summary>
        ''' Prefix of the receipt number. SaveVisit sets RP_NO to this, a slash, then the new
        ''' serial, so "X" and serial 57 give "X/57".
        ''' </summary>
        Public Property Rpc_FinYear As String
        Public Property Rpc_InHouse As String
        Public Property Rpc_Machine As String
        Public Property Rpc_Module As String
        Public Property Rpc_Name As String
        ''' <summary>
        ''' Written to the header's OPDC_CODE column.
        ''' </summary>
        Public Property Rpc_OpdCode As String
        Public Property Rpc_OsUser As String
        Public Property Rpc_Patient As String
        Public Property Rpc_Scheme As String
        ''' <summary>
        ''' Filled by SaveVisit with the new receipt's serial, as text, before the transaction
        ''' commits.
        ''' </summary>
        Public Property Rpc_SlNo As String
        Public Property Rpc_Type As String
        Public Property Sa_Code As String
        Public Property Sc_Code As String
        Public Property Us_Code As String
        ''' <summary>
        ''' The header's US_CODE comes from this property; Us_Code is not read by SaveVisit.
        ''' </summary>
        Public Property UserCode As String
        Public Property emergency As String
        Public Property firstname As String
        ''' <summary>
        ''' Becomes CRC_CODE, the consulting room of the visit row made from this doctor line.
        ''' </summary>
        Public Property roomcode As String
        Public Property rpc_colluscode As String
        ''' <summary>
        ''' SE_CODE on both the receipt line and the visit row built from this DTO.
        ''' </summary>
        Public Property sessioncode As String
        ''' <summary>
        ''' Stored as VSN_TOKEN. CheckTokenDuplicate looks for another patient's visit with the same
        ''' token, doctor, session and day.
        ''' </summary>
        Public Property tokenno As String
        Public Property IsEdited As Boolean
        ''' <summary>
        ''' Doctor lines with True get no visit row. SaveVisit writes receipt lines whatever this
        ''' holds.
        ''' </summary>
        Public Property IsRemoved As Boolean
        Public Property IsSaved As Boolean
        Public Property slno As Integer
        ''' <summary>
        ''' Stored as RPD_CNT of the receipt line.
        ''' </summary>
        Public Property Rpc_Cnt As Integer
        Public Property Rpd_ChqDate As Date
        ''' <summary>
        ''' Date.MinValue stores NULL; otherwise stored as "yyyy-MM-dd HH:mm:ss" text in RPD_DATE.
        ''' </summary>
        Public Property Rpd_Date As Date
        Public Property Rpd_ExpiryDate As Date
        ''' <summary>
        ''' Converted like Rpd_Date into RPD_COLLDATE.
        ''' </summary>
        Public Property rpd_colldate As Date
        Public Property Rpn_AdjPaid As Decimal
        Public Property Rpn_AdjReceived As Decimal
        Public Property Rpn_Balance As Decimal
        Public Property Rpn_BalanceCashReturn As Decimal
        Public Property Rpn_Card As Decimal
        Public Property Rpn_Cash As Decimal
        Public Property Rpn_Cheque As Decimal
        Public Property Rpn_Collected As Decimal
        Public Property Rpn_CollectedCash As Decimal
        Public Property Rpn_Copayment As Decimal
        Public Property Rpn_CopaymentPer As Decimal
        Public Property Rpn_Credit As Decimal
        Public Property Rpn_Deduct As Decimal
        Public Property Rpn_DisAmt As Decimal
        Public Property Rpn_DisPerc As Decimal
        Public Property Rpn_GroAmt As Decimal
        Public Property Rpn_NetAmt As Decimal
        Public Property Rpn_OutStand As Decimal
        Public Property Rpn_PtPayable As Decimal
        Public Property Rpn_Refund As Decimal
        Public Property Rpn_TotCoPayment As Decimal
        Public Property Rpn_TotDeduct As Decimal
    End Class

    ''' <summary>
    ''' Patient details kept aside while the search loads a patient.
    ''' </summary>
    Public Class PatientDto
        Public Property Foreigner As String
        Public Property PtServiceNo As String
        Public Property PtcInsurance As String
        Public Property PtcInsuranceCompany As String
        Public Property Ptc_Patient As String
    End Class

    ''' <summary>
    ''' The hospital's settings; the page reads none of its members.
    ''' </summary>
    Public Class HospitalSettingsDto
    End Class

End Namespace
