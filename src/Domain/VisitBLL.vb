Imports System.Data
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class VisitBLL

        ''' <summary>TokenNo: one more than the highest token of the doctor's session that day.</summary>
        Public Function GenerateToken(ByVal visitDate As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal mhCode As String) As DataTable
            Return SqlHelper.ExecuteDataTable("SELECT COALESCE(MAX(VSN_TOKEN), 0) + 1 AS TokenNo FROM VISIT WHERE VSD_DATE = @p0 AND DO_CODE = @p1 AND SE_CODE = @p2 AND MH_CODE = @p3",
                SqlHelper.ToSqlDate(visitDate), doCode, sessionCode, mhCode)
        End Function

        ''' <summary>One row whose TokenStatus is "Y" where the token is blocked for the doctor's session that day.</summary>
        Public Function CheckTokenBlock(ByVal visitDate As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal token As Integer, ByVal bookingNo As String,
                                        ByVal mhCode As String, ByVal forAppointment As Boolean) As DataTable
            Return SqlHelper.ExecuteDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM TOKEN_BLOCK WHERE TB_DATE = @p0 AND DO_CODE = @p1 AND SE_CODE = @p2 AND TB_TOKEN = @p3 " &
                "AND MH_CODE = @p4) THEN 'Y' ELSE 'N' END AS TokenStatus", SqlHelper.ToSqlDate(visitDate), doCode, sessionCode, token, mhCode)
        End Function

    End Class

End Namespace
