Imports Xunit

''' <summary>
''' The page's jobs, driven over HTTP as the browser's postbacks drive them, each test on a fresh
''' copy of the seeded database.
''' </summary>
Public Class PageTests

    ''' <summary>
    ''' The page shows and takes dates as dd/MM/yyyy. Invariant culture keeps the slashes whatever
    ''' the test machine's culture.
    ''' </summary>
    Private Shared ReadOnly Today As String = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)

    Public Sub New()
        ' Deleting the site's database makes its next request rebuild it from the seed, so no test
        ' sees another test's saves.
        PageClient.ResetDatabase()
    End Sub

    ''' <summary>
    ''' This takes alternating names and values, as in Values("cmbtitle", "MRS"), so pairs must have
    ''' an even count.
    ''' </summary>
    Private Shared Function Values(ByVal ParamArray pairs() As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            result(pairs(i)) = pairs(i + 1)
        Next
        Return result
    End Function

    <Fact>
    Public Sub OpeningThePageShowsTheFormFilledFromTheData()
        Dim page As New PageClient()
        ' The dropdowns and the triage choices are filled from the seeded tables.
        Assert.Contains(">Dr. Ravi Kumar</option>", page.Page)
        Assert.Contains(">Mrs.</option>", page.Page)
        Assert.Contains(">Staff</option>", page.Page)
        Assert.Contains("Immediate", page.Page)
        ' Two patients are seeded, so a new registration is offered CA000003, and hidNewIns is Y
        ' for a new registration.
        Assert.Equal("CA000003", page.Fields("txtPatientID"))
        Assert.Equal(Today, page.Fields("txtRegDate"))
        Assert.Equal("Y", page.Fields("hidNewIns"))
        Assert.Equal("MH01", page.Fields("hfmhcode"))
        ' The mobile box is marked as a mandatory field through its Mandatory class.
        Assert.Matches("id=""txtMobile""[^>]*class=""Mandatory""", page.Page)
    End Sub

    <Fact>
    Public Sub PickingADoctorFillsTheFeesAndTheRegistrationCharge()
        Dim page As New PageClient()
        ' D002's consultation fee fills both footer boxes, and the registration charge comes out
        ' at 150.00.
        page.PickDoctor("Dr. Ravi Kumar", "D002")
        Assert.Equal("300.00", page.Fields(page.Foot("txtConsultFee")))
        Assert.Equal("300.00", page.Fields(page.Foot("txtAmount")))
        Assert.Equal("150.00", page.Fields("txtRegRenewalAmt"))
    End Sub

    <Fact>
    Public Sub AmountsTakeTheDecimalPlacesOfTheSettings()
        ' Query first opens the page when the database is missing. This update therefore lands in
        ' the freshly rebuilt database before the page below reads it.
        PageClient.Query("UPDATE REG_SETTINGS SET OPC_DECIMALS = @p0", 3)
        Dim page As New PageClient()
        page.PickDoctor("Dr. Ravi Kumar", "D002")
        ' With three decimals set, 300 shows as 300.000 and 150 as 150.000.
        Assert.Equal("300.000", page.Fields(page.Foot("txtConsultFee")))
        Assert.Equal("150.000", page.Fields("txtRegRenewalAmt"))
    End Sub

    <Fact>
    Public Sub PickingASessionAddsTheLineWithRoomAndTokenAndTheTotal()
        Dim page As New PageClient()
        ' Picking the session adds the line. D001 gets its room and token 2, since the seed blocks
        ' token 1. The total is the RG 100 plus the CN 200 that the credit test's receipt lines
        ' show.
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        Assert.Equal({"D001"}, page.Lines("hidDoCode"))
        Assert.Equal({"Casualty Room 1"}, page.Lines("hidConsultingRoom"))
        Assert.Equal({"2"}, page.Lines("hidToken"))
        Assert.Equal("300.00", page.TotalPayable)
        ' The 600.00 is the first line's 300.00 plus D002's 300.00 consultation, with no second
        ' registration charge.
        page.AddLine("Dr. Ravi Kumar", "D002", "MORNING")
        Assert.Equal({"D001", "D002"}, page.Lines("hidDoCode"))
        Assert.Equal("600.00", page.TotalPayable)
    End Sub

    <Fact>
    Public Sub EditingALinePutsItInTheFooterAndUpdatesTheSameLine()
        Dim page As New PageClient()
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        page.AddLine("Dr. Ravi Kumar", "D002", "MORNING")
        ' ImageButton1 on the first line loads that line into the footer, and hidFootItemSlno 1
        ' records which line the footer is editing.
        page.ClickImage("ImageButton1", 0)
        Assert.Equal("Dr. Asha Menon", page.Fields(page.Foot("txtDoctor")))
        Assert.Equal("1", page.Fields(page.Foot("hidFootItemSlno")))
        page.PickSession("EVENING")
        Assert.Equal({"D001", "D002"}, page.Lines("hidDoCode"))
        Assert.Equal({"EVENING", "MORNING"}, page.Lines("hidSessionCode"))

        page = New PageClient()
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        ' The line being edited is replaced by whatever the footer adds next, even another doctor,
        ' so D001 is gone.
        page.ClickImage("ImageButton1", 0)
        page.AddLine("Dr. Ravi Kumar", "D002", "MORNING")
        Assert.Equal({"D002"}, page.Lines("hidDoCode"))
    End Sub

    <Fact>
    Public Sub DeletingALineRemovesItAndItsAmount()
        Dim page As New PageClient()
        page.PickDoctor("Dr. Asha Menon", "D001")
        ' Blank advance and special fees go in with the first line. The line is still accepted,
        ' and the total below counts them as nothing.
        page.Fields(page.Foot("txtAdvFee")) = ""
        page.Fields(page.Foot("txtSpecialFee")) = ""
        page.PickSession("MORNING")
        page.AddLine("Dr. Ravi Kumar", "D002", "MORNING")
        ' Deleting the second line drops D002 and its amount, and leaves the first line's token
        ' and discount as they were.
        page.ClickImage("imgDelete", 1)
        Assert.Equal({"D001"}, page.Lines("hidDoCode"))
        Assert.Equal({"2"}, page.Lines("hidToken"))
        Assert.Equal({"0.00"}, page.Lines("hidDisPerc"))
        Assert.Equal("300.00", page.TotalPayable)

        page.FillPatient("DEVI")
        ' The saved visit is the kept line alone, with the token it was given.
        page.Save()
        Assert.Contains("ShowSuccess();", page.Page)
        Assert.Equal({"D001 2"}, PageClient.Query("SELECT DO_CODE || ' ' || VSN_TOKEN FROM VISIT WHERE PT_NO = @p0", "CA000003"))
    End Sub

    <Fact>
    Public Sub ClearingResetsTheFooter()
        Dim page As New PageClient()
        page.PickDoctor("Dr. Ravi Kumar", "D002")
        ' ImageButton4 on the footer clears the picked doctor and puts the fee back to 0.00.
        page.ClickImage("ImageButton4")
        Assert.Equal("", page.Fields(page.Foot("txtDoctor")))
        Assert.Equal("0.00", page.Fields(page.Foot("txtConsultFee")))
    End Sub

    <Fact>
    Public Sub DoctorLinesThatCannotBeTakenAreRefused()
        Dim page As New PageClient()
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        ' A doctor who is already on a line is refused.
        page.PickDoctor("Dr. Asha Menon", "D001")
        Assert.Contains("ShowError('Warning','Duplicate Doctor');", page.Page)

        page = New PageClient()
        page.PickDoctor("Dr. Meera Nair", "D003")
        ' The seed makes today a non-consulting day for D003. With the registration date moved to
        ' tomorrow, the same pick goes through and fills D003's 250.00 fee.
        Assert.Contains("ShowError('Warning','Non Consulting Days');", page.Page)
        page.Fields("txtRegDate") = Date.Today.AddDays(1).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        page.PickDoctor("Dr. Meera Nair", "D003")
        Assert.DoesNotContain("Non Consulting Days", page.Page)
        Assert.Equal("250.00", page.Fields(page.Foot("txtConsultFee")))

        page = New PageClient()
        page.AddLine("Dr. John Mathew", "D004", "MORNING")
        ' D004 is on leave today, so the session pick adds no line.
        Assert.Contains("ShowError('Warning','Doctor is on leave');", page.Page)
        Assert.Empty(page.Lines("hidDoCode"))

        page = New PageClient()
        page.AddLine("Dr. Sara Thomas", "D005", "MORNING")
        ' The morning session is refused for D005, and no line is added.
        Assert.Contains("ShowError('Warning','Doctor is not available for this session');", page.Page)
        Assert.Empty(page.Lines("hidDoCode"))

        page = New PageClient()
        ' Adding from an empty footer asks for a doctor first.
        page.ClickImage("imgAdd")
        Assert.Contains("ShowError('Warning','Select Doctor');", page.Page)
    End Sub

    <Fact>
    Public Sub SavingOnCreditWritesPatientVisitAndReceiptsAndClearsTheForm()
        Dim page As New PageClient()
        ' Payment type R saves on credit, and the MLC box with 50 adds that amount to the bill.
        page.FillPatient("ANIL", payment:="R")
        page.Fields("chkMLCForPatient") = "on"
        page.Fields("txtMLCAmount") = "50"
        page.Fields("hdnTriage") = "O"
        page.Fields("txtWhoBrought") = "POLICE"
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        ' The 350.00 is the RG 100, ML 50 and CN 200 receipt lines checked below.
        Assert.Equal("350.00", page.TotalPayable)
        page.Save()
        Assert.Contains("ShowSuccess();", page.Page)
        ' After a save the form is emptied and the next patient code is offered.
        Assert.Equal("CA000004", page.Fields("txtPatientID"))
        Assert.Equal("", page.Fields("txtFirstName"))
        Assert.Equal({"ANIL"}, PageClient.Query("SELECT FIRSTNAME FROM PATIENT WHERE PT_NO = @p0", "CA000003"))
        ' One visit row carries the doctor, session, token 2, room R01, triage O, MLC flag Y and
        ' who brought the patient, joined into one string.
        Assert.Equal({"D001 MORNING 2 R01 O Y POLICE"}, PageClient.Query("SELECT DO_CODE || ' ' || SE_CODE || ' ' || VSN_TOKEN || ' ' || CRC_CODE || ' ' || VSC_TRIAGE || ' ' || VSC_MLC || ' ' || VSC_WHOBROUGHT FROM VISIT WHERE PT_NO = @p0", "CA000003"))
        ' On credit the whole 350 goes to RPN_CREDIT and none of it to RPN_CASH.
        Assert.Equal({"R 350 350 0"}, PageClient.Query("SELECT RPC_CACR || ' ' || RPN_GROAMT || ' ' || RPN_CREDIT || ' ' || RPN_CASH FROM RECEIPT WHERE PT_NO = @p0", "CA000003"))
        ' In RPL_ID order the lines are registration, then MLC, then consultation.
        Assert.Equal({"RG 100", "ML 50", "CN 200"}, PageClient.Query("SELECT RPC_CODE || ' ' || RPN_GROAMT FROM RECEIPT_LINE ORDER BY RPL_ID"))
    End Sub

    <Fact>
    Public Sub SavingByCashOpensThePaymentDialogWhoseOkSaves()
        Dim page As New PageClient()
        page.FillPatient("BINDU", payment:="C")
        page.AddLine("Dr. Ravi Kumar", "D002", "MORNING")
        ' For cash the first save only opens the payment dialog. Nothing is written until the
        ' dialog's OK button, btnadvsav, posts.
        page.Save()
        Assert.Contains("ShowPaymentMode();", page.Page)
        Assert.Empty(PageClient.Query("SELECT PT_NO FROM PATIENT WHERE PT_NO = @p0", "CA000003"))
        page.Post("btnadvsav")
        Assert.Contains("ShowSuccess();", page.Page)
        ' The 450 in cash is D002's 150 registration charge plus its 300 consultation.
        Assert.Equal({"C 450"}, PageClient.Query("SELECT RPC_CACR || ' ' || RPN_CASH FROM RECEIPT WHERE PT_NO = @p0", "CA000003"))
    End Sub

    <Fact>
    Public Sub SavingChecksTheFormFirst()
        Dim page As New PageClient()
        ' The doctor line is added first, so each failing save below is refused for the one field
        ' being emptied or broken.
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        page.FillPatient("CHANDRAN", mobile:="")
        page.Save()
        ' A blank mobile is reported while the other fields are filled.
        Assert.Contains("ShowError('Warning','Mobile No cannot be blank.');", page.Page)

        page.FillPatient("")
        page.Save()
        Assert.Contains("ShowError('Warning','First name cannot be blank.');", page.Page)

        page.FillPatient("CHANDRAN")
        page.Fields("txtDOB") = ""
        page.Save()
        Assert.Contains("ShowError('Warning','Date of Birth cannot be empty.');", page.Page)

        page.Fields("txtDOB") = "31/02/1990"
        page.Save()
        ' 31/02 is not a real date, so the format error shows, and the posted form keeps what was
        ' typed.
        Assert.Contains("ShowError('Warning','Enter Valid Date of Birth in DD/MM/YYYY Format');", page.Page)
        Assert.Equal("CHANDRAN", page.Fields("txtFirstName"))

        page = New PageClient()
        page.FillPatient("CHANDRAN")
        page.Save()
        ' A form with no doctor line is refused as incomplete.
        Assert.Contains("ShowError('Warning','Incomplete entry.');", page.Page)

        ' This inserts today's morning D001 visit for CA000003, the code this form will give, so
        ' the next save is a duplicate visit.
        PageClient.Query("INSERT INTO VISIT (PT_NO, VSD_DATE, DO_CODE, SE_CODE, MH_CODE) VALUES (@p0, date('now', 'localtime'), @p1, @p2, @p3)", "CA000003", "D001", "MORNING", "MH01")
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        page.Save()
        Assert.Contains("ShowError('Warning','Duplicate visit Entry.Cannot Save.');", page.Page)
        ' Neither refused save wrote the patient.
        Assert.Empty(PageClient.Query("SELECT PT_NO FROM PATIENT WHERE PT_NO = @p0", "CA000003"))
    End Sub

    <Fact>
    Public Sub AMatchingPatientIsShownBeforeTheSecondSaveRegisters()
        Dim page As New PageClient()
        page.FillPatient("RAJAN")
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        page.Save()
        ' RAJAN matches the seeded CA000001 by first name, so the first save shows that patient's
        ' details in the dialog instead of saving.
        Assert.Contains("ShowPatientDuplication();", page.Page)
        Assert.Contains("CA000001", page.Page)
        Assert.Equal("RIVER VIEW HOUSE", page.Fields("txtaddrss1"))
        Assert.Empty(PageClient.Query("SELECT PT_NO FROM PATIENT WHERE PT_NO = @p0", "CA000003"))
        ' A second save of the same form registers the new patient anyway.
        page.Save()
        Assert.Contains("ShowSuccess();", page.Page)
        Assert.Equal({"RAJAN"}, PageClient.Query("SELECT FIRSTNAME FROM PATIENT WHERE PT_NO = @p0", "CA000003"))
    End Sub

    <Fact>
    Public Sub TheTitleSetsTheGender()
        Dim page As New PageClient()
        ' btSex reacts to the chosen title, so MRS sets the gender to F.
        page.Post("btSex", Values("cmbtitle", "MRS"))
        Assert.Equal("F", page.Fields("cmbGender"))
    End Sub

    <Fact>
    Public Sub TheUnknownBoxSelectsTheUnknownTitle()
        Dim page As New PageClient()
        ' Ticking the unknown box fills both the title and the first name with UNKNOWN.
        page.Post("btnUnknow", Values("chkUnknown", "on"))
        Assert.Equal("UNKNOWN", page.Fields("cmbtitle"))
        Assert.Equal("UNKNOWN", page.Fields("txtFirstName"))
        page.Post("btnUnknow")
        ' After the second post, the salutation table still holds only one UNKNOWN row.
        Assert.Equal({"1"}, PageClient.Query("SELECT COUNT(*) FROM SALUTATION WHERE SAC_ALIAS = 'UNKNOWN'"))
    End Sub

    <Fact>
    Public Sub PickingASchemeRecomputesTheCharge()
        Dim page As New PageClient()
        page.PickDoctor("Dr. Asha Menon", "D001")
        Assert.Equal("100.00", page.Fields("txtRegRenewalAmt"))
        ' The raised hospital registration fee shows only once the scheme post recomputes the
        ' charge.
        PageClient.Query("UPDATE HOSPITAL SET OPN_REGFEE = @p0", 120)
        page.Post("btnschemecunslt", Values("hdnschemecode", "INS01", "txtschemval", "INS01"))
        Assert.Equal("120.00", page.Fields("txtRegRenewalAmt"))
        ' The response calls calculate() so the browser's totals follow the new charge.
        Assert.Contains("calculate();", page.Page)
    End Sub

    <Fact>
    Public Sub ThePageMethodAnswersWhetherTitleAndGenderMatch()
        ' Opening the page first makes the site rebuild the database that the page method reads.
        Dim page As New PageClient()
        Using http As New Net.Http.HttpClient()
            ' The JSON body wraps the arguments in a paramData property, and ASP.NET page methods
            ' wrap the answer in a d property.
            Dim ask = Function(title As String, sex As String) http.PostAsync(PageClient.Site & "/Casualty/CANewRegistration.aspx/ChekSalutaionGenderMatch",
                New Net.Http.StringContent("{""paramData"":{""SaCode"":""" & title & """,""SexType"":""" & sex & """}}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
            ' Y means the title and gender agree: MR is refused for F, while MRS and DR accept it.
            Assert.Equal("{""d"":""N""}", ask("MR", "F"))
            Assert.Equal("{""d"":""Y""}", ask("MRS", "F"))
            Assert.Equal("{""d"":""Y""}", ask("DR", "F"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchingLoadsAPatientWhoseEditsAreStored()
        ' The ?ptno query loads a stored patient for editing, and hidNewIns becomes U.
        Dim page As New PageClient("?ptno=CA000001")
        Assert.Equal("RAJAN", page.Fields("txtFirstName"))
        Assert.Equal("PILLAI", page.Fields("txtSurname"))
        Assert.Equal("14/05/1980", page.Fields("txtDOB"))
        Assert.Equal("MR", page.Fields("cmbtitle"))
        Assert.Equal("U", page.Fields("hidNewIns"))
        page.Fields("txtSurname") = "KURUP"
        page.Save()
        ' Saving a loaded patient updates the stored row and clears the form.
        Assert.Contains("ShowSuccess('Data updated successfully');", page.Page)
        Assert.Equal("", page.Fields("txtFirstName"))
        Assert.Equal({"KURUP"}, PageClient.Query("SELECT PTLASTNAME FROM PATIENT WHERE PT_NO = @p0", "CA000001"))

        ' A stored row with a null registration fee still loads and saves its edit.
        PageClient.Query("UPDATE PATIENT SET PTN_REGFEE = NULL WHERE PT_NO = @p0", "CA000002")
        page = New PageClient("?ptno=CA000002")
        page.Fields("txtSurname") = "NAIR"
        page.Save()
        Assert.Equal({"NAIR"}, PageClient.Query("SELECT PTLASTNAME FROM PATIENT WHERE PT_NO = @p0", "CA000002"))
    End Sub

    <Fact>
    Public Sub ARevisitIsSavedWithItsRenewalCharge()
        ' The ?menu=V query opens a revisit. txtDate shows the seeded registration date, 45 days
        ' back, and hidNewIns is N.
        Dim page As New PageClient("?menu=V&ptno=CA000002")
        Assert.Equal(Date.Today.AddDays(-45).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), page.Fields("txtDate"))
        Assert.Equal("N", page.Fields("hidNewIns"))
        page.AddLine("Dr. Ravi Kumar", "D002", "MORNING")
        ' With the registration that old, D002's line brings a renewal charge of 75.00.
        Assert.Equal("75.00", page.Fields("txtRegRenewalAmt"))
        page.Fields("cmbPaymentType") = "R"
        page.Save()
        Assert.Contains("ShowSuccess();", page.Page)
        ' A revisit adds no patient row.
        Assert.Equal({"2"}, PageClient.Query("SELECT COUNT(*) FROM PATIENT"))
        Assert.Equal({"D002"}, PageClient.Query("SELECT DO_CODE FROM VISIT WHERE PT_NO = @p0", "CA000002"))
        ' The 375 is D002's 300 consultation plus the 75 renewal.
        Assert.Equal({"375"}, PageClient.Query("SELECT RPN_GROAMT FROM RECEIPT WHERE PT_NO = @p0", "CA000002"))

        ' The save cleared the form, so the patient's code, birth date and mobile are typed again
        ' for a second revisit.
        page.Fields("txtPatientID") = "CA000002"
        page.Fields("txtDOB") = "02/11/1975"
        page.Fields("txtMobile") = "9847000002"
        page.AddLine("Dr. Asha Menon", "D001", "MORNING")
        page.Save()
        Assert.Contains("ShowSuccess();", page.Page)
        ' In VSC_SLNO order, the new visit comes after the first.
        Assert.Equal({"D002", "D001"}, PageClient.Query("SELECT DO_CODE FROM VISIT WHERE PT_NO = @p0 ORDER BY VSC_SLNO", "CA000002"))
    End Sub

    <Theory>
    <InlineData("D", 30, -30, "0.00")>
    <InlineData("D", 30, -31, "75.00")>
    <InlineData("M", 1, -44, "0.00")>
    <InlineData("M", 1, -45, "75.00")>
    Public Sub TheRenewalIsChargedOnlyPastThePeriod(ByVal renewalType As String, ByVal period As Integer, ByVal days As Integer, ByVal charge As String)
        ' Each row sets the renewal type and period, moves CA000002's registration date back by
        ' the given days, and expects the charge the revisit shows. With type D and period 30, 30
        ' days back is free and 31 days costs 75.00. With type M and period 1, 44 days is free and
        ' 45 costs 75.00.
        PageClient.Query("UPDATE REG_SETTINGS SET OPC_RENTYPE = @p0, OPN_RENPRD = @p1", renewalType, period)
        ' SQLite's date() takes a modifier such as "-31 days", which is built here from the
        ' negative day count.
        PageClient.Query("UPDATE PATIENT SET PTD_DATE = date('now', 'localtime', @p0) WHERE PT_NO = @p1", days & " days", "CA000002")
        Dim page As New PageClient("?menu=V&ptno=CA000002")
        page.PickDoctor("Dr. Ravi Kumar", "D002")
        Assert.Equal(charge, page.Fields("txtRegRenewalAmt"))
    End Sub

End Class
