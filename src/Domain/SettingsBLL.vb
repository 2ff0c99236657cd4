Imports System.Data
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class SettingsBLL

        ''' <summary>The code of the financial year that holds the date.</summary>
        Public Function GetFinancialYear(ByVal onDate As Date) As String
            ' A date outside every FY_FROM to FY_TO range gives no row. ExecuteScalar then returns
            ' Nothing, which Convert.ToString turns into an empty string. BETWEEN includes both
            ' ends.
            Return Convert.ToString(SqlHelper.ExecuteScalar("SELECT FY_CODE FROM FIN_YEAR WHERE @p0 BETWEEN FY_FROM AND FY_TO", SqlHelper.ToSqlDate(onDate)))
        End Function

        Public Function GetMandatoryFieldsForModule(ByVal moduleCode As String) As DataTable
            ' One row comes back for each screen and field that the module requires.
            Return SqlHelper.ExecuteDataTable("SELECT MDC_SCREEN, MDC_FIELD FROM MANDATORY_FIELD WHERE MDC_MODULE = @p0", moduleCode)
        End Function

        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' This reads nothing from the database, so the caller gets whatever defaults
            ' HospitalSettingsDto sets.
            Return New HospitalSettingsDto
        End Function

    End Class

    Public Class CASettingsBLL

        ''' <summary>The triage categories in order, or the one whose letter is given.</summary>
        Public Function LoadTriageMaster(ByVal triageCode As String) As DataTable
            ' An empty code makes the first test true and returns every category in TR_ORDER.
            ' Nothing binds as NULL, and NULL matches no row.
            Return SqlHelper.ExecuteDataTable("SELECT TR_NAME AS TriageName, TR_COLOR AS color, TR_DEFAULT AS TriageDefault FROM TRIAGE WHERE @p0 = '' OR TR_DEFAULT = @p0 ORDER BY TR_ORDER", triageCode)
        End Function

    End Class

End Namespace
