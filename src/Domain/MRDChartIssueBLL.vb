Imports System.Data
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    Public Class MRDChartIssueBLL

        ' The chart issues (record requisitions) that match the criteria, a condition on
        ' RECORDREQUISITION and PATIENT that the caller builds, with the columns the page binds.
        Public Function SearchChartIssue(ByVal criteria As String) As DataTable
            ' The criteria text follows WHERE as it stands, so it must be a whole condition that
            ' names its columns by table (RECORDREQUISITION, PATIENT, SALUTATION). The LEFT JOIN
            ' keeps patients with no salutation, and their SAC_ALIAS is null. RRD_DATES gives the
            ' date as dd/mm/yyyy text and RRD_DATE the stored value. Rows come oldest date first,
            ' then by serial number.
            Dim sql As String = "SELECT RECORDREQUISITION.PT_NO AS ""PT_NO"", PATIENT.PTC_PTNAME AS ""PTC_PTNAME""," &
                " SALUTATION.SAC_ALIAS AS ""SAC_ALIAS"", RECORDREQUISITION.RRC_DESC AS ""RRC_DESC""," &
                " to_char(RECORDREQUISITION.RRD_DATE, 'dd/mm/yyyy') AS ""RRD_DATES"", RECORDREQUISITION.RRD_DATE AS ""RRD_DATE""," &
                " RECORDREQUISITION.RR_SLNO AS ""RR_SLNO""" &
                " FROM RECORDREQUISITION JOIN PATIENT ON PATIENT.PT_NO = RECORDREQUISITION.PT_NO" &
                " LEFT JOIN SALUTATION ON SALUTATION.SA_CODE = PATIENT.SA_CODE" &
                " WHERE " & criteria & " ORDER BY RECORDREQUISITION.RRD_DATE, RECORDREQUISITION.RR_SLNO"
            Dim dt As New DataTable
            ' The adapter's Fill opens and closes the connection itself. When nothing matches, the
            ' table still comes back with the selected columns and no rows.
            Using conn As New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("MRD").ConnectionString)
                Using adapter As New NpgsqlDataAdapter(sql, conn)
                    adapter.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

    End Class

End Namespace
