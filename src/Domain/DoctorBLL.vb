Imports System.Data
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorBLL

        Public Function GetDoctors(ByVal mhCode As String) As DataTable
            Return SqlHelper.ExecuteDataTable("SELECT DO_CODE, DOC_NAME FROM DOCTOR WHERE MH_CODE = @p0 ORDER BY DOC_NAME", mhCode)
        End Function

        ''' <summary>One row whose LeaveStatus is "Y" where the doctor is on leave that day, for that session or the whole day.</summary>
        Public Function CheckDoctorLeave(ByVal leaveDate As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal mhCode As String) As DataTable
            Return SqlHelper.ExecuteDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM DOCTOR_LEAVE l JOIN DOCTOR d ON d.DO_CODE = l.DO_CODE WHERE l.DO_CODE = @p0 " &
                "AND l.DL_DATE = @p1 AND (l.SE_CODE IS NULL OR l.SE_CODE = @p2) AND d.MH_CODE = @p3) THEN 'Y' ELSE 'N' END AS LeaveStatus",
                doCode, SqlHelper.ToSqlDate(leaveDate), sessionCode, mhCode)
        End Function

    End Class

End Namespace
