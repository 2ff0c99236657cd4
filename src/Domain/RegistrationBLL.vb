Imports System.Data
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class RegistrationBLL

        ''' <summary>
        ''' Registered patients with the same first name, or the same address, mobile or date of
        ''' birth (dd/MM/yyyy) where those are given.
        ''' </summary>
        Public Function GetPatientDuplication(ByVal firstName As String, ByVal address1 As String, ByVal mobile As String, ByVal dob As String) As DataTable
            Dim dobDate As Date
            ' This stays empty when dob does not parse, so the guard in the query drops the
            ' birth-date test.
            Dim dobText As String = ""
            ' Only exact dd/MM/yyyy text counts. "14/05/1980" becomes "1980-05-14", the form that
            ' date columns hold, while "31/02/1990" or "" leaves dobText empty.
            If Date.TryParseExact(dob, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dobDate) Then dobText = SqlHelper.ToSqlDate(dobDate)
            ' A row matches on first name alone, or on any optional criterion that is not empty.
            ' The values are compared exactly as passed, so first name and address match only
            ' upper-case trimmed input. The salutation join is a LEFT JOIN, so a patient without a
            ' salutation still appears, with a null alias.
            Return SqlHelper.ExecuteDataTable("SELECT p.PT_NO, p.PTD_DATE, s.SAC_ALIAS, p.PTC_PTNAME, p.PTC_SEX, p.PTC_LOADD1, p.PTC_LOADD2, p.PTC_LOADD3, p.PTC_LOADD4, " &
                "p.PTC_LOPHONE, p.PTC_LOPIN FROM PATIENT p LEFT JOIN SALUTATION s ON s.SA_CODE = p.SA_CODE WHERE UPPER(TRIM(p.FIRSTNAME)) = @p0 " &
                "OR (@p1 <> '' AND UPPER(TRIM(p.PTC_LOADD1)) = @p1) OR (@p2 <> '' AND p.PTC_MOBILE = @p2) OR (@p3 <> '' AND p.PTD_DOB = @p3) ORDER BY p.PT_NO",
                firstName, address1, mobile, dobText)
        End Function

        ''' <summary>The patient with the latest receipt and visit numbers, and the scheme of the latest visit.</summary>
        Public Function GetPatientById(ByVal ptNo As String, ByVal firstName As String, ByVal mobile As String, ByVal dob As String, ByVal fromDate As String, ByVal toDate As String) As DataTable
            ' Each correlated subquery picks the patient's highest receipt and visit serial. The
            ' LEFT JOINs keep a patient who has neither, with those columns null. Only ptNo
            ' filters the rows, so the result is that one patient or an empty table.
            Return SqlHelper.ExecuteDataTable("SELECT p.PT_NO, p.PTD_DATE, p.FIRSTNAME, p.PTC_PTNAME, p.PTLASTNAME AS PtLastName, p.SA_CODE AS PTC_TITLE, p.PTD_DOB, " &
                "p.PTN_YEARAGE, p.PTN_MONTHAGE, p.PTN_DAYAGE, r.RP_NO, p.PT_CODE, p.PTC_TYPE, p.PTC_LOADD1, p.PTC_MOBILE, p.PTC_LOPHONE, p.PTC_LOADD3, p.PTC_LOADD2, " &
                "p.REGION, p.REGIONCODE, p.PTC_NATIONALITY, p.NATIONALCODE, p.PTC_IDENTIFICATIONMARK, r.RPC_SLNO, v.VSC_SLNO, p.PTC_LOPIN, p.FOREIGNER, p.PTC_SERVNO, " &
                "p.PTN_REGFEE, p.PTN_TOTAL, p.PTC_INSURANCE, p.PTC_INSURANCECOMPANY, v.SC_CODE, v.SC_CODE AS SCC_DESC, p.SA_CODE AS SalutationCode, p.PTC_SEX " &
                "FROM PATIENT p LEFT JOIN RECEIPT r ON r.RPC_SLNO = (SELECT MAX(RPC_SLNO) FROM RECEIPT WHERE PT_NO = p.PT_NO) " &
                "LEFT JOIN VISIT v ON v.VSC_SLNO = (SELECT MAX(VSC_SLNO) FROM VISIT WHERE PT_NO = p.PT_NO) WHERE p.PT_NO = @p0", ptNo)
        End Function

    End Class

End Namespace
