Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Reads the CSSD's data for its pages.
    ''' </summary>
    Public Class CssdBLL

        ''' <summary>
        ''' Lists the kits recalled from the CSSD, ordered by recall date. <paramref name="where"/>
        ''' is the condition on the recall date (empty for any date) and <paramref name="rec"/>
        ''' the outlet's code (empty for all outlets).
        ''' </summary>
        Public Function GetRecalledKitsfromCSSD(ByVal where As String, ByVal rec As String) As DataTable
            Dim sql As String = "SELECT ITC_DESC, ITC_BATCHNO, OUC_DESC, RKC_RECALLREASON, RKD_RECALLDATE" &
                " FROM RECALLEDKITDETAIL JOIN RECALLEDKIT ON RKD_RKC_ID = RKC_ID" &
                " JOIN ITEMCATALOG ON RKD_ITC_ID = ITC_ID JOIN OUTLET ON RKC_OUC_CODE = OUC_CODE" &
                " WHERE (@rec = '' OR RKC_OUC_CODE = @rec)"
            If where <> "" Then sql &= " AND RKD_RECALLDATE " & where
            Dim table As New DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CssdDb").ConnectionString),
                  adapter As New NpgsqlDataAdapter(sql & " ORDER BY RKD_RECALLDATE", connection)
                adapter.SelectCommand.Parameters.AddWithValue("rec", rec)
                adapter.Fill(table)
            End Using
            Return table
        End Function

    End Class

End Namespace
