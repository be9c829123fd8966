' Checks a sale's renegotiation history (VendaHist) to decide whether a pending renegotiation
' blocks changes, and whether the user may create a new one. It also builds a script that deletes
' indexer-plan rows tied to one pending renegotiation, checks for receivables due on or before
' today, and follows the history chain back to the original sale number. Finally, it reads,
' numbers and deletes a sale's PlanoIndexador rows. Each method builds its own repository objects,
' queries through their Where/Query/Joins builders or through raw SQL text, and returns a value.
' No state is shared between calls.
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Infra.ErroERP.Impressao.PoupupApresentacao
Imports Talledex.UAU.Comp.Configurador.Entities
Imports Talledex.UAU.Comp.Configurador

Partial Public Class GerVenda


#Region "VerificaVendaPendente"

    ''' <summary>
    ''' Esta função foi criada para verificar se existe alguma aprovação, aguardando 
    ''' de aprova;'ao e assim retornar True/False para bloquear funciones de alteração, como por exemplo a de geração de boleto,
    ''' enquanto ela não for aprovada ou desaprovada.
    ''' </summary>
    ''' <returns><c>True</c>Caso haja alguma renegociação de contrato ou parcela pendente.</returns>
    Public Function VendaHistPendente(ByVal config As DTOParmsVendaHistPendente) As VendaPendente

        ' sqlHist receives the UNION of the two unit subqueries, which is then used as the joined
        ' derived table "Historico".
        Dim sqlHist As New Text.StringBuilder
        Dim sqlJoinItv As New Text.StringBuilder
        Dim oHist As New Repositorio.VendaHist
        Dim oItv As New Repositorio.ItensVenda
        Dim oItr As New Repositorio.ItensRecebidas

        Try

            ' The history query selects only key columns plus TipoMnt_vhist and Num_vhist, the two
            ' values the decision logic below reads from each row.
            With oHist
                'Valida se a renegociação da venda é Conrato
                .Query.AddResultColumn(Repositorio.VendaHist.ColumnNames.Empresa_vhist)
                .Query.AddResultColumn(Repositorio.VendaHist.ColumnNames.Obra_vhist)
                .Query.AddResultColumn(Repositorio.VendaHist.ColumnNames.NumVend_vhist)
                .Query.AddResultColumn(Repositorio.VendaHist.ColumnNames.TipoMnt_vhist)
                .Query.AddResultColumn(Repositorio.VendaHist.ColumnNames.Num_vhist)

                ' When a product code is given, history rows are reached through the units
                ' (product plus personalization) in the sale's items instead of by sale number.
                Dim isParcelaMae = config.CodigoProduto <> String.Empty

                If isParcelaMae Then

                    With oItv
                        .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.Empresa_itv)
                        .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.Obra_Itv)
                        .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.NumVend_Itv)
                        .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.CodPerson_Itv)
                        .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.Produto_Itv)

                        ' With UseParameter = False the values are written straight into the
                        ' generated SQL text. That is why Obra is wrapped in quotes with each
                        ' single quote doubled (A'B becomes 'A''B'), while numeric values go in
                        ' bare.
                        .Where.Empresa_itv.UseParameter = False
                        .Where.Empresa_itv.Value = config.Empresa

                        .Where.Obra_Itv.UseParameter = False
                        .Where.Obra_Itv.Value = String.Concat("'", Replace(config.Obra, "'", "''"), "'")

                        .Where.Produto_Itv.UseParameter = False
                        .Where.Produto_Itv.Value = config.CodigoProduto

                        .Where.CodPerson_Itv.UseParameter = False
                        .Where.CodPerson_Itv.Value = config.Personalizacao
                    End With

                    With oItr
                        .Query.AddResultColumn(Repositorio.ItensRecebidas.ColumnNames.Empresa_itr)
                        .Query.AddResultColumn(Repositorio.ItensRecebidas.ColumnNames.Obra_Itr)
                        .Query.AddResultColumn(Repositorio.ItensRecebidas.ColumnNames.NumVend_Itr)
                        .Query.AddResultColumn(Repositorio.ItensRecebidas.ColumnNames.CodPerson_Itr)
                        .Query.AddResultColumn(Repositorio.ItensRecebidas.ColumnNames.Produto_Itr)

                        .Where.Empresa_itr.UseParameter = False
                        .Where.Empresa_itr.Value = config.Empresa

                        .Where.Obra_Itr.UseParameter = False
                        .Where.Obra_Itr.Value = String.Concat("'", Replace(config.Obra, "'", "''"), "'")

                        .Where.Produto_Itr.UseParameter = False
                        .Where.Produto_Itr.Value = config.CodigoProduto

                        .Where.CodPerson_Itr.UseParameter = False
                        .Where.CodPerson_Itr.Value = config.Personalizacao
                    End With

                    ' The UNION finds the sale whether the unit is in ItensVenda or
                    ' ItensRecebidas. The join columns use ItensVenda names for both halves
                    ' because a UNION takes its column names from its first SELECT. The inner join
                    ' keeps only history rows of sales holding this unit.
                    sqlHist.AppendFormat("{0} UNION {1}", oItv.Query.GenerateSQL("AND"), oItr.Query.GenerateSQL("AND"))
                    .Joins.Add(sqlHist.ToString, "Historico", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins.Item("Historico").Empresa_vhist.JoinColumn = Repositorio.ItensVenda.ColumnNames.Empresa_itv
                    .Joins.Item("Historico").Obra_vhist.JoinColumn = Repositorio.ItensVenda.ColumnNames.Obra_Itv
                    .Joins.Item("Historico").NumVend_vhist.JoinColumn = Repositorio.ItensVenda.ColumnNames.NumVend_Itv

                Else
                    ' Without a product, a history row matches when the sale is either its
                    ' original sale or its new sale. The parentheses keep this OR from absorbing
                    ' the company, obra and type conditions added after it.
                    .Query.OpenParenthesis()
                    .Where.NumVend_vhist.Value = config.NumeroVenda
                    .Where.NumNovaVend_vhist.Conjuction = DAL.WhereParameter.Conj.OR
                    .Where.NumNovaVend_vhist.Value = config.NumeroVenda
                    .Query.CloseParenthesis()

                End If

                .Where.Empresa_vhist.Value = config.Empresa
                .Where.Obra_vhist.Value = config.Obra
                ' The IN list is passed as one comma-separated string. Contract-level validations
                ' look only at types 7, 8 and 9, while parcel-level and full validations also
                ' include 10 and 11.
                .Where.TipoMnt_vhist.Operator = DAL.WhereParameter.Operand.In_
                Select Case (config.TipoValidacao)
                    Case EnTipoValidacao.Contrato, EnTipoValidacao.None, EnTipoValidacao.RenegotiateContract
                        .Where.TipoMnt_vhist.Value = "7,8,9"
                    Case EnTipoValidacao.Parcelas
                        .Where.TipoMnt_vhist.Value = "7,8,9,10,11"
                    Case EnTipoValidacao.Tudo, EnTipoValidacao.IncluirOuAtualizarParcelasContaTributo
                        .Where.TipoMnt_vhist.Value = "7,8,9,10,11"
                End Select
                .Query.Load()


                ' Every branch except Parcelas inspects only the row the view is positioned on
                ' after Load. An empty result always yields VendaPendente(False, 0).
                Select Case (config.TipoValidacao)
                    Case EnTipoValidacao.Contrato, EnTipoValidacao.None, EnTipoValidacao.RenegotiateContract
                        If Not (.DefaultView.EOF) Then
                            ' When a boleto is being generated, a pending type 9 does not block.
                            ' For example, IsGeraBoleto with type 9 gives (False, 9), while type 7
                            ' gives (True, 7).
                            If (config.IsGeraBoleto) AndAlso (.TipoMnt_vhist = 9) Then
                                Return New VendaPendente(False, .TipoMnt_vhist)
                            Else
                                Return New VendaPendente(True, .TipoMnt_vhist)
                            End If
                        Else
                            Return New VendaPendente(False, 0)
                        End If
                    Case EnTipoValidacao.Parcelas
                        If Not (.DefaultView.EOF) Then
                            ' If the current row is type 10 or 11, a parcel renegotiation counts
                            ' only when the parcel in question was created by one of the loaded
                            ' history entries. So every remaining row is checked against
                            ' ParcelasCriadasNaRenegociacao.
                            If (.TipoMnt_vhist = 10) Or (.TipoMnt_vhist = 11) Then
                                Dim TemRenegocParcela As Boolean = False
                                Dim TipoMnt As Integer = 0

                                While Not .DefaultView.EOF

                                    ' Only the first parcel from ObterTodasParcelas is tested, for
                                    ' every history row. With an empty list nothing is queried,
                                    ' the loop just advances, and the result ends as (False, 0).
                                    Dim FirstParcelaFilha = config.ObterTodasParcelas.FirstOrDefault
                                    If (FirstParcelaFilha IsNot Nothing) AndAlso (config.ObterTodasParcelas.Count > 0) Then

                                        Using oParcCriadaNaRenegoc As New Repositorio.ParcelasCriadasNaRenegociacao
                                            oParcCriadaNaRenegoc.Where.Empresa_pcr.Value = config.Empresa
                                            oParcCriadaNaRenegoc.Where.Obra_pcr.Value = config.Obra
                                            oParcCriadaNaRenegoc.Where.NumVend_pcr.Value = config.NumeroVenda
                                            oParcCriadaNaRenegoc.Where.NumParcGer_pcr.Value = FirstParcelaFilha.NumeroGeralParcela
                                            oParcCriadaNaRenegoc.Where.NumParc_pcr.Value = FirstParcelaFilha.NumeroParcela
                                            oParcCriadaNaRenegoc.Where.Tipo_pcr.Value = FirstParcelaFilha.TipoParcela
                                            ' Num_vhist comes from oHist's current row, tying the
                                            ' lookup to the history entry being visited. Later
                                            ' rows of any loaded type, including 7 to 9, are
                                            ' tested the same way.
                                            oParcCriadaNaRenegoc.Where.NumVhist_pcr.Value = oHist.Num_vhist

                                            oParcCriadaNaRenegoc.Query.Load()

                                            If (oParcCriadaNaRenegoc.RowCount > 0) Then
                                                TemRenegocParcela = True
                                                TipoMnt = oHist.TipoMnt_vhist
                                            End If

                                            ' Leaving at the first match keeps TipoMnt at that
                                            ' entry's type. Exiting the While from inside the
                                            ' Using still disposes oParcCriadaNaRenegoc.
                                            If TemRenegocParcela Then Exit While

                                        End Using

                                    End If

                                    ' MoveNext steps the shared view, so the With block's
                                    ' .TipoMnt_vhist and oHist.Num_vhist both follow the row being
                                    ' visited.
                                    oHist.DefaultView.MoveNext()
                                End While

                                ' A match of type 11 while generating a boleto gives (False, 11),
                                ' and any other match gives (True, type). With no match TipoMnt
                                ' stays 0, giving (False, 0). CByte narrows the Integer to the
                                ' constructor's type.
                                If (config.IsGeraBoleto) AndAlso TemRenegocParcela AndAlso (TipoMnt = 11) Then
                                    Return New VendaPendente(False, CByte(TipoMnt))
                                ElseIf TemRenegocParcela Then
                                    Return New VendaPendente(True, CByte(TipoMnt))
                                Else
                                    Return New VendaPendente(False, CByte(TipoMnt))
                                End If

                            Else
                                ' When the first row is type 7, 8 or 9, the Parcelas check falls
                                ' back to the same rule as the contract check, so a type 9 does
                                ' not block boleto generation.
                                If (config.IsGeraBoleto) AndAlso (.TipoMnt_vhist = 9) Then
                                    Return New VendaPendente(False, .TipoMnt_vhist)
                                Else
                                    Return New VendaPendente(True, .TipoMnt_vhist)
                                End If
                            End If
                        Else
                            Return New VendaPendente(False, 0)
                        End If
                    Case EnTipoValidacao.Tudo, EnTipoValidacao.IncluirOuAtualizarParcelasContaTributo
                        If Not (.DefaultView.EOF) Then
                            ' For full validation, both type 9 and type 11 are let through while
                            ' generating a boleto. Any other pending type, or any type outside
                            ' boleto generation, returns True.
                            If (config.IsGeraBoleto) AndAlso ((.TipoMnt_vhist = 9) Or (.TipoMnt_vhist = 11)) Then
                                Return New VendaPendente(False, .TipoMnt_vhist)
                            Else
                                Return New VendaPendente(True, .TipoMnt_vhist)
                            End If
                        Else
                            Return New VendaPendente(False, 0)
                        End If
                    Case Else
                        'Nao deve chegar aqui
                        Return New VendaPendente(False, 0)
                End Select
            End With

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns False when the user lacks the approval permission, when any history row of types 7
    ''' to 9 exists, or when more than one of types 10 and 11 exists. For example, rows {10} give
    ''' True, {10,11} give False, {8} gives False, and no rows give True.
    ''' </summary>
    Public Function PodeGerarNovaRenegociacaoPendente(config As DTOParmsVendaHistPendente, usuario As String) As Boolean
        Dim listhist As New List(Of Repositorio.VendaHistInfo)

        Dim oValidadePermissao = New Seguranca.ValidadePermissao

        Using gerPermissao As New GerPermissoes

            ' The permission check runs before any history query, so a user without it gets False
            ' without the database being read for history.
            If Not gerPermissao.UsuarioPossuiPermissao(usuario, "VENRENEGOCIACAOPARCELAS", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao Then
                Return False
            End If
        End Using

        Using oHist As New Repositorio.VendaHist
            With oHist
                .Where.Empresa_vhist.Value = config.Empresa
                .Where.Obra_vhist.Value = config.Obra
                ' Only NumVend_vhist is filtered here, so entries where this sale appears solely
                ' as NumNovaVend_vhist are not counted.
                .Where.NumVend_vhist.Value = config.NumeroVenda
                .Where.TipoMnt_vhist.Operator = DAL.WhereParameter.Operand.In_
                .Where.TipoMnt_vhist.Value = "7,8,9,10,11"
                .Query.Load()
                ' The loaded rows are copied into VendaHistInfo objects so the rules below can be
                ' written as LINQ counts.
                listhist = .FillList(Of Repositorio.VendaHistInfo)(.GetDataTable(""))
            End With
        End Using

        If listhist.Where(Function(x) (x.TipoMnt_vhist >= 7) And (x.TipoMnt_vhist <= 9)).Count > 0 Then
            Return False
        End If

        If listhist.Where(Function(x) (x.TipoMnt_vhist = 10) Or (x.TipoMnt_vhist = 11)).Count > 1 Then
            Return False
        End If

        Return True
    End Function


    ''' O sistema deve apagar as parcela da previsão de correção que foram criados em uma renegociação Pendente
    Public Function RetornaScriptExclusaoPlanoIndexadorRenegociacaoParcelas(empresa As String, obra As String, numeroVenda As Integer, numeroHistorico As String) As String
        ' Only returns the T-SQL text; the caller runs it. Obra is quoted with doubled single
        ' quotes, numeroVenda is formatted as an integer, and empresa and numeroHistorico are
        ' inserted exactly as the strings given.
        Dim sqlBuilder As New Text.StringBuilder

        sqlBuilder.AppendLine("DECLARE @Empresa AS SMALLINT ")
        sqlBuilder.AppendLine("DECLARE @Obra AS VARCHAR(5) ")
        sqlBuilder.AppendLine("DECLARE @NumVenda AS INT ")
        sqlBuilder.AppendLine("DECLARE @NumHistorico AS INT ")
        sqlBuilder.AppendLine(String.Format("SET @Empresa = {0} ", empresa))
        sqlBuilder.AppendLine(String.Format("SET @Obra = '{0}' ", Replace(obra, "'", "''")))
        sqlBuilder.AppendLine(String.Format("SET @NumVenda = {0}", numeroVenda))
        sqlBuilder.AppendLine(String.Format("SET @NumHistorico = {0}", numeroHistorico))
        sqlBuilder.AppendLine("DELETE ")
        sqlBuilder.AppendLine("FROM   PlanoIndexador ")
        sqlBuilder.AppendLine("WHERE  Empresa_pidx     = @Empresa ")
        sqlBuilder.AppendLine("       AND ObraVen_pidx = @Obra ")
        sqlBuilder.AppendLine("       AND NumVen_pidx  = @NumVenda ")
        ' The subquery yields the index groups of this sale that must be removed. The outer DELETE
        ' touches only PlanoIndexador rows of the same company, obra and sale whose group is in
        ' that set.
        sqlBuilder.AppendLine("       AND GrupoIdx_pidx IN (/* Parcelas que foram criadas na renegociação que estou desaprovando*/ ")
        sqlBuilder.AppendLine("           SELECT DISTINCT ContasReceber.GrupoIdx_Prc ")
        sqlBuilder.AppendLine("           FROM   ContasReceber ")
        ' The history number sits in the LEFT JOIN's ON clause, and the WHERE clause then requires
        ' NumVhist_pcr IS NOT NULL. Together they keep only receivable parcels created by
        ' renegotiation @NumHistorico, acting as an inner join.
        sqlBuilder.AppendLine("                  LEFT  JOIN ParcelasCriadasNaRenegociacao ON  ContasReceber.Empresa_prc = ParcelasCriadasNaRenegociacao.Empresa_pcr ")
        sqlBuilder.AppendLine("                         AND ContasReceber.Obra_Prc = ParcelasCriadasNaRenegociacao.Obra_pcr ")
        sqlBuilder.AppendLine("                         AND ContasReceber.NumVend_prc = ParcelasCriadasNaRenegociacao.NumVend_pcr ")
        sqlBuilder.AppendLine("                         AND ContasReceber.Tipo_Prc = ParcelasCriadasNaRenegociacao.Tipo_pcr ")
        sqlBuilder.AppendLine("                         AND ContasReceber.NumParc_Prc = ParcelasCriadasNaRenegociacao.NumParc_pcr ")
        sqlBuilder.AppendLine("                         AND ContasReceber.NumParcGer_Prc = ParcelasCriadasNaRenegociacao.NumParcGer_pcr ")
        sqlBuilder.AppendLine("                         AND ParcelasCriadasNaRenegociacao.NumVhist_pcr = @NumHistorico ")
        sqlBuilder.AppendLine("                  INNER JOIN PlanoIndexador ON  ContasReceber.Empresa_prc = PlanoIndexador.Empresa_pidx ")
        sqlBuilder.AppendLine("                         AND ContasReceber.Obra_Prc = PlanoIndexador.ObraVen_pidx ")
        sqlBuilder.AppendLine("                         AND ContasReceber.NumVend_prc = PlanoIndexador.NumVen_pidx ")
        sqlBuilder.AppendLine("                         AND ContasReceber.GrupoIdx_Prc = PlanoIndexador.GrupoIdx_pidx ")
        sqlBuilder.AppendLine("           WHERE  ContasReceber.Empresa_prc = @Empresa ")
        sqlBuilder.AppendLine("                  AND ContasReceber.Obra_Prc = @Obra ")
        sqlBuilder.AppendLine("                  AND ContasReceber.NumVend_prc = @NumVenda ")
        sqlBuilder.AppendLine("                  AND NumVhist_pcr IS NOT NULL  ")
        ' EXCEPT is applied left to right: groups used by received parcels are removed first, then
        ' groups saved in PlanoIndexadorHist for this history. For example, new-parcel groups
        ' {3,4} with group 4 in Recebidas leave only group 3 to delete.
        sqlBuilder.AppendLine("           EXCEPT ")
        sqlBuilder.AppendLine("           SELECT DISTINCT Recebidas.GrupoIdx_Rec ")
        sqlBuilder.AppendLine("           FROM   Recebidas ")
        sqlBuilder.AppendLine("                  INNER JOIN PlanoIndexador ON  Recebidas.GrupoIdx_Rec = PlanoIndexador.GrupoIdx_pidx ")
        sqlBuilder.AppendLine("                         AND Recebidas.Empresa_rec = PlanoIndexador.Empresa_pidx ")
        sqlBuilder.AppendLine("                         AND Recebidas.Obra_Rec = PlanoIndexador.ObraVen_pidx ")
        sqlBuilder.AppendLine("                         AND Recebidas.NumVend_Rec = PlanoIndexador.NumVen_pidx ")
        sqlBuilder.AppendLine("           WHERE  Empresa_rec = @Empresa ")
        sqlBuilder.AppendLine("                  AND Obra_Rec = @Obra ")
        sqlBuilder.AppendLine("                  AND NumVend_Rec = @NumVenda ")
        sqlBuilder.AppendLine("           EXCEPT ")
        sqlBuilder.AppendLine("           SELECT DISTINCT GrupoIdx_pidxh FROM PlanoIndexadorHist ")
        sqlBuilder.AppendLine("            WHERE Empresa_pidxh = @Empresa ")
        sqlBuilder.AppendLine("           AND ObraVen_pidxh = @Obra ")
        sqlBuilder.AppendLine("           AND NumVen_pidxh = @NumVenda ")
        sqlBuilder.AppendLine("           AND NumVhist_pidxh = @NumHistorico )")
        Return sqlBuilder.ToString
    End Function

#End Region

#Region "Verifica se o cliente está inadimplente"
    ''' <summary>
    ''' Returns True as soon as ContasReceber has at least one row for this sale and client with
    ''' Data_Prc on or before Date.Today. It does not look at any other column of those rows.
    ''' </summary>
    Public Function VerificaClienteInadimplente(ByVal Empresa As Integer, ByVal Obra As String, ByVal Venda As Integer, ByVal CodigoCliente As Integer) As Boolean
        Dim oContasReceber As New Repositorio.ContasReceber
        Try
            With oContasReceber.Where
                .Empresa_prc.Value = Empresa
                .Obra_Prc.Value = Obra
                .NumVend_prc.Value = Venda
                .Cliente_Prc.Value = CodigoCliente
                .Data_Prc.Operator = DAL.WhereParameter.Operand.LessThan_EqualThan
                .Data_Prc.Value = Date.Today
            End With

            oContasReceber.Query.Load()

            If oContasReceber.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consulta venda original pelo historico"
    ''' <summary>
    ''' The recursive CTE's anchor finds entries of type 2 or 8 whose new sale is Venda. The
    ''' recursive step then follows each found original sale back through earlier entries of any
    ''' type. The lowest sale number in the chain is returned, or Venda itself when there is no
    ''' entry.
    ''' </summary>
    Function ConsultaNumeroVendaOriginalPeloHistorico(ByVal Empresa As Short, ByVal Obra As String, ByVal Venda As Double) As Integer
        Dim sqlPrincipal As New System.Text.StringBuilder
        Dim oVenda As New Repositorio.Vendas
        Dim oRs As New DAL.UAUrecordset

        Try

            With sqlPrincipal
                .Append(";WITH CTE AS( ")
                .Append("    SELECT Empresa_vhist, Obra_vhist, NumVend_vhist, NumNovaVend_vhist ")
                .Append("    FROM VendaHist ")
                ' Venda, Empresa and Obra are concatenated into the text, with only Obra quoted
                ' and its single quotes doubled.
                .Append("    WHERE NumNovaVend_vhist = " & Venda)
                .Append("    AND TipoMnt_vhist IN (2, 8)  ")
                .Append("    AND empresa_vhist = " & Empresa)
                .Append("    AND Obra_vhist = '" & Replace(Obra, "'", "''") & "'")
                .Append("     UNION ALL ")
                .Append("    SELECT vh.empresa_vhist, vh.Obra_vhist, vh.numvend_vhist, vh.NumNovaVend_vhist")
                .Append("    FROM VendaHist VH")
                .Append("    INNER JOIN CTE")
                .Append("    ON VH.NumNovaVend_vhist = CTE.NumVend_vhist")
                .Append("    AND vh.empresa_vhist = CTE.empresa_vhist")
                .Append("    AND vh.Obra_vhist = CTE.Obra_vhist")
                .Append(")")
                ' For example, if sale 30 came from 20 by type 8 and sale 20 came from 10, the CTE
                ' holds 20 and 10, and 10 is returned.
                .Append("SELECT TOP 1 NumVend_vhist AS NumVendOrig FROM CTE ORDER BY numvend_vhist")
            End With

            oRs = oVenda.LoadSqlRecordset(sqlPrincipal.ToString)

            If Not (oRs.EOF) Then
                Return oRs.Fields("NumVendOrig").Value

            Else
                Return Venda
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If sqlPrincipal IsNot Nothing Then
                sqlPrincipal = Nothing
            End If

            If oRs IsNot Nothing Then
                oRs = Nothing
            End If
        End Try
    End Function

#End Region


#Region "Exclusão do Plano de Indexador"

    ''' <summary>
    ''' Traz o Plano de Indexador da venda
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="venda">Venda</param>
    ''' <returns>PlanodeIndexador</returns>
    Public Function ConsultarPlanoIdxVenda(empresa As Short, obra As String, venda As Integer) As Repositorio.PlanoIndexador

        Try
            ' The repository is returned already loaded, so the caller reads its rows directly.
            Dim oPlano As New Repositorio.PlanoIndexador

            With oPlano
                .Where.Empresa_pidx.Value = empresa
                .Where.ObraVen_pidx.Value = obra
                .Where.NumVen_pidx.Value = venda

                .Query.AddResultColumn(Repositorio.PlanoIndexador.ColumnNames.Empresa_pidx)
                .Query.AddResultColumn(Repositorio.PlanoIndexador.ColumnNames.ObraVen_pidx)
                .Query.AddResultColumn(Repositorio.PlanoIndexador.ColumnNames.NumVen_pidx)
                .Query.AddResultColumn(Repositorio.PlanoIndexador.ColumnNames.GrupoIdx_pidx)
                .Query.AddResultColumn(Repositorio.PlanoIndexador.ColumnNames.Data_pidx)
                .Query.AddResultColumn(Repositorio.PlanoIndexador.ColumnNames.IdxReaj_pidx)
                .Query.AddResultColumn(Repositorio.Indices.ColumnNames.Tipo_idx)

                ' Because of the inner join on IdxReaj_pidx = Cod_idx, plan rows whose index code
                ' has no Indices row are left out. Tipo_idx is selected from the joined table.
                .Joins.Add("Indices", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("Indices").IdxReaj_pidx.JoinColumn = Repositorio.Indices.ColumnNames.Cod_idx

                .Query.Load()
            End With
            Return oPlano

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Traz o próximo grupo para inserção de Parcela de Reajuste
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="venda">Venda</param>
    ''' <returns>Número do grupo para uma nova parcela de reajuste</returns>
    Public Function ProximoGrupoPlanoIndexador(empresa As Short, obra As String, venda As Integer) As Integer

        Dim oPlano As New Repositorio.PlanoIndexador

        Try
            With oPlano
                ' MAX over the sale's groups is exposed as MaxGrupo, which is null when the sale
                ' has no plan rows. In that case the first group is 1; otherwise it is max plus
                ' one, so a max of 4 gives 5.
                .Aggregate.GrupoIdx_pidx.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.GrupoIdx_pidx.Alias = "MaxGrupo"

                .Where.Empresa_pidx.Value = empresa
                .Where.ObraVen_pidx.Value = obra
                .Where.NumVen_pidx.Value = venda

                .Query.Load()
                If .IsColumnNull("MaxGrupo") Then
                    Return 1
                End If
                Return Integer.Parse(.DefaultView.Fields("MaxGrupo").Value) + 1

            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui o Plano de Indexador para permitir a próxima inserção
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="venda">Venda</param>
    Public Sub ExcluirPlanoIndexador(empresa As Short, obra As String, venda As Integer)
        Dim oPlanoIdx As New Repositorio.PlanoIndexador
        Dim SqlPlano As New Text.StringBuilder

        Try
            With SqlPlano
                ' Deletes every plan row of the sale. The values are written into the SQL, with
                ' obra quoted and its single quotes doubled.
                .Append(" DELETE PlanoIndexador FROM PlanoIndexador ")
                .Append(" WHERE  Empresa_pidx = " & empresa)
                .Append("    AND ObraVen_pidx = '" & Replace(obra, "'", "''") & "'")
                .Append("    AND NumVen_pidx  = " & venda)
            End With

            ' Any exception from executing the delete is swallowed by the empty Catch, so callers
            ' receive no signal when nothing was deleted or the statement failed.
            oPlanoIdx.ExecuteSql(SqlPlano.ToString)
        Catch
            ' não tem plano de idx para esta venda
            ' Este trecho estava sem o try catch,
            ' como esta função é chamada no CustomPane da venda,
            ' por algum motivo esta exclusão não
            ' está pegando o plano de indexação então foi colocado um try-catch
            ' para não causar exceção 
        End Try
    End Sub

#End Region

End Class
