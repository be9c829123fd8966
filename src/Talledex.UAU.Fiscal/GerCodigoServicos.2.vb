' Loads the ISS tax settings of a fiscal service code from the database in two ways. One method
' builds raw SQL that joins contributor-specific rates to the company table, filters by service
' code number and fills an entity through its default-view loader. The other sets up a
' query-builder entity with a left join to the prefeitura table, adds the municipal columns and
' filters on Num_csf.
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Partial Public Class GerCodigoServicos

    Public Function BuscarCodigoServicoFiscalPorContribuinte(ByVal NumCsf_csfc As Integer) As CodigoServicoFiscalContribuinte

        Dim strSQL As String = ""
        Dim ret As New CodigoServicoFiscalContribuinte
        Try
            ' The integer goes straight into the WHERE clause through String.Format; the inner
            ' join drops rows whose Empresa_csfc has no matching Codigo_emp.
            strSQL = String.Format("SELECT Num_csfc, NumCsf_csfc, PorcBaseCalculoISS_csfc, PorcISS_csfc, DeduzirNfISS_csfc, Empresa_csfc, Desc_emp	
                    FROM CodigoServicoFiscalContribuinte
                    INNER JOIN Empresas 
	                    ON Empresa_csfc = Codigo_emp
                    WHERE NumCsf_csfc = {0} ", NumCsf_csfc)

            ' The same instance is returned whether or not any row matched; nothing here checks
            ' for an empty result.
            ret.loadDefaultView(strSQL.ToString())

            Return ret

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace, so the catch adds nothing.
            Throw
        End Try

    End Function

    Public Function BuscarConfiguracaoCodigoServicoFiscal(ByVal CodigoServico As Integer) As CodigoServicoFiscal
        Try
            Dim objLista As New CodigoServicoFiscal
            ' The left join keeps the service code row even when no prefeitura configuration
            ' exists, so the joined columns may come back null.
            objLista.Joins.Add("CodigoServicoFiscalPrefeitura", DAL.JoinParameter.enumJoinType.Left)
            ' Links Num_csf on the main table to NumCsf_csfp on the joined table.
            objLista.Joins.Item("CodigoServicoFiscalPrefeitura").Num_csf.JoinColumn = ("NumCsf_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("PorcBaseCalculoISS_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("PorcISS_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("DeduzirNfISS_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("CodServico_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("CodTributacaoMunicipio_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("NaturezaOperacao_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("NumCid_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("RegimeEspecialTributacao_csfp")
            objLista.Query.Joins.Item("CodigoServicoFiscalPrefeitura").AddResultColumnFromJoinedTable("NumCid_csfp")
            ' The filter must be set before Load, which joins all where conditions with AND.
            objLista.Where.Num_csf.Value = CodigoServico
            objLista.Query.Load("AND")

            Return objLista

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
