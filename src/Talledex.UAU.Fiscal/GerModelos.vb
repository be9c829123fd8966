' Builds a query for the ModeloNF rows with a given CodModelo_mnf and AtInat_mnf equal to 0, then
' has a new ModeloNF load itself from that SQL.
Imports System.Text
Imports Talledex.UAU.Repositorio

<ComClass()> _
Public Class GerModelos

    Public Function BuscarDadosCodModelo(modelo As String) As ModeloNF
        Dim _modeloNF As New ModeloNF

        Dim strSql As New StringBuilder
        strSql.AppendFormat("SELECT Num_mnf, Descr_mnf, CodModelo_mnf, UsrCad_mnf, DataCad_mnf, AtInat_mnf, UsrAlt_mnf, DataAlt_mnf ")
        strSql.AppendFormat("  FROM ModeloNF ")
        ' Single quotes in the code are doubled so the value stays inside the literal, e.g. A'B
        ' becomes 'A''B'.
        strSql.AppendFormat("WHERE CodModelo_mnf = '" & Replace(modelo, "'", "''") & "'")
        strSql.AppendFormat("  AND AtInat_mnf = 0 ")
        strSql.AppendFormat("  ORDER BY Num_mnf ")
        _modeloNF.LoadFromSqlRepository(strSql.ToString)

        Return _modeloNF

    End Function

End Class
