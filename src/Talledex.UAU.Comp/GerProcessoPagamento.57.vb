' Two query helpers build SQL text, doubling single quotes in their string arguments, and run it
' against the database. One reports whether a matching ParcelaRiscoSacado row exists for an
' installment; the other loads the BancoContaUsuarios rows for a user across a set of companies.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerProcessoPagamento

    Public Function ParcelaEnviadaRiscoSacadoBTG(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer) As Boolean
        Try
            ParcelaEnviadaRiscoSacadoBTG = Nothing

            Dim psql As String
            Dim bd As SqlClientEntity
            Dim rs As Recordset

            ' The result stays False unless the query returns a row, and any exception is rethrown
            ' to the caller unchanged.
            ParcelaEnviadaRiscoSacadoBTG = False
            bd = New SqlClientEntity
            ' Because of the LEFT JOIN, a parcel with no contract row has Integrador_crs NULL, so
            ' the equality filter excludes it.
            psql = String.Format("SELECT Id_prs FROM ParcelaRiscoSacado
                        LEFT JOIN ContratoRiscoSacado ON Id_crs = IdCrs_prs
                            WHERE Empresa_prs = {0} 
                            AND Obra_prs = '{1}'
                            AND NumProc_prs = {2} 
                            AND NumParc_prs = {3}
                            AND StatusEnvio_prs <> 15
                            AND Integrador_crs = 0   ", empresa, Replace(obra, "'", "''"), processo, parcela)

            rs = bd.LoadSqlRecordset(psql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
            ' Only the existence of a row matters, and Id_prs itself is never read.
            If Not rs.EOF Then
                ParcelaEnviadaRiscoSacadoBTG = True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function consultarBancoContaUsuarios(empresas As List(Of Integer), usuario As String) As BancoContaUsuarios
        Dim sql As String = ""
        Dim objeto As New BancoContaUsuarios

        ' For empresas {1, 3} this gives "1,3". An empty list yields "in ()", which SQL Server
        ' rejects.
        Dim empresasStr As String = String.Join(",", empresas)

        sql = $"select * from BancoContaUsuarios where Empresa_BcoCont in ({empresasStr}) and Usuario_BcoCont = '{Replace(usuario, "'", "''")}'"

        objeto.CarregarConsulta(sql)
        consultarBancoContaUsuarios = objeto
    End Function

End Class
