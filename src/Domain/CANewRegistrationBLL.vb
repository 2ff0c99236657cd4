Imports System.Data
Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Business rules and data of the casualty New Registration screen.
    ''' </summary>
    Public Class CANewRegistrationBLL

        ''' <summary>The doctor's non-consulting days and fees (first consultation, registration, renewal).</summary>
        Public Function GetDoctorFeeForRenewal(ByVal doCode As String) As DataTable
            ' Aliases give callers the column names they read. An unknown doctor code returns an
            ' empty table, not an error.
            Return SqlHelper.ExecuteDataTable("SELECT DOC_NONCON, DON_CONFIRST AS Don_ConFirst, DOCTOR_REGFEE AS doctor_regfee, DON_RENFEE AS don_renfee FROM DOCTOR WHERE DO_CODE = @p0", doCode)
        End Function

        Public Function GetOPFeeDetails(ByVal mhCode As String) As DataTable
            ' Fees come from the HOSPITAL row matching MH_CODE and are aliased to lower-case
            ' names; an unknown code yields no rows.
            Return SqlHelper.ExecuteDataTable("SELECT OPN_REGFEE AS opn_regfee, OPN_SPLFEE AS opn_splfee, OPN_ADVFEE AS opn_advfee, OPN_RENFEE AS opn_renfee FROM HOSPITAL WHERE MH_CODE = @p0", mhCode)
        End Function

        Public Function GetPatientRegistrationDetails() As DataTable
            ' Returns every column and row of REG_SETTINGS; callers pick what they need.
            Return SqlHelper.ExecuteDataTable("SELECT * FROM REG_SETTINGS")
        End Function

        Public Function GetPatientTypes() As DataTable
            ' Ordering by rowid lists patient types in the order they were inserted.
            Return SqlHelper.ExecuteDataTable("SELECT PT_CODE, PTC_NAME FROM PATIENT_TYPE ORDER BY rowid")
        End Function

        ''' <summary>The room the doctor consults in on that day's weekday, optionally within one OPD and room.</summary>
        Public Function GetDoctorsConsultingRoom(ByVal docDate As Date, ByVal opdcCode As String, ByVal crcCode As String, ByVal doCode As String) As DataTable
            ' The weekday is the English enum name, such as "Monday", whatever the culture. A room
            ' row with NULL weekday matches any day. An empty opdcCode or crcCode turns that
            ' filter off, and several rooms can come back.
            Return SqlHelper.ExecuteDataTable("SELECT r.CRC_DESC AS consultdesc, r.CRC_CODE AS crc_code FROM DOCTOR_ROOM d JOIN CONSULT_ROOM r ON r.CRC_CODE = d.CRC_CODE " &
                "WHERE d.DO_CODE = @p0 AND (d.DR_WEEKDAY IS NULL OR d.DR_WEEKDAY = @p1) AND (@p2 = '' OR r.OPDC_CODE = @p2) AND (@p3 = '' OR r.CRC_CODE = @p3)",
                doCode, docDate.DayOfWeek.ToString, opdcCode, crcCode)
        End Function

        ''' <summary>"T" where visits are given by time, anything else by token.</summary>
        Public Function CheckTokenorTime() As String
            ' ExecuteScalar reads the first column of the first row. Convert.ToString turns a
            ' missing row or NULL into "", which counts as token mode.
            Return Convert.ToString(SqlHelper.ExecuteScalar("SELECT OPC_TOKENTIME FROM REG_SETTINGS"))
        End Function

        ''' <summary>One row whose DocSessionValue is "N" where the doctor sits that session on that day, "Y" where not.</summary>
        Public Function GetDoctorSessionDetails(ByVal doCode As String, ByVal sessionCode As String, ByVal docDate As Date, ByVal mhCode As String) As DataTable
            ' The flag is inverted: "N" means the doctor does sit. A session row with NULL weekday
            ' counts for every day, and the doctor must belong to hospital mhCode.
            Return SqlHelper.ExecuteDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM DOCTOR_SESSION s JOIN DOCTOR d ON d.DO_CODE = s.DO_CODE " &
                "WHERE s.DO_CODE = @p0 AND s.SE_CODE = @p1 AND (s.DS_WEEKDAY IS NULL OR s.DS_WEEKDAY = @p2) AND d.MH_CODE = @p3) THEN 'N' ELSE 'Y' END AS DocSessionValue",
                doCode, sessionCode, docDate.DayOfWeek.ToString, mhCode)
        End Function

        ''' <summary>One row whose TokenStatus is "Y" where another patient's visit holds the token.</summary>
        Public Function CheckTokenDuplicate(ByVal docDate As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal token As Integer, ByVal ptNo As String, ByVal mhCode As String) As DataTable
            ' The patient's own visits are excluded, so saving the same patient again with his
            ' token is not a duplicate. The date goes through ToSqlDate like VSD_DATE in
            ' SaveVisit.
            Return SqlHelper.ExecuteDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM VISIT WHERE VSD_DATE = @p0 AND DO_CODE = @p1 AND SE_CODE = @p2 AND VSN_TOKEN = @p3 " &
                "AND PT_NO <> @p4 AND MH_CODE = @p5) THEN 'Y' ELSE 'N' END AS TokenStatus",
                SqlHelper.ToSqlDate(docDate), doCode, sessionCode, token, ptNo, mhCode)
        End Function

        ''' <summary>The next patient number of the OPD: its prefix and one more than the highest number used, six digits.</summary>
        Public Function GetPatientCode(ByVal opdcCode As String) As DataTable
            ' Example: prefix "CA" with highest number "CA000041" gives 41 + 1, then "000000" ||
            ' 42 cut to its last six characters, so "CA000042". With no patients, COALESCE gives 0
            ' and the result is "CA000001". Past 999999, only the last six digits stay. The number
            ' is not reserved; SaveVisit re-checks it.
            Return SqlHelper.ExecuteDataTable("SELECT o.OPDC_PTPREFIX || substr('000000' || (COALESCE((SELECT MAX(CAST(substr(p.PT_NO, length(o.OPDC_PTPREFIX) + 1) AS INTEGER)) " &
                "FROM PATIENT p WHERE substr(p.PT_NO, 1, length(o.OPDC_PTPREFIX)) = o.OPDC_PTPREFIX), 0) + 1), -6) AS PT_NO FROM OPD o WHERE o.OPDC_CODE = @p0", opdcCode)
        End Function

        Public Function Getportalsettings(ByVal hoCode As String) As String
            ' Returns "" when the hospital row or its MH_PORTALREG value is missing.
            Return Convert.ToString(SqlHelper.ExecuteScalar("SELECT MH_PORTALREG FROM HOSPITAL WHERE MH_CODE = @p0", hoCode))
        End Function

        ''' <summary>How many visits the patient has with that doctor and session on that day.</summary>
        Public Function CheckVisit(ByVal ptNo As String, ByVal doCode As String, ByVal sessionCode As String, ByVal visitDate As Date, ByVal hoCode As String) As Integer
            ' The count is 0 when no visit matches. The date is converted with ToSqlDate, matching
            ' how SaveVisit writes VSD_DATE.
            Return Convert.ToInt32(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM VISIT WHERE PT_NO = @p0 AND DO_CODE = @p1 AND SE_CODE = @p2 AND VSD_DATE = @p3 AND MH_CODE = @p4",
                ptNo, doCode, sessionCode, SqlHelper.ToSqlDate(visitDate), hoCode))
        End Function

        ''' <summary>"Y" where the patient has an open visit with the doctor, else "N".</summary>
        Public Function Checkvisitstatus(ByVal doCode As String, ByVal ptNo As String, ByVal hoCode As String) As String
            ' SaveVisit inserts every visit with VSC_STATUS 'O', so each visit it saves counts
            ' here as open.
            Return Convert.ToString(SqlHelper.ExecuteScalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM VISIT WHERE DO_CODE = @p0 AND PT_NO = @p1 AND MH_CODE = @p2 AND VSC_STATUS = 'O') THEN 'Y' ELSE 'N' END",
                doCode, ptNo, hoCode))
        End Function

        Public Function GetRegType() As DataTable
            ' The single setting is returned under the alias regtype.
            Return SqlHelper.ExecuteDataTable("SELECT OPC_REGTYPE AS regtype FROM REG_SETTINGS")
        End Function

        ''' <summary>The title with that code, or every title for "".</summary>
        Public Function GetSalutationForRegistration(ByVal saCode As String) As DataTable
            ' An empty saCode makes the first test true, so every title comes back in rowid order.
            Return SqlHelper.ExecuteDataTable("SELECT SA_CODE AS SaCode, SAC_ALIAS AS SaAlias, SAC_SEX FROM SALUTATION WHERE @p0 = '' OR SA_CODE = @p0 ORDER BY rowid", saCode)
        End Function

        ''' <summary>Makes sure the title UNKNOWN exists.</summary>
        Public Function InsertSalutation() As Boolean
            ' Existence is tested by SAC_ALIAS rather than SA_CODE. The title gets an empty sex,
            ' so ChekSalutaionGenderMatch treats it as suiting any gender.
            SqlHelper.ExecuteNonQuery("INSERT INTO SALUTATION (SA_CODE, SAC_ALIAS, SAC_SEX) SELECT 'UNKNOWN', 'UNKNOWN', '' WHERE NOT EXISTS (SELECT 1 FROM SALUTATION WHERE SAC_ALIAS = 'UNKNOWN')")
            ' Returns True whether or not a row was added; a database error surfaces as an
            ' exception instead.
            Return True
        End Function

        ''' <summary>"Y" where the title suits the gender (a title without a sex suits any), else "N".</summary>
        Public Function ChekSalutaionGenderMatch(ByVal saCode As String, ByVal sex As String) As String
            ' NULL and '' sex both pass through COALESCE to match any gender. Title sex "M" with
            ' sex "F" gives "N". An unknown code returns no row, so the result is "", neither "Y"
            ' nor "N".
            Return Convert.ToString(SqlHelper.ExecuteScalar("SELECT CASE WHEN COALESCE(SAC_SEX, '') IN ('', @p1) THEN 'Y' ELSE 'N' END FROM SALUTATION WHERE SA_CODE = @p0", saCode, sex))
        End Function

        Public Function UpdatePatDemography(ByVal patient As CANewRegPatientDto) As Boolean
            ' PatientValues puts PtNo at index 0 and the 27 update columns at 1 to 27, so Take(28)
            ' fills @p0 to @p27. The result is True only when a PATIENT row with that number was
            ' changed.
            Return SqlHelper.ExecuteNonQuery("UPDATE PATIENT SET SA_CODE = @p1, FIRSTNAME = @p2, PTC_PTNAME = @p3, PTLASTNAME = @p4, PTC_SEX = @p5, PTD_DOB = @p6, " &
                "PTN_YEARAGE = @p7, PTN_MONTHAGE = @p8, PTN_DAYAGE = @p9, PTC_LOADD1 = @p10, PTC_LOADD2 = @p11, PTC_LOADD3 = @p12, PTC_LOADD4 = @p13, " &
                "PTC_EMIRATESCODE = @p14, REGION = @p15, REGIONCODE = @p16, PTC_LOPIN = @p17, PTC_LOPHONE = @p18, PTC_MOBILE = @p19, PTC_NATIONALITY = @p20, " &
                "NATIONALCODE = @p21, PTC_IDENTIFICATIONMARK = @p22, PT_CODE = @p23, PTC_TYPE = @p24, PTC_MLC = @p25, PTC_UNKNOWN = @p26, US_CODE = @p27 WHERE PT_NO = @p0",
                PatientValues(patient).Take(28).ToArray) > 0
        End Function

        ''' <summary>
        ''' Writes in one transaction the new patient (when isNew and the number is not yet taken),
        ''' the numbered receipt header (setting header.Rpc_SlNo), its lines, and one visit per
        ''' doctor line that is not removed, for the patient number on the form (vis.pt_No).
        ''' </summary>
        Public Function SaveVisit(ByVal vis As CANewRegVisitDto, ByVal isNew As Boolean, ByVal patient As CANewRegPatientDto, ByVal receiptLines As List(Of CANewRegReceiptDto),
                                  ByVal header As CANewRegReceiptDto, ByVal visitLines As List(Of CANewRegReceiptDto)) As Boolean
            ' Everything runs on one connection and transaction. An exception before Commit leaves
            ' it uncommitted, so the patient, receipt and visits are kept together or not at all.
            Using connection As SqliteConnection = SqlHelper.OpenConnection(), transaction As SqliteTransaction = connection.BeginTransaction()
                ' Binding each command to the transaction keeps every statement inside it.
                ' ExecuteScalar gives back the first column of the first row, or Nothing for
                ' statements returning no rows.
                Dim run = Function(sql As String, values() As Object) As Object
                              Using command As SqliteCommand = SqlHelper.CreateCommand(connection, sql, values)
                                  command.Transaction = transaction
                                  Return command.ExecuteScalar()
                              End Using
                          End Function
                ' When the patient is not new, or the number already exists, no patient row is
                ' inserted and the receipt and visits are still written.
                If isNew AndAlso patient IsNot Nothing AndAlso Not String.IsNullOrEmpty(patient.PtNo) AndAlso
                   Convert.ToInt32(run("SELECT COUNT(*) FROM PATIENT WHERE PT_NO = @p0", {patient.PtNo})) = 0 Then
                    ' PatientValues supplies 37 values for @p0 to @p36, in the column order
                    ' listed.
                    run("INSERT INTO PATIENT (PT_NO, SA_CODE, FIRSTNAME, PTC_PTNAME, PTLASTNAME, PTC_SEX, PTD_DOB, PTN_YEARAGE, PTN_MONTHAGE, PTN_DAYAGE, " &
                        "PTC_LOADD1, PTC_LOADD2, PTC_LOADD3, PTC_LOADD4, PTC_EMIRATESCODE, REGION, REGIONCODE, PTC_LOPIN, PTC_LOPHONE, PTC_MOBILE, PTC_NATIONALITY, " &
                        "NATIONALCODE, PTC_IDENTIFICATIONMARK, PT_CODE, PTC_TYPE, PTC_MLC, PTC_UNKNOWN, US_CODE, PTD_DATE, PTN_REGFEE, PTN_TOTAL, PTC_INSURANCE, " &
                        "FOREIGNER, PTC_PATIENT, RPC_TYPE, MH_CODE, DO_CODE) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, " &
                        "@p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24, @p25, @p26, @p27, @p28, @p29, @p30, @p31, @p32, @p33, @p34, @p35, @p36)",
                        PatientValues(patient).ToArray)
                End If
                ' SELECT last_insert_rowid() in the same command returns the new header's rowid,
                ' which becomes the serial. Dates pass through SqlTime, so an unset date stores
                ' NULL.
                Dim slNo As Long = Convert.ToInt64(run("INSERT INTO RECEIPT (RPD_DATE, PT_NO, PTC_NAME, SA_CODE, RPC_CACR, RPC_CODE, RPC_TYPE, RPN_GROAMT, RPN_DISAMT, " &
                    "RPN_NETAMT, RPN_PTPAYABLE, RPN_CASH, RPN_CREDIT, RPN_COLLECTED, RPN_COLLECTEDCASH, RPC_CASHTYPE, RPC_FINYEAR, SC_CODE, MH_CODE, OPDC_CODE, " &
                    "CN_CODE, BL_CODE, US_CODE, DO_CODE, RPC_PORTAL, RPC_MODULE, RPD_COLLDATE, RPC_COLLUSCODE) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, " &
                    "@p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24, @p25, @p26, @p27); SELECT last_insert_rowid()",
                    {SqlTime(header.Rpd_Date), header.Pt_No, header.Ptc_Name, header.Sa_Code, header.Rpc_Cacr, header.Rpc_Code, header.Rpc_Type, header.Rpn_GroAmt,
                     header.Rpn_DisAmt, header.Rpn_NetAmt, header.Rpn_PtPayable, header.Rpn_Cash, header.Rpn_Credit, header.Rpn_Collected, header.Rpn_CollectedCash,
                     header.Rpc_CashType, header.Rpc_FinYear, header.Sc_Code, header.Mh_Code, header.Rpc_OpdCode, header.Cn_Code, header.Bl_Code, header.UserCode,
                     header.Do_Code, header.IsPortalRegistration, header.Rpc_Module, SqlTime(header.rpd_colldate), header.rpc_colluscode}))
                ' This finds the header only where RPC_SLNO holds the rowid just returned. Serial
                ' 57 with year "X" gives RP_NO "X/57".
                run("UPDATE RECEIPT SET RP_NO = RPC_FINYEAR || '/' || RPC_SLNO WHERE RPC_SLNO = @p0", {slNo})
                ' Set before Commit, so the header holds the number even when a later statement
                ' throws and the receipt is not kept.
                header.Rpc_SlNo = slNo.ToString
                ' Every receipt line is written, removed or not, each under the header's serial. A
                ' Nothing list throws and the save is not kept.
                For Each line As CANewRegReceiptDto In receiptLines
                    run("INSERT INTO RECEIPT_LINE (RPC_SLNO, RPD_CNT, RPC_CODE, PD_CODE, DO_CODE, SE_CODE, VSN_TOKEN, RPN_GROAMT, RPN_DISPERC, RPN_DISAMT, RPN_NETAMT, " &
                        "RPC_CACR, RPC_SCHEME) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                        {slNo, line.Rpc_Cnt, line.Rpc_Code, line.Pd_Code, line.Do_Code, line.sessioncode, line.tokenno, line.Rpn_GroAmt, line.Rpn_DisPerc,
                         line.Rpn_DisAmt, line.Rpn_NetAmt, line.Rpc_Cacr, line.Rpc_Scheme})
                Next
                ' Each doctor line that is not removed gives one visit row. Doctor, session,
                ' token, room and MH_CODE come from the line; the rest comes from vis.
                For Each line As CANewRegReceiptDto In visitLines.Where(Function(l) Not l.IsRemoved)
                    run("INSERT INTO VISIT (PT_NO, VSD_DATE, DO_CODE, SE_CODE, VSN_TOKEN, CRC_CODE, VSC_TRIAGE, VSC_MLC, VSC_EMERGENCY, VSC_WHOBROUGHT, VSC_TYPE, " &
                        "SC_CODE, MH_CODE, US_CODE, CN_CODE, VSC_MODULE, VSC_STATUS, RPC_SLNO) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, " &
                        "@p12, @p13, @p14, @p15, 'O', @p16)",
                        {vis.pt_No, SqlHelper.ToSqlDate(vis.VisitDate), line.Do_Code, line.sessioncode, line.tokenno, line.roomcode, vis.TriageCat,
                         If(vis.MLC, "Y", "N"), If(vis.EmergencyVisit, "Y", "N"), vis.VSC_WHOBROUGHT, vis.vsc_Type, vis.SchemeCode, line.Mh_Code, vis.UserCode,
                         vis.cn_Code, vis.vsc_Module, slNo})
                Next
                ' Nothing written above is kept until this Commit runs.
                transaction.Commit()
            End Using
            ' The result is always True; every failure arrives as an exception instead.
            Return True
        End Function

        ''' <summary>The patient's values in the column order of UpdatePatDemography, then those only a new registration writes.</summary>
        Private Shared Function PatientValues(ByVal patient As CANewRegPatientDto) As List(Of Object)
            ' The first 28 values must stay in UpdatePatDemography's column order, because it
            ' takes them by position. The remaining nine follow the order of SaveVisit's patient
            ' INSERT.
            Return New List(Of Object) From {patient.PtNo, patient.SalutationCode, patient.PtFirstName, patient.PtFullName, patient.PtMiddleName, patient.PtGender,
                If(patient.PtDOB = Date.MinValue, Nothing, SqlHelper.ToSqlDate(patient.PtDOB)), patient.YearAge, patient.MonthAge, patient.DayAge,
                patient.PtAddress1, patient.PtAddress4, patient.PtAddress3, patient.Emirates, patient.DistEmiratesCode, patient.PtCity, patient.PtRegionCode,
                patient.PtPinCode, patient.PtHomePhone, patient.PtMobile, patient.PtNationality, patient.PtNationalityCode, patient.PTC_IDENTIFICATIONMARK,
                patient.PatientType, patient.Ptc_Type, patient.ptmlc, patient.Unknown, patient.UserCode,
                SqlHelper.ToSqlDate(If(patient.PtDate = Date.MinValue, Date.Today, patient.PtDate)), SqlAmount(patient.ptnRegFee), SqlAmount(patient.ptnTotal),
                patient.PtcInsurance, patient.Foreigner, patient.Ptc_Patient, patient.Rpc_Type, patient.HospitalCode, patient.DO_CODE}
        End Function

        ''' <summary>
        ''' Null or empty text stores NULL. Other text is parsed with the invariant culture and
        ''' NumberStyles.Number, and throws when it is not a number.
        ''' </summary>
        Private Shared Function SqlAmount(ByVal text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Return Decimal.Parse(text, NumberStyles.Number, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Date.MinValue, an unset date, stores NULL; other values become invariant "yyyy-MM-dd
        ''' HH:mm:ss" text.
        ''' </summary>
        Private Shared Function SqlTime(ByVal value As Date) As Object
            If value = Date.MinValue Then Return Nothing
            Return value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
