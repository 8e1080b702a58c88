' Access to the clinic's database (connection string "clinica" in web.config); values go as @p0, @p1, ...
Public Module Datos
    Public Function Tabla(sql As String, ParamArray valores() As Object) As DataTable
        Using cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("clinica").ConnectionString), da As New MySqlDataAdapter(sql, cn)
            For i = 0 To valores.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Dim t As New DataTable
            da.Fill(t)
            Return t
        End Using
    End Function

    ' The rows as objects named by the query's columns, as the page's scripts read them.
    Public Function Filas(sql As String, ParamArray valores() As Object) As List(Of Dictionary(Of String, Object))
        Dim t = Tabla(sql, valores)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) t.Columns.Cast(Of DataColumn).ToDictionary(Function(c) c.ColumnName, Function(c) r(c))).ToList()
    End Function
End Module
