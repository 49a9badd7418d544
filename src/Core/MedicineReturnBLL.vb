Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    Public Class MedicineReturnBLL
        ''' <summary>The medicine returns that the where clause (" AND ..." conditions on MRETMAST) picks, newest first.</summary>
        Public Function SearchLabRefund(ByVal where As String) As DataTable
            ' WHERE 1 = 1 lets the caller's text start with AND, so an empty where lists every
            ' return. The CASE sends 'C' to Cash and any other value, NULL included, to Credit.
            ' MRD_DATE comes back as DD/MM/YYYY text, not a date.
            Dim sql As String = "SELECT CASE MRC_CACR WHEN 'C' THEN 'Cash' ELSE 'Credit' END AS cacr, MRC_CACR, MR_NO, MRC_SLNO," &
                " TO_CHAR(MRD_DATE, 'DD/MM/YYYY') AS MRD_DATE, PT_NO, HOC_PTNAME AS PTNAME, SA_CODE, SAC_ALIAS, HOC_PTNAME," &
                " MRC_RECVBY, MRN_NETAMT, USC_NAME, MRC_CANCEL FROM MRETMAST WHERE 1 = 1" & where &
                " ORDER BY MRETMAST.MRD_DATE DESC, MRETMAST.MR_NO DESC"
            Dim returns As New DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Mediware").ConnectionString)
                Using adapter As New NpgsqlDataAdapter(sql, connection)
                    ' Fill opens and closes the connection itself. When nothing matches, the table
                    ' still gets its columns but has no rows.
                    adapter.Fill(returns)
                End Using
            End Using
            Return returns
        End Function
    End Class
End Namespace
