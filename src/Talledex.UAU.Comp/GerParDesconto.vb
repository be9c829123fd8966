' Manages contract discount records in the DescontoContrato table through a COM-visible class.
' Inserts, deletes and full updates go through the DescontoContrato data object, while three
' single-column updates build UPDATE text and run it directly. The queries load the same data
' object with joins and filters and return either the object or its DefaultView recordset, and one
' method only builds a SELECT string for the caller to run. PreencherInfoDescontoContrato produces
' the DescontoContratoInfo that the insert, delete and update methods accept, and
' FornecedorOptanteSimples reads a flag from PesJur.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

'!referencias!UAU.Repositorio!<Cadastro>

<ComClass()>
Public Class GerParDesconto

    ''' <summary>
    ''' Inserts the record through DescontoContrato.Insert. Sucesso becomes True only after Insert
    ''' returns, and any exception is rethrown, so a returned result always has Sucesso True and
    ''' failures reach the caller as exceptions.
    ''' </summary>
    Public Function GravarDescontoContrato(ByVal infoDescontoContrato As DescontoContratoInfo) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim DescontoContrato As New DescontoContrato
        Resultado.Sucesso = False

        Try
            DescontoContrato.Insert(infoDescontoContrato)
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same pattern as the insert. DescontoContrato.Delete decides from the info object
    ''' which row is removed, and a failure is rethrown instead of being returned as Sucesso False.
    ''' </summary>
    Public Function ExcluirDescontoContrato(ByVal infoDescontoContrato As DescontoContratoInfo) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim DescontoContrato As New DescontoContrato
        Resultado.Sucesso = False

        Try
            DescontoContrato.Delete(infoDescontoContrato)
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function AtualizarDescontoContrato(ByVal infoDescontoContrato As DescontoContratoInfo) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Resultado.Sucesso = False

            ' The Using block disposes the data object when the block exits, including when Alter
            ' throws. The exception then still propagates through the Catch.
            Using DescontoContrato As New DescontoContrato
                DescontoContrato.Alter(infoDescontoContrato)
            End Using

            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Changes only ChqNominal_DescCon for the row whose Cod_DescCon matches and does not go
    ''' through Alter. The affected-row count is not checked, so an unknown code changes nothing and
    ''' the result still has Sucesso True.
    ''' </summary>
    Public Function AtualizarChequeNominalDescontoContrato(ByVal CodDescontoContrato As String, ByVal ChequeNominal As String) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim SQL As New StringBuilder
        Dim DescontoContrato As New DescontoContrato

        Try
            Resultado.Sucesso = False

            ' Embedded single quotes are doubled so the value stays inside the SQL literal. For
            ' example, D'Agua is written as 'D''Agua'. The code in the WHERE clause gets the same
            ' treatment.
            SQL.AppendLine("UPDATE DescontoContrato SET ChqNominal_DescCon = '" & Replace(ChequeNominal, "'", "''") & "'")
            SQL.AppendLine(" WHERE Cod_DescCon = '" & Replace(CodDescontoContrato, "'", "''") & "'")

            ' The statement runs as plain command text (adCmdText) on the data object's
            ' connection, with no parameters passed.
            DescontoContrato.ExecuteSql(SQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as the cheque update, but writes HistLanc_DescCon, the history
    ''' column for the payable entry.
    ''' </summary>
    Public Function AtualizarHistContabilPagarDescontoContrato(ByVal CodDescontoContrato As String, ByVal HistoricoContabil As String) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim SQL As New StringBuilder
        Dim DescontoContrato As New DescontoContrato

        Try
            Resultado.Sucesso = False

            SQL.AppendLine("UPDATE DescontoContrato SET HistLanc_DescCon = '" & Replace(HistoricoContabil, "'", "''") & "'")
            SQL.AppendLine(" WHERE Cod_DescCon = '" & Replace(CodDescontoContrato, "'", "''") & "'")

            DescontoContrato.ExecuteSql(SQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes HistLancPago_descCon, whose lowercase spelling matches the column name used in the
    ''' select lists below. An unmatched code again returns Sucesso True.
    ''' </summary>
    Public Function AtualizarHistContabilPagoDescontoContrato(ByVal CodDescontoContrato As String, ByVal HistoricoContabil As String) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim SQL As New StringBuilder
        Dim DescontoContrato As New DescontoContrato

        Try
            Resultado.Sucesso = False

            SQL.AppendLine("UPDATE DescontoContrato SET HistLancPago_descCon = '" & Replace(HistoricoContabil, "'", "''") & "'")
            SQL.AppendLine(" WHERE Cod_DescCon = '" & Replace(CodDescontoContrato, "'", "''") & "'")

            DescontoContrato.ExecuteSql(SQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded data object itself instead of a recordset. Load("AND") joins the WHERE
    ''' conditions with AND, and here there is only the code condition. When no row matches, the
    ''' object comes back empty, not as Nothing.
    ''' </summary>
    Public Function ConsultarDescontoContratoPorCodigo(ByVal CodDescontoContrato As String) As DescontoContrato
        Try
            Dim DescontoContrato As New DescontoContrato
            DescontoContrato.Where.Cod_DescCon.Operator = WhereParameter.Operand.Equal
            DescontoContrato.Where.Cod_DescCon.Value = CodDescontoContrato
            DescontoContrato.Query.Load("AND")

            Return DescontoContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDescontoContratoETipoImposto(ByVal CodDescontoContrato As String) As Recordset
        Try
            Dim DescontoContrato As New DescontoContrato
            ' Every join is a LEFT JOIN, so the discount row is still returned when a foreign key
            ' is empty or unmatched. In that case the joined description column (Descr_tv,
            ' Nome_pes, Descr_ins, Desc_cmf or Descr_Imp) is null. Each join pairs a discount
            ' column with the key column of the joined table.
            DescontoContrato.Joins.Add("TipoVenc", JoinParameter.enumJoinType.LeftJoin)
            DescontoContrato.Joins("TipoVenc").Venc_DescCon.JoinColumn = "Cod_tv"
            DescontoContrato.Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
            DescontoContrato.Joins("Pessoas").Forn_DescCon.JoinColumn = "Cod_pes"
            DescontoContrato.Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
            DescontoContrato.Joins("InsumosGeral").ItemProc_DescCon.JoinColumn = "Cod_ins"
            DescontoContrato.Joins.Add("CategoriasDeMovFin", JoinParameter.enumJoinType.LeftJoin)
            DescontoContrato.Joins("CategoriasDeMovFin").CodigoCmf_DescCon.JoinColumn = "Codigo_cmf"
            DescontoContrato.Joins.Add("TipoImposto", JoinParameter.enumJoinType.LeftJoin)
            DescontoContrato.Joins("TipoImposto").NumImp_DescCon.JoinColumn = "Num_Imp"

            DescontoContrato.Query.AddResultColumn("Cod_DescCon")
            DescontoContrato.Query.AddResultColumn("Descr_DescCon")
            DescontoContrato.Query.AddResultColumn("AtInat_DescCon")
            DescontoContrato.Query.AddResultColumn("Taxa_DescCon")
            DescontoContrato.Query.AddResultColumn("Venc_DescCon")
            DescontoContrato.Query.AddResultColumn("ItemProc_DescCon")
            DescontoContrato.Query.AddResultColumn("Forn_DescCon")
            DescontoContrato.Query.AddResultColumn("Cap_DescCon")
            DescontoContrato.Query.AddResultColumn("DataCad_DescCon")
            DescontoContrato.Query.AddResultColumn("UsrCad_DescCon")
            DescontoContrato.Query.AddResultColumn("Tipo_DescCon")
            DescontoContrato.Query.AddResultColumn("CodigoCmf_DescCon")
            DescontoContrato.Query.AddResultColumn("Valor_DescCon")
            DescontoContrato.Query.AddResultColumn("ChqNominal_DescCon")
            DescontoContrato.Query.AddResultColumn("TipoPgto_DescCon")
            DescontoContrato.Query.AddResultColumn("NumImp_DescCon")
            DescontoContrato.Query.AddResultColumn("FornProcPrincipal_DescCon")
            DescontoContrato.Query.AddResultColumn("GeraTributoSobreRetencao_DescCon")
            DescontoContrato.Query.AddResultColumn("HistLanc_DescCon")
            DescontoContrato.Query.AddResultColumn("HistLancPago_descCon")
            ' Descr_DescCon is selected a second time under the alias Descricao, so callers can
            ' read the description by either name.
            DescontoContrato.Query.AddResultColumn("Descr_DescCon", "Descricao")


            DescontoContrato.Joins("TipoVenc").AddResultColumn("Descr_tv")
            DescontoContrato.Joins("Pessoas").AddResultColumn("Nome_pes")
            DescontoContrato.Joins("InsumosGeral").AddResultColumn("Descr_ins")
            DescontoContrato.Joins("CategoriasDeMovFin").AddResultColumn("Desc_cmf")
            DescontoContrato.Joins("TipoImposto").AddResultColumn("Descr_Imp")

            DescontoContrato.Where.Cod_DescCon.Operator = WhereParameter.Operand.Equal
            DescontoContrato.Where.Cod_DescCon.Value = CodDescontoContrato
            DescontoContrato.Query.Load("AND")

            ' Returns the DefaultView recordset built from the loaded rows. The caller gets the
            ' joined descriptions, not the data object.
            Return DescontoContrato.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarContratosUsamDesconto(ByVal CodDescontoContrato As String) As Recordset
        Try
            Dim DescontoContrato As New DescontoContrato

            ' Inner joins chain DescontoContrato to DescItensContrato (Cod_DescCon = Cod_DescI),
            ' then to ItensContrato on company, contract and item, then to Contratos on company
            ' and contract. Only contracts with at least one item that uses this discount can
            ' appear.
            With DescontoContrato
                .Joins.Add("DescItensContrato", JoinParameter.enumJoinType.InnerJoin)
                .Joins("DescItensContrato").Cod_DescCon.JoinColumn = "Cod_DescI"
                .Joins.Add("ItensContrato", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensContrato").AddJoinCondition(.Joins("DescItensContrato"), _DescItensContrato.Parameters.Empresa_descI, WhereParameter.Operand.Equal).JoinColumn = "Empresa_itens"
                .Joins("ItensContrato").AddJoinCondition(.Joins("DescItensContrato"), _DescItensContrato.Parameters.Contrato_descI, WhereParameter.Operand.Equal).JoinColumn = "Contrato_itens"
                .Joins("ItensContrato").AddJoinCondition(.Joins("DescItensContrato"), _DescItensContrato.Parameters.Item_descI, WhereParameter.Operand.Equal).JoinColumn = "Item_itens"
                .Joins.Add("Contratos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Contratos").AddJoinCondition(.Joins("ItensContrato"), _ItensContrato.Parameters.Empresa_itens, WhereParameter.Operand.Equal).JoinColumn = "Empresa_cont"
                .Joins("Contratos").AddJoinCondition(.Joins("ItensContrato"), _ItensContrato.Parameters.Contrato_itens, WhereParameter.Operand.Equal).JoinColumn = "Cod_cont"

                ' A separate Contratos object is created only to build a WHERE parameter on
                ' Situacao_cont with the In operator and the list "0, 1". That parameter is then
                ' attached to the discount query, because the discount object's own Where has no
                ' contract columns.
                Dim Contrato As New Contratos
                Contrato.Where.Situacao_cont.Operator = WhereParameter.Operand.In
                Contrato.Where.Situacao_cont.Value = "0, 1"
                DescontoContrato.Query.AddWhereParemeter(Contrato.Where.Situacao_cont)

                .Query.AddResultColumn("Empresa_cont")
                .Query.AddResultColumn("Obra_cont")
                .Query.AddResultColumn("Cod_cont")
                .Query.AddResultColumn("Situacao_cont")
                .Where.Cod_DescCon.Operator = WhereParameter.Operand.Equal
                .Where.Cod_DescCon.Value = CodDescontoContrato
                ' Grouping by the four selected columns collapses the duplicates that arise when
                ' several items of one contract use the discount. The result has one row per
                ' contract.
                .Query.AddGroupBy("Empresa_cont")
                .Query.AddGroupBy("Obra_cont")
                .Query.AddGroupBy("Cod_cont")
                .Query.AddGroupBy("Situacao_cont")
                .Query.Load("AND")
            End With

            Return DescontoContrato.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only builds and returns the SELECT text and does not run it. The default status 2 leaves out
    ''' the WHERE clause and lists every record. Any other value filters on AtInat_DescCon, so
    ''' status 0 produces "WHERE AtInat_DescCon = 0" before the ORDER BY. Because status is a Byte,
    ''' it is concatenated as a number without quotes.
    ''' </summary>
    Public Function ConsultarDescontoContrato(Optional ByVal status As Byte = 2) As String
        Try
            Dim SQL As String
            SQL = "SELECT Cod_DescCon, Descr_DescCon, AtInat_DescCon, Taxa_DescCon, Venc_DescCon, ItemProc_DescCon, Forn_DescCon, Cap_DescCon,"
            SQL = SQL & " DataCad_DescCon, UsrCad_DescCon, Tipo_DescCon, CodigoCmf_DescCon, Valor_DescCon, ChqNominal_DescCon, TipoPgto_DescCon, NumImp_DescCon,"
            SQL = SQL & " FornProcPrincipal_DescCon, HistLanc_DescCon, HistLancPago_descCon, Descr_Imp, GeraTributoSobreRetencao_DescCon"
            SQL = SQL & " FROM DescontoContrato"
            SQL = SQL & " LEFT JOIN TipoImposto"
            SQL = SQL & " ON NumImp_DescCon = Num_Imp"
            ' ORDER BY is appended after the optional WHERE, so the clause order stays valid in
            ' both branches.
            If status <> 2 Then
                SQL = SQL & " WHERE AtInat_DescCon = " & status
            End If
            SQL = SQL & " ORDER BY Cod_DescCon"
            Return SQL
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This overload is selected by a String argument, while a call with no argument resolves to
    ''' the Byte overload above. It uses an INNER JOIN to TipoImposto, so a discount whose
    ''' NumImp_DescCon has no match in TipoImposto returns no rows.
    ''' ConsultarDescontoContratoETipoImposto still returns such a discount because it uses a LEFT
    ''' JOIN.
    ''' </summary>
    Public Function ConsultarDescontoContrato(ByVal CodDescCon As String) As Recordset
        Try
            Dim infoDescontoContrato As New DescontoContrato
            infoDescontoContrato.Joins.Add("TipoImposto", JoinParameter.enumJoinType.InnerJoin)
            infoDescontoContrato.Joins("TipoImposto").NumImp_DescCon.JoinColumn = "Num_Imp"
            infoDescontoContrato.Where.Cod_DescCon.Operator = WhereParameter.Operand.Equal
            infoDescontoContrato.Where.Cod_DescCon.Value = CodDescCon
            infoDescontoContrato.Query.Load("AND")
            Return infoDescontoContrato.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the parameters into a new DescontoContratoInfo. Required fields are always assigned.
    ''' Optional ones are assigned only when they differ from their sentinel: an empty string for
    ''' the text fields, and -1 for Fornecedor and NumImposto. So Fornecedor 0 is stored, while -1
    ''' leaves Forn_DescCon as DescontoContratoInfo initialises it.
    ''' </summary>
    Public Function PreencherInfoDescontoContrato(ByVal Codigo As String, ByVal Descricao As String, ByVal Taxa As Double, ByVal DataCadastro As String, ByVal UsuarioCadastro As String, ByVal TipoDesconto As Integer, ByVal Status As Byte, ByVal Valor As Double, ByVal TipoPagto As Integer, ByVal FornecedorProcPrincipal As Byte, ByVal GeraTributoSobreRetencao As Byte, Optional ByVal Vencimento As String = "", Optional ByVal ItemProcesso As String = "", Optional ByVal Fornecedor As Integer = -1, Optional ByVal Cap As String = "", Optional ByVal CodigoCmg As String = "", Optional ByVal ChequeNominal As String = "", Optional ByVal NumImposto As Integer = -1, Optional ByVal HistContabil As String = "", Optional ByVal HistLacPagto As String = "") As DescontoContratoInfo
        Try
            Dim infoDescontoContrato As New DescontoContratoInfo
            With infoDescontoContrato
                .Cod_DescCon = Codigo
                .Descr_DescCon = Descricao
                .Taxa_DescCon = Taxa
                .DataCad_DescCon = DataCadastro
                .UsrCad_DescCon = UsuarioCadastro
                .Tipo_DescCon = TipoDesconto
                .AtInat_DescCon = Status
                .Valor_DescCon = Valor
                .TipoPgto_DescCon = TipoPagto
                .FornProcPrincipal_DescCon = FornecedorProcPrincipal
                .GeraTributoSobreRetencao_DescCon = GeraTributoSobreRetencao
                If Vencimento <> "" Then
                    .Venc_DescCon = Vencimento
                End If
                If ItemProcesso <> "" Then
                    .ItemProc_DescCon = ItemProcesso
                End If
                ' The test is > -1, so any negative supplier code is skipped, not just the -1
                ' default.
                If Fornecedor > -1 Then
                    .Forn_DescCon = Fornecedor
                End If
                If Cap <> "" Then
                    .Cap_DescCon = Cap
                End If
                If CodigoCmg <> "" Then
                    .CodigoCmf_DescCon = CodigoCmg
                End If
                If ChequeNominal <> "" Then
                    .ChqNominal_DescCon = ChequeNominal
                End If
                If NumImposto > -1 Then
                    .NumImp_DescCon = NumImposto
                End If
                If HistContabil <> "" Then
                    .HistLanc_DescCon = HistContabil
                End If
                If HistLacPagto <> "" Then
                    .HistLancPago_descCon = HistLacPagto
                End If
            End With
            Return infoDescontoContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when PesJur has a row whose Cod_pj equals the supplier and whose
    ''' OptanteSimples_pj equals 1. Load("AND") requires both conditions, so a supplier missing from
    ''' PesJur and one with any other flag value both give False.
    ''' </summary>
    Public Function FornecedorOptanteSimples(ByVal CodFornecedor As Integer) As Boolean
        Dim PesJur As New PesJur
        Try
            With PesJur
                .Where.Cod_pj.Operator = WhereParameter.Operand.Equal
                .Where.Cod_pj.Value = CodFornecedor

                .Where.OptanteSimples_pj.Operator = WhereParameter.Operand.Equal
                .Where.OptanteSimples_pj.Value = 1

                .Query.Load("AND")
            End With

            ' EOF right after the load means no row matched both conditions.
            If PesJur.DefaultView.EOF Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
