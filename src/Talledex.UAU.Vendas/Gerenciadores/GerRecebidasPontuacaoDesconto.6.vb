' Decides whether each instalment of a sale earns points in a discount campaign, and reads and
' writes the records of instalments that already scored. ParcelaPontuaNaCampanha checks one given
' campaign and ParcelaPontuaNaCampanhaDinamico filters the instalment's own campaign codes. Both
' work through ordered early returns and, besides the Boolean result, set the instalment's
' ProcessarCampanhaDeDesconto flag, group or campaign list. Both reject instalments found in the
' list from BuscarParcelasDevolvidasNaVenda, and both attach on-time instalments to an already
' closed group through QualGrupoFechadoPertenceAParcelaDinamico.
' RetornarParcelasRecebidasPontuacaoDescontoEmAberto rebuilds DTOs for received, ungrouped score
' records, and GravarParcelasNaTabelaRecebidasPontuacaoDesconto writes a list of instalments in
' one SQL batch.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.Enumeradores
Imports UAUADODB

Namespace Gerenciadores
    Partial Public Class GerRecebidasPontuacaoDesconto
#Region "MÉTODO PARA PONTUAÇÃO EM CURSO"
        'PontuaSemAntecipacao é uma variável para campanhas padrão, pois para o caso de campanhas padrão, caso a antecipação esteja desmarcada na confi. do modal,
        'isto significa que não irá antecipar nada tanto em campanha de desconto padrão como em campanha de desconto Dinâmico

        Private Function ParcelaPontuaNaCampanha(parcela As DTODescontoParcela, dataDeCorrecao As Date, antecipacao As Boolean, _
                                                 ByRef listaDeTodasAsParcelasFechadas As List(Of DTODescontoParcela), _
                                                 PontuaSemAntecipacao As Boolean, _
                                                 listaDeParcelasQueEstaRecebendoDaVenda As List(Of DTODescontoParcela), _
                                                 tipoDeParcelas As List(Of String), _
                                                 campanhaDeDescontoVigente As CampanhaDesconto, _
                                                 parcelasDevolvidasJaPontuaram As List(Of ParcelasCampanhaDevolvidasInfo)) As Boolean

            Dim parcelaPontua As Boolean

            ' True only for the dynamic campaign type and False for any other type; this choice
            ' selects the branches below.
            Dim PontuaAtrasadas As Boolean
            If campanhaDeDescontoVigente.TipoDesconto_cd = 2 Then 'é desconto dinâmico.
                PontuaAtrasadas = True
            End If


            ' Runs first, for any origin. A returned instalment that already scored is matched on
            ' the six key fields (empresa, obra, sale, instalment number, type and NumParcGer) and
            ' is never processed again.
            If parcelasDevolvidasJaPontuaram.Any(Function(x) (x.Empresa_pcd = parcela.Empresa And x.Obra_pcd = parcela.Obra _
                                                And x.NumVend_pcd = parcela.NumVenda And x.NumParc_pcd = parcela.NumParc _
                                                And x.Tipo_pcd = parcela.TipoParc And x.NumParcGer_pcd = parcela.NumParcGer)) Then
                parcela.ProcessarCampanhaDeDesconto = False
                parcelaPontua = False
                Return parcelaPontua
            End If

            ' Only instalments in the current receipt go through the eligibility checks. Already
            ' received ones skip straight to the value comparison at the end.
            If parcela.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.EstaRecebendo Then
                ' A net received value of zero or one cent cannot score.
                If parcela.ValorLiquidoRecebido < 0.02 Then
                    parcela.ProcessarCampanhaDeDesconto = False
                    parcelaPontua = False
                    Return parcelaPontua
                End If

                ' The rules run when scoring without anticipation is on, or when the campaign is
                ' dynamic and accepts late payments; otherwise the anticipation check in the Else
                ' runs instead.
                If PontuaSemAntecipacao = True Or (PontuaAtrasadas = True And campanhaDeDescontoVigente.PontuaAtrasadas_cd = True) Then
                    ' Standard campaign, on-time payment: the instalment loses its score if an
                    ' earlier-due instalment of the sale, outside this receipt, is still in
                    ' ContasReceber.
                    If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia And PontuaAtrasadas = False Then
                        ' Builds one NOT clause per instalment in the current receipt, joined by
                        ' AND, so the query ignores everything being paid now.
                        Dim where As New StringBuilder
                        For Each parc As DTODescontoParcela In listaDeParcelasQueEstaRecebendoDaVenda
                            If Not String.IsNullOrEmpty(where.ToString) Then
                                where.Append(" AND ")
                            End If
                            where.Append(String.Format(" NOT (NumParc_Prc = {0} AND NumParcGer_Prc = {1} AND Tipo_Prc = '{2}') ", parc.NumParc, _
                                                       parc.NumParcGer, Replace(parc.TipoParc, "'", "''")))

                        Next

                        Dim sql As New StringBuilder
                        Dim contas As New ContasReceber

                        sql.AppendLine(" SELECT NumParc_Prc, NumParcGer_Prc, Tipo_Prc, Data_Prc ")
                        sql.AppendLine(" FROM ContasReceber ")
                        sql.AppendLine(String.Format(" WHERE Empresa_prc = {0} ", parcela.Empresa))
                        sql.AppendLine(String.Format(" AND Obra_Prc = '{0}' ", Replace(parcela.Obra, "'", "''")))
                        sql.AppendLine(String.Format(" AND NumVend_prc = {0} ", parcela.NumVenda))
                        sql.AppendLine(" AND ( ")
                        sql.AppendLine(String.Format(" " & vbTab & "{0}  ", where.ToString()))
                        sql.AppendLine(" ) ")
                        ' Restricts the search to the instalment types passed in; quotes inside
                        ' each type are doubled for the SQL literal.
                        sql.AppendLine(" AND Tipo_Prc IN ( ")
                        For Each row As String In tipoDeParcelas
                            sql.Append(String.Format("'{0}',", Replace(row, "'", "''")))
                        Next
                        ' Closes the trailing comma left by the loop, so the IN list stays
                        ' complete even when tipoDeParcelas is empty.
                        sql.Append("''")
                        sql.AppendLine(" ) ")
                        ' Only instalments due strictly before this one count; the date is written
                        ' month first for the SQL literal.
                        sql.AppendLine(String.Format(" AND Data_Prc < '{0}' ", parcela.DataVencimento.ToString("MM/dd/yyyy")))

                        ' Any returned row blocks the score. The return here sets the flag to
                        ' False, and no group check is made.
                        If Not contas.LoadSqlRecordset(sql.ToString()).EOF Then
                            parcela.ProcessarCampanhaDeDesconto = False
                            parcelaPontua = False
                            Return parcelaPontua

                        End If
                    ElseIf PontuaAtrasadas = True And campanhaDeDescontoVigente.PontuaAtrasadas_cd = True Then
                        ' Dynamic campaign that scores late payments: the correction date must
                        ' fall inside the campaign period, both ends inclusive, or nothing is
                        ' scored.
                        If (campanhaDeDescontoVigente.DataInicio_cd <= dataDeCorrecao And campanhaDeDescontoVigente.DataTermino_cd >= dataDeCorrecao) = False Then
                            parcela.ProcessarCampanhaDeDesconto = False
                            parcelaPontua = False
                            Return parcelaPontua
                        End If
                    Else
                        ' Reached when anticipation scoring is on but the first two cases do not
                        ' apply. A late payment under a campaign that rejects late ones returns
                        ' False and leaves ProcessarCampanhaDeDesconto as it was.
                        If campanhaDeDescontoVigente.PontuaAtrasadas_cd = False Then

                            If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso Then
                                parcelaPontua = False
                                Return parcelaPontua
                            End If
                        End If
                    End If
                Else
                    ' With anticipation, an instalment due in a later month is excluded. With
                    ' correction in month 3, a due date in month 5 of the same year is excluded,
                    ' month 3 passes, and month 1 of the next year is excluded by the year test.
                    If antecipacao = True And ((parcela.DataVencimento.Month > dataDeCorrecao.Month And parcela.DataVencimento.Year = dataDeCorrecao.Year) _
                        Or parcela.DataVencimento.Year > dataDeCorrecao.Year) Then
                        parcela.ProcessarCampanhaDeDesconto = False
                        parcelaPontua = False
                        Return parcelaPontua
                    End If
                End If


                ' Only the current campaign is used to look for a closed group.
                Dim listaCodigoDasCampanha As New List(Of Integer)
                listaCodigoDasCampanha.Add(campanhaDeDescontoVigente.Num_cd)

                ' An on-time instalment that falls in a group already closed takes that group's
                ' number and is marked for processing. It still returns False, so it is handled
                ' with the group rather than scored on its own.
                If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia Then
                    Dim grupo As Integer = QualGrupoFechadoPertenceAParcelaDinamico(parcela, _
                                                                             listaDeTodasAsParcelasFechadas, _
                                                                             listaCodigoDasCampanha)
                    If grupo > 0 Then
                        parcela.GrupoDeDesconto = grupo
                        parcela.ProcessarCampanhaDeDesconto = True
                        parcelaPontua = False
                        Return parcelaPontua
                    End If

                End If
            End If

            'Verificar se as parcelas já foram recebidas com pontuação
            Dim ValorLiquidoReceber As Double = Math.Round(parcela.ValorLiquidoReceber, 2)
            Dim ValorAcrescimo As Double = Math.Round(parcela.ValorAcrescimoLanc, 2)
            Dim ValorDesconto As Double = Math.Round(parcela.ValorDescontoLanc, 2)
            Dim ValorDescontoCondicional As Double = Math.Round(parcela.ValorDescontoCondicional, 2)
            Dim ValorLiquidoRecebido As Double = Math.Round(parcela.ValorLiquidoRecebido, 2)

            ' Values are rounded to cents before comparing. For example, receivable 1000, addition
            ' 50, discount 20 and conditional discount 30 expect 1000 received. If 980 was
            ' received, only a late payment scores; any other payment returns False with the flag
            ' cleared.
            If Math.Round((ValorLiquidoReceber + ValorAcrescimo) - (ValorDesconto + ValorDescontoCondicional), 2) <> Math.Round(ValorLiquidoRecebido, 2) Then
                If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso Then
                    parcela.ProcessarCampanhaDeDesconto = True
                    parcelaPontua = True
                Else
                    parcela.ProcessarCampanhaDeDesconto = False
                    parcelaPontua = False
                    Return parcelaPontua
                End If

            ElseIf parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoTotal Or _
                parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico Then
                ' Full-discount and dynamic-discount receipts whose values match do not score, and
                ' the flag is left unchanged.
                parcelaPontua = False
            Else
                ' Values match and the payment is a regular kind, so the instalment scores.
                parcelaPontua = True
            End If

            Return parcelaPontua

        End Function

        ''' <summary>
        ''' Dynamic variant. Returns True only when at least one of the instalment's own campaign
        ''' codes survives the period and late-payment filters, and it rewrites
        ''' CodigoCampanhaDescontoList to hold just those codes.
        ''' </summary>
        Private Function ParcelaPontuaNaCampanhaDinamico(parcela As DTODescontoParcela, dataDeCorrecao As Date, _
                                                         antecipacao As Boolean, ByRef listaDeTodasAsParcelasFechadas As List(Of DTODescontoParcela), _
                                                         parcelasDevolvidasJaPontuaram As List(Of ParcelasCampanhaDevolvidasInfo)) As Boolean

            Dim parcelaPontua As Boolean
            ' Discount-type receipts are rejected before anything else, with the flag untouched.
            If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoTotal Or _
                        parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico Then
                parcelaPontua = False
                Return parcelaPontua
            End If

            ' An instalment received in an earlier receipt keeps scoring and keeps its campaign
            ' list as it is.
            If parcela.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.JaFoiRecebida Then
                parcelaPontua = True
                Return parcelaPontua
            End If

            If parcelasDevolvidasJaPontuaram.Any(Function(x) (x.Empresa_pcd = parcela.Empresa And x.Obra_pcd = parcela.Obra _
                                                And x.NumVend_pcd = parcela.NumVenda And x.NumParc_pcd = parcela.NumParc _
                                                And x.Tipo_pcd = parcela.TipoParc And x.NumParcGer_pcd = parcela.NumParcGer)) Then
                parcela.ProcessarCampanhaDeDesconto = False
                parcelaPontua = False
                Return parcelaPontua
            End If

            'Verificar se as parcelas já foram recebidas com pontuação
            Dim ValorLiquidoReceber As Double = Math.Round(parcela.ValorLiquidoReceber, 2)
            Dim ValorAcrescimo As Double = Math.Round(parcela.ValorAcrescimoLanc, 2)
            Dim ValorDesconto As Double = Math.Round(parcela.ValorDescontoLanc, 2)
            Dim ValorDescontoCondicional As Double = Math.Round(parcela.ValorDescontoCondicional, 2)
            Dim ValorLiquidoRecebido As Double = Math.Round(parcela.ValorLiquidoRecebido, 2)

            ' Unlike the standard variant, this returns in both cases: a late payment with a value
            ' mismatch scores, while any other mismatch does not.
            If Math.Round((ValorLiquidoReceber + ValorAcrescimo) - (ValorDesconto + ValorDescontoCondicional), 2) <> Math.Round(ValorLiquidoRecebido, 2) Then
                If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso Then
                    parcela.ProcessarCampanhaDeDesconto = True
                    parcelaPontua = True
                Else
                    parcela.ProcessarCampanhaDeDesconto = False
                    parcelaPontua = False
                End If
                Return parcelaPontua
            End If

            ' Copies the codes and empties the instalment's list, so only codes that pass the
            ' checks below are added back. Any origin other than EstaRecebendo ends with an empty
            ' list and returns False.
            Dim listaCodigoDasCampanha As New List(Of Integer)

            listaCodigoDasCampanha.AddRange(parcela.CodigoCampanhaDescontoList)
            parcela.CodigoCampanhaDescontoList.Clear()

            'Na Dinâmica o processo é especial, primeiro a parcela será verificada se ela estava recebendo ou já foi recebida num recebimento anterior.
            'Se ela já foi recebida alguma vez, nada mais será executado e ela retornará pontuando pois a ação sobre ela aconteceu no passado. Fazer o cáculo agora pode distorcer o valor original dela
            'No entanto caso ela estava recebendo, a mesma será verificada se pertence a um grupo dinâmico já fechado. Lembrando, quando uma campanha dinâmica é fechada, a plataforma fecha todas as parcelas da venda, neste caso, independente da parcela estar ou não com imposto deferido, todos o impostos 
            'referentes a essa parcela terão que ser processados para que não haja sobra. Existe uma trava para que os impostos de serviço não sejam considerados referentes a parcela de entrada a não ser que toda a entrada esteja sendo recebida, se não, os impostos de serviço referentes ao rateio da entrada será considerado no decorrer das demais parcelas.
            If parcela.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.EstaRecebendo Then
                ' A net received value of zero or one cent cannot score.
                If parcela.ValorLiquidoRecebido < 0.02 Then
                    parcela.ProcessarCampanhaDeDesconto = False
                    parcelaPontua = False
                    Return parcelaPontua
                End If
                ' An on-time payment inside an already closed dynamic group takes that group and
                ' is processed with it, without scoring on its own.
                If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia Then
                    Dim grupo As Integer = QualGrupoFechadoPertenceAParcelaDinamico(parcela, _
                                                                             listaDeTodasAsParcelasFechadas, _
                                                                             listaCodigoDasCampanha)
                    If grupo > 0 Then
                        parcela.GrupoDeDesconto = grupo
                        parcela.ProcessarCampanhaDeDesconto = True
                        parcelaPontua = False
                        Return parcelaPontua
                    End If
                End If

                ' One entity is reused and reloaded by primary key for each campaign code.
                Dim campanha As New CampanhaDesconto

                For Each codigoDaCamapnha As Integer In listaCodigoDasCampanha
                    Dim esta As Boolean = True

                    campanha.LoadByPrimaryKey(codigoDaCamapnha)
                    Dim info As New CampanhaDescontoInfo
                    info = campanha.GetInfoData

                    ' The correction date must fall inside the campaign period, both ends
                    ' inclusive.
                    If (info.DataInicio_cd <= dataDeCorrecao And info.DataTermino_cd >= dataDeCorrecao) = False Then
                        esta = False
                    End If
                    If esta = True Then
                        ' Late payments stay only under campaigns that accept late scoring.
                        If info.PontuaAtrasadas_cd = False Then
                            If parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso Then
                                esta = False
                            End If
                        End If
                    End If

                    If esta = True Then
                        parcela.CodigoCampanhaDescontoList.Add(codigoDaCamapnha)
                    End If
                Next
            End If

            ' Both the processing flag and the result follow from whether any campaign code
            ' remained.
            parcela.ProcessarCampanhaDeDesconto = parcela.CodigoCampanhaDescontoList.Count > 0
            parcelaPontua = parcela.CodigoCampanhaDescontoList.Count > 0
            Return parcelaPontua
        End Function

#End Region

#Region "Parcelas Já Devolvidas"

        ''' <summary>
        ''' Its result feeds the returned-instalment checks in both Pontua functions.
        ''' </summary>
        Private Function BuscarParcelasDevolvidasNaVenda(empresa As Short, obra As String, numVenda As Integer) As List(Of ParcelasCampanhaDevolvidasInfo)

            ' Loads the sale's instalments already returned after scoring, with the obra
            ' uppercased for the query. No rows give an empty list, and then no
            ' instalment counts as returned; errors go to the caller.
            Try
                Dim itens As New ParcelasCampanhaDevolvidas
                ' Values are declared as T-SQL variables in one batch. Obra is declared as
                ' VARCHAR(5), and its quotes are doubled.
                Dim strSql = $"DECLARE @Empresa       AS SMALLINT      ; SET @Empresa      = {empresa}       ;
                                       DECLARE @Obra          AS VARCHAR(5)    ; SET @Obra         ='{Replace(obra.ToUpper, "'", "''")}' ;
                                       DECLARE @NumVenda      AS INT           ; SET @NumVenda     = {numVenda}      ;

                                       SELECT * 
                                       FROM   ParcelasCampanhaDevolvidas
                                       WHERE  ParcelasCampanhaDevolvidas.Empresa_pcd = @Empresa
                                          AND ParcelasCampanhaDevolvidas.Obra_pcd    = @Obra
                                          AND ParcelasCampanhaDevolvidas.NumVend_pcd = @NumVenda"

                itens.CarregarConsulta(strSql)

                ' An empty result gives a new empty list rather than Nothing, so the callers' Any
                ' checks still work.
                If itens.DefaultView.EOF Then
                    Return New List(Of ParcelasCampanhaDevolvidasInfo)
                Else
                    Return itens.GetToList(Of ParcelasCampanhaDevolvidasInfo)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Uses the same six-field match as the Pontua functions. An empty list, or any exception
        ''' during the comparison, yields False.
        ''' </summary>
        Private Function ParcelaDevolvidasQueJaPontuou(parcela As DTODescontoParcela, listaParcelasDevolvidasVenda As List(Of ParcelasCampanhaDevolvidasInfo)) As Boolean
            Try
                If listaParcelasDevolvidasVenda.Count = 0 Then Return False
                Return listaParcelasDevolvidasVenda.Any(Function(x) (x.Empresa_pcd = parcela.Empresa And x.Obra_pcd = parcela.Obra _
                                                And x.NumVend_pcd = parcela.NumVenda And x.NumParc_pcd = parcela.NumParc _
                                                And x.Tipo_pcd = parcela.TipoParc And x.NumParcGer_pcd = parcela.NumParcGer))
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "Métodos para gravação na RecebidasPontuacaoDesconto"

        'Método para Gravar na tabela 
        Public Sub GravarParcelasNaTabelaRecebidasPontuacaoDesconto(ListaDeParcelas As List(Of DTODescontoParcela))
            Try
                Dim recPontuacao As New RecebidasPontuacaoDesconto()
                ' The insert script comes from RetornaInsertNaTabelaRecebidasPontuacaoDesconto and
                ' is sent as a single text command. When the builder returns an empty string,
                ' nothing is executed.
                Dim sql As String = RetornaInsertNaTabelaRecebidasPontuacaoDesconto(ListaDeParcelas)
                If String.IsNullOrEmpty(sql) = False Then
                    recPontuacao.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "RECUPERAÇÃO DAS PARCELAS RECEBIDAS COM PONTUAÇÃO"

        'Método necessário para verificar se a parcela recebida já pontuou.
        Public Function RetornarParcelasRecebidasPontuacaoDescontoEmAberto(empresa As Short, obra As String, numeroDaVenda As Integer, incluirAtrasadas As Boolean) As List(Of DTODescontoParcela)

            ' Fills one DTO per matching score record. Each DTO is marked as already received, so
            ' the Pontua functions later treat it by that origin.
            Dim sql As New StringBuilder
            Dim recPontuacao As New RecebidasPontuacaoDesconto
            Dim recebidasPontuaoacaoDesconto As Recordset
            Dim lista As New List(Of DTODescontoParcela)
            Dim gerenciadorCampanha As New GerCampanhaDesconto
            Try
                ' Returns the sale numbers linked to this sale by rights assignment. The string is
                ' placed as is inside the IN clause below, so records of linked sales are included
                ' too.
                Dim vendasComCessao As String = gerenciadorCampanha.BuscarListaVendasComVinculoCessaodeDireito(empresa, obra, numeroDaVenda)

                sql.Clear()
                sql.AppendLine("SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, ParcType_Rec, Tipo_Rec, NumParcGer_Rec, Num_rpd, DataVenci_Rec ")
                sql.AppendLine("FROM RecebidasPontuacaoDesconto ")
                sql.AppendLine("INNER JOIN Recebidas ")
                sql.AppendLine("ON Empresa_rec = Empresa_rpd ")
                sql.AppendLine("AND Obra_Rec = Obra_rpd ")
                sql.AppendLine("AND NumVend_Rec = NumVend_rpd ")
                sql.AppendLine("AND NumParc_Rec = NumParc_rpd ")
                sql.AppendLine("AND ParcType_Rec = ParcType_rpd ")
                sql.AppendLine("AND Tipo_Rec = TipoRec_rpd ")
                sql.AppendLine("AND NumParcGer_Rec = NumParcGer_rpd ")
                sql.AppendLine("WHERE Empresa_rpd = " & empresa & " ")
                sql.AppendLine("AND Obra_rpd = '" & Replace(obra, "'", "''") & "' ")
                sql.AppendLine("AND NumVend_rpd in (" & vendasComCessao & ") ")
                ' Only score records not yet tied to a discount group are returned.
                sql.AppendLine("AND GrupoDesconto_rpd IS NULL ")
                ' With incluirAtrasadas, late payments are returned along with on-time ones;
                ' otherwise only on-time ones are.
                If incluirAtrasadas = True Then
                    sql.AppendLine("AND (Recebimento_rpd = " & EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia & " ")
                    sql.AppendLine("OR Recebimento_rpd = " & EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso & ") ")
                Else
                    sql.AppendLine("AND Recebimento_rpd = " & EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia & " ")
                End If
                ' Results come in due-date order, and the list keeps that order.
                sql.AppendLine("ORDER BY DataVenci_Rec ")

                recebidasPontuaoacaoDesconto = recPontuacao.LoadSqlRecordset(sql.ToString())

                While recebidasPontuaoacaoDesconto.EOF = False

                    Dim parcelaDesconto As New DTODescontoParcela
                    Dim recebidas As New Recebidas
                    Dim recPontuacaoDesc As New RecebidasPontuacaoDesconto

                    ' Reloads the full Recebidas row by its seven key fields to get the receipt
                    ' date, the due date and the fiscal obra.
                    recebidas.LoadByPrimaryKey(recebidasPontuaoacaoDesconto.Fields("Empresa_rec").Value,
                                               recebidasPontuaoacaoDesconto.Fields("NumParcGer_Rec").Value,
                                               recebidasPontuaoacaoDesconto.Fields("NumParc_Rec").Value,
                                               recebidasPontuaoacaoDesconto.Fields("NumVend_Rec").Value,
                                               recebidasPontuaoacaoDesconto.Fields("Obra_Rec").Value,
                                               recebidasPontuaoacaoDesconto.Fields("ParcType_Rec").Value,
                                               recebidasPontuaoacaoDesconto.Fields("Tipo_Rec").Value)

                    parcelaDesconto.DataDeRecebimento = recebidas.Data_Rec
                    parcelaDesconto.DataVencimento = recebidas.DataVenci_Rec
                    parcelaDesconto.ObraFiscal = recebidas.Obra_Rec

                    ' Reloads the score record by Num_rpd, and the key and receipt-type fields of
                    ' the DTO are taken from it.
                    recPontuacaoDesc.LoadByPrimaryKey(recebidasPontuaoacaoDesconto.Fields("Num_rpd").Value)
                    parcelaDesconto.NumeroRecebimentoParcelaDesconto = recPontuacaoDesc.Num_rpd
                    parcelaDesconto.Empresa = recPontuacaoDesc.Empresa_rpd
                    parcelaDesconto.Obra = recPontuacaoDesc.Obra_rpd
                    parcelaDesconto.NumVenda = recPontuacaoDesc.NumVend_rpd
                    parcelaDesconto.NumParc = recPontuacaoDesc.NumParc_rpd

                    parcelaDesconto.TipoParc = recPontuacaoDesc.TipoRec_rpd
                    parcelaDesconto.ParcType = recPontuacaoDesc.ParcType_rpd
                    parcelaDesconto.NumParcGer = recPontuacaoDesc.NumParcGer_rpd
                    parcelaDesconto.GrupoDeDesconto = recPontuacaoDesc.GrupoDesconto_rpd
                    parcelaDesconto.TipoDeRecebimento = recPontuacaoDesc.Recebimento_rpd
                    parcelaDesconto.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.JaFoiRecebida
                    ' Campaign codes come from RecebidasPontuacaoCampanha, one per linked row, for
                    ' this score record.
                    parcelaDesconto.CodigoCampanhaDescontoList.AddRange(BuscarCampanhasQueParcelaRecebidaPontuou(recPontuacaoDesc.Num_rpd))

                    If parcelaDesconto.CodigoCampanhaDescontoList.Count > 0 Then

                        ' The first code found becomes the single campaign code; if none is found,
                        ' CodigoCampanhaDesconto is left unset.
                        parcelaDesconto.CodigoCampanhaDesconto = parcelaDesconto.CodigoCampanhaDescontoList.Item(0)

                    End If

                    lista.Add(parcelaDesconto)

                    parcelaDesconto = Nothing
                    recebidas = Nothing
                    recPontuacaoDesc = Nothing
                    recebidasPontuaoacaoDesconto.MoveNext()
                End While

                Return lista

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the NumCd_rpc of every RecebidasPontuacaoCampanha row linked to the given score
        ''' record number, in the order the rows are loaded.
        ''' </summary>
        Private Function BuscarCampanhasQueParcelaRecebidaPontuou(numPontuacao As Long) As List(Of Integer)
            Try
                Dim recColection As New RecebidasPontuacaoCampanha
                recColection.LoadFromSqlRepository($"SELECT * FROM RecebidasPontuacaoCampanha WHERE NumRpd_rpc = {numPontuacao};")

                Return recColection.GetToList(Of RecebidasPontuacaoCampanhaInfo).Select(Function(f) f.NumCd_rpc).ToList
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region
    End Class
End Namespace
