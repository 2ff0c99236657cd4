Imports System.IO
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Xunit

''' <summary>
''' The data layer's rules that the page's jobs rest on, each test on a fresh copy of the seeded
''' database named by the tests' own DatabasePath setting.
''' </summary>
Public Class DataLayerTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own
    ''' registration object.
    ''' </summary>
    Private ReadOnly registration As New CANewRegistrationBLL

    Public Sub New()
        ' Deleting the file makes the next SqlHelper call rebuild it from schema.sql and seed.sql,
        ' so every test starts on the seeded data alone.
        File.Delete(SqlHelper.DatabasePath())
    End Sub

    ''' <summary>
    ''' Every line shares the morning session, room R01 and MH01, so the tests vary only the code,
    ''' doctor, token and amount.
    ''' </summary>
    Private Shared Function Line(ByVal code As String, ByVal doctor As String, ByVal token As String, ByVal amount As Decimal) As CANewRegReceiptDto
        Return New CANewRegReceiptDto With {.Rpc_Code = code, .Do_Code = doctor, .sessioncode = "MORNING", .tokenno = token, .roomcode = "R01", .Rpn_GroAmt = amount, .Mh_Code = "MH01"}
    End Function

    ''' <summary>
    ''' This saves through SaveVisit with a receipt header, an ANIL patient, a visit with triage I,
    ''' and the fixed RG 100 and CN 200 receipt lines. The test fails if SaveVisit returns False.
    ''' The header is returned so a test can read what the save filled into it, such as Rpc_SlNo.
    ''' </summary>
    Private Function Save(ByVal ptNo As String, ByVal isNewPatient As Boolean, ByVal visitLines As List(Of CANewRegReceiptDto)) As CANewRegReceiptDto
        Dim header As New CANewRegReceiptDto With {.Pt_No = ptNo, .Rpd_Date = Date.Now, .Rpc_FinYear = "2026-2027", .Rpn_GroAmt = 300, .Mh_Code = "MH01"}
        Dim patient As New CANewRegPatientDto With {.PtNo = ptNo, .PtFirstName = "ANIL", .PtGender = "M", .PtDate = Date.Today, .ptnRegFee = "100.00"}
        Dim visit As New CANewRegVisitDto With {.pt_No = ptNo, .VisitDate = Date.Today, .TriageCat = "I"}
        Assert.True(registration.SaveVisit(visit, isNewPatient, patient, New List(Of CANewRegReceiptDto) From {Line("RG", "D001", "2", 100), Line("CN", "D001", "2", 200)}, header, visitLines))
        Return header
    End Function

    <Fact>
    Public Sub TokensSkipBlockedAndTakenNumbers()
        Dim visits As New VisitBLL
        ' SQLite returns integers as Int64, hence 1L. With no visits yet, COALESCE turns the
        ' missing maximum into 0 and adds 1, even though the seed blocks token 1.
        Assert.Equal(1L, visits.GenerateToken(Date.Today, "D001", "MORNING", "MH01").Rows(0)("TokenNo"))
        Assert.Equal("Y", visits.CheckTokenBlock(Date.Today, "D001", "MORNING", 1, "", "MH01", False).Rows(0)("TokenStatus"))
        Assert.Equal("N", visits.CheckTokenBlock(Date.Today, "D001", "MORNING", 2, "", "MH01", False).Rows(0)("TokenStatus"))
        ' The seed's block holds for today only, so token 1 is free on the next day.
        Assert.Equal("N", visits.CheckTokenBlock(Date.Today.AddDays(1), "D001", "MORNING", 1, "", "MH01", False).Rows(0)("TokenStatus"))
        Save("CA000001", False, New List(Of CANewRegReceiptDto) From {Line("RG", "D001", "2", 0)})
        ' The saved visit took token 2, so the next token is 2 + 1 = 3.
        Assert.Equal(3L, visits.GenerateToken(Date.Today, "D001", "MORNING", "MH01").Rows(0)("TokenNo"))
        ' CA000001 holds token 2 of that session. It therefore counts as a duplicate for another
        ' patient, but not for its holder or in the evening session.
        Assert.Equal("Y", registration.CheckTokenDuplicate(Date.Today, "D001", "MORNING", 2, "CA000002", "MH01").Rows(0)("TokenStatus"))
        Assert.Equal("N", registration.CheckTokenDuplicate(Date.Today, "D001", "MORNING", 2, "CA000001", "MH01").Rows(0)("TokenStatus"))
        Assert.Equal("N", registration.CheckTokenDuplicate(Date.Today, "D001", "EVENING", 2, "CA000002", "MH01").Rows(0)("TokenStatus"))
    End Sub

    <Fact>
    Public Sub LeaveAndSessionsDecideWhetherADoctorCanBeBooked()
        Dim doctors As New DoctorBLL
        ' The seed puts D004 on leave today only, and D001 not at all.
        Assert.Equal("Y", doctors.CheckDoctorLeave(Date.Today, "D004", "MORNING", "MH01").Rows(0)("LeaveStatus"))
        Assert.Equal("N", doctors.CheckDoctorLeave(Date.Today.AddDays(1), "D004", "MORNING", "MH01").Rows(0)("LeaveStatus"))
        Assert.Equal("N", doctors.CheckDoctorLeave(Date.Today, "D001", "MORNING", "MH01").Rows(0)("LeaveStatus"))
        Assert.Equal("N", registration.GetDoctorSessionDetails("D005", "NIGHT", Date.Today, "MH01").Rows(0)("DocSessionValue"))
        Assert.Equal("Y", registration.GetDoctorSessionDetails("D005", "MORNING", Date.Today, "MH01").Rows(0)("DocSessionValue"))
        ' The seed stores today's weekday name as D003's non-consulting day, so this holds
        ' whatever day the test runs.
        Assert.Equal(Date.Today.DayOfWeek.ToString, registration.GetDoctorFeeForRenewal("D003").Rows(0)("DOC_NONCON"))
    End Sub

    <Fact>
    Public Sub VisitsAreCountedForThePatientDoctorSessionAndDay()
        Assert.Equal(0, registration.CheckVisit("CA000001", "D001", "MORNING", Date.Today, "MH01"))
        Assert.Equal("N", registration.Checkvisitstatus("D001", "CA000001", "MH01"))
        Save("CA000001", False, New List(Of CANewRegReceiptDto) From {Line("RG", "D001", "2", 0)})
        ' A visit is counted only for the same patient, doctor, session and day.
        Assert.Equal(1, registration.CheckVisit("CA000001", "D001", "MORNING", Date.Today, "MH01"))
        Assert.Equal(0, registration.CheckVisit("CA000001", "D001", "MORNING", Date.Today.AddDays(-1), "MH01"))
        Assert.Equal(0, registration.CheckVisit("CA000002", "D001", "MORNING", Date.Today, "MH01"))
        Assert.Equal("Y", registration.Checkvisitstatus("D001", "CA000001", "MH01"))
    End Sub

    <Fact>
    Public Sub SavingWritesOnePatientNumberedReceiptsAndAVisitPerLine()
        Assert.Equal("CA000003", registration.GetPatientCode("CAS").Rows(0)("PT_NO"))
        Dim removed As CANewRegReceiptDto = Line("RG", "D003", "1", 0)
        removed.IsRemoved = True
        ' The removed line writes no visit, so this save adds two visits and the next save adds a
        ' third.
        Dim first As CANewRegReceiptDto = Save("CA000003", True, New List(Of CANewRegReceiptDto) From {Line("RG", "D001", "2", 0), Line("RG", "D002", "1", 0), removed})
        Dim second As CANewRegReceiptDto = Save("CA000003", True, New List(Of CANewRegReceiptDto) From {Line("RG", "D001", "3", 0)})
        ' Receipt serials run 1 then 2 across the two saves.
        Assert.Equal({"1", "2"}, {first.Rpc_SlNo, second.Rpc_SlNo})
        ' Saving twice as a new patient still leaves a single PATIENT row.
        Assert.Equal(1L, SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM PATIENT WHERE PT_NO = 'CA000003'"))
        Assert.Equal(3L, SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM VISIT WHERE PT_NO = 'CA000003'"))
        ' The four lines are the RG and CN receipt lines of each of the two saves; the visit lines
        ' add none.
        Assert.Equal(4L, SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM RECEIPT_LINE"))
        ' The receipt number is the financial-year code, a slash and the receipt serial.
        Assert.Equal("2026-2027/1", SqlHelper.ExecuteScalar("SELECT RP_NO FROM RECEIPT WHERE RPC_SLNO = 1"))
        ' The next patient code moves on once CA000003 is used.
        Assert.Equal("CA000004", registration.GetPatientCode("CAS").Rows(0)("PT_NO"))
        Assert.Equal(Date.Today, (New RegistrationBLL).GetPatientById("CA000003", "", "", "", "", "").Rows(0)("PTD_DATE"))
    End Sub

    <Fact>
    Public Sub ADuplicateMatchesOnFirstNameAddressMobileOrBirthDate()
        Dim candidates = Function(name As String, address As String, mobile As String, dob As String) (New RegistrationBLL).GetPatientDuplication(name, address, mobile, dob).Rows.Cast(Of DataRow).Select(Function(r) r("PT_NO").ToString).ToArray
        ' First name alone decides this case. Each later case gives a first name that no seeded
        ' patient has, so only the filled criterion can match.
        Assert.Equal({"CA000001"}, candidates("RAJAN", "", "", ""))
        Assert.Equal({"CA000002"}, candidates("ANIL", "LAKE HOUSE", "", ""))
        Assert.Equal({"CA000002"}, candidates("ANIL", "", "9847000002", ""))
        ' The birth date goes in as dd/MM/yyyy and is matched after conversion to the stored
        ' yyyy-MM-dd form.
        Assert.Equal({"CA000001"}, candidates("ANIL", "", "", "14/05/1980"))
        ' Empty address, mobile and birth date are skipped rather than compared, so an unknown
        ' first name finds nobody.
        Assert.Empty(candidates("ANIL", "", "", ""))
    End Sub

End Class
