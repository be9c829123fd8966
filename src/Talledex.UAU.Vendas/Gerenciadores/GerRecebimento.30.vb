' Posts the side effects of a sales receipt: linked financial control entries, a check that
' parcels are still open, handling of the surcharge amount, spreading a paid amount over parcels,
' and updates or cancellations of card receipt orders. Most methods build SQL text, doubling
' single quotes in string values and concatenating numbers, and run it through a repository's
' ExecuteSql or LoadSqlRecordset. Card orders are passed around as "empresa|obra|numPedido"
' strings, which ArmazenaNumeroDoPedidoDaParcelaEmRecebimento builds and
' CancelarPedidoDaParcelaEmRecebimento splits. The public cancel entry points only forward a
' non-null order list to that method.
Imports System.Text
Imports System.Web.Script.Serialization
Imports Talledex.UAU.ArquivosLayout.TO
Imports Talledex.UAU.Comp.Arquivos_Remessa_Retorno
Imports Talledex.UAU.ContratosVendas.gerenciadores
Imports Talledex.UAU.Helpers.BoletoBancario
Imports Talledex.UAU.Helpers.ControleFinanceiro
Imports Talledex.UAU.Helpers.ObrigacoesFiscais
Imports Talledex.UAU.RegistroRecebiveis
Imports Talledex.UAU.Vendas.DTOs.NotasFiscais
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Facade
Imports Talledex.UAU.Vendas.Interfaces
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Facade.Pedidos

Namespace Gerenciadores


    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Creates a new financial control entry copied from the entry already linked to the
        ''' receipt, and records links to both the existing entry and the new one. When
        ''' NumControleFinanceiroVinculadoRecebimento is zero or negative, nothing is written.
        ''' </summary>
        Private Sub InserirControleFinanceiroRecebePgto(numRecebimento As Integer, DTOAssistenteRecebimento As DTOAssistenteRecebimento)

            Dim numControleFinanceiro As Object = New Comp.GerNumControl
            Dim entSaiEmpAplicFinanceiro As New Repositorio.EntSaiEmpAplicInfo
            Dim entSaiEmpAplic As New Repositorio.EntSaiEmpAplic
            Dim numeroNota As Integer
            Dim obra As Repositorio.Obras
            Dim GerObra As New Comp.GerObras

            Try

                If DTOAssistenteRecebimento.NumControleFinanceiroVinculadoRecebimento > 0 Then

                    ' The existing linked entry is recorded first and gets 0 as the control
                    ' number. The later call gets the number generated below.
                    InserirVinculoControleFinanceiroRecebePgto(numRecebimento, DTOAssistenteRecebimento, Comp.Enumeradores.EntradaSaidaControleFinanceiro.Entrada, 0)

                    ' The loaded row is only a template. Its key comes from the receipt's bank,
                    ' account and company, and the new entry takes most of its fields from it.
                    entSaiEmpAplic.LoadByPrimaryKey(DTOAssistenteRecebimento.Banco, DTOAssistenteRecebimento.Conta, DTOAssistenteRecebimento.Empresa, 0, DTOAssistenteRecebimento.NumControleFinanceiroVinculadoRecebimento)

                    Using gerVenda As New GerVenda

                        ' A fresh number is drawn from the company's "Controles-Financeiros"
                        ' counter. It becomes Num_es of the new entry and also the number stored
                        ' in the second link.
                        numeroNota = CInt(numControleFinanceiro.GeraNumControl("Controles-Financeiros", DTOAssistenteRecebimento.Empresa))
                        entSaiEmpAplicFinanceiro.Empresa_es = CShort(entSaiEmpAplic.DefaultView.Fields("Empresa_es").Value)
                        ' StatusAplic_es, EntSai_es and TipoControle_es are fixed values here,
                        ' whatever the template holds.
                        entSaiEmpAplicFinanceiro.StatusAplic_es = 0
                        entSaiEmpAplicFinanceiro.Num_es = numeroNota
                        entSaiEmpAplicFinanceiro.EntSai_es = 1
                        entSaiEmpAplicFinanceiro.Data_es = DTOAssistenteRecebimento.DataRecebimento
                        entSaiEmpAplicFinanceiro.Usuario_es = DTOAssistenteRecebimento.UsuarioLogado
                        ' Only the first parcel's net received value is used, so Parcelas must
                        ' hold at least one item or Item(0) throws.
                        entSaiEmpAplicFinanceiro.Valor_es = DTOAssistenteRecebimento.Parcelas.Item(0).ValorLiquidoRecebido

                        ' Optional template fields are copied only when they are not DBNull.
                        ' Otherwise the new object keeps its own defaults for them.
                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("Obra_es").Value) Then
                            entSaiEmpAplicFinanceiro.Obra_es = CStr(entSaiEmpAplic.DefaultView.Fields("Obra_es").Value)
                            obra = GerObra.ConsultarObras(entSaiEmpAplicFinanceiro.Empresa_es, entSaiEmpAplicFinanceiro.Obra_es)
                            ' The fiscal work defaults to the entry's own work. It is replaced
                            ' only when the work record exists and FiscControleFin_obr is not null.
                            entSaiEmpAplicFinanceiro.ObraFisc_es = entSaiEmpAplicFinanceiro.Obra_es
                            If Not obra.DefaultView.EOF AndAlso Not IsDBNull(obra.DefaultView.Fields("FiscControleFin_obr").Value) Then
                                entSaiEmpAplicFinanceiro.ObraFisc_es = CStr(obra.DefaultView.Fields("FiscControleFin_obr").Value)
                            End If
                        End If

                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("Natureza_es").Value) Then
                            entSaiEmpAplicFinanceiro.Natureza_es = CStr(entSaiEmpAplic.DefaultView.Fields("Natureza_es").Value)
                        End If

                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("Cap_es").Value) Then
                            entSaiEmpAplicFinanceiro.Cap_es = CStr(entSaiEmpAplic.DefaultView.Fields("Cap_es").Value)
                        End If

                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("MesPL_es").Value) Then
                            entSaiEmpAplicFinanceiro.MesPL_es = CDate(entSaiEmpAplic.DefaultView.Fields("MesPL_es").Value)
                        End If

                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("NumDoc_es").Value) Then
                            entSaiEmpAplicFinanceiro.NumDoc_es = CStr(entSaiEmpAplic.DefaultView.Fields("NumDoc_es").Value)
                        End If

                        ' The emission text is always this literal and is not copied from the
                        ' template.
                        entSaiEmpAplicFinanceiro.Emissao_es = "Débito C/C"

                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("CategMovFin_es").Value) Then
                            entSaiEmpAplicFinanceiro.CategMovFin_es = CStr(entSaiEmpAplic.DefaultView.Fields("CategMovFin_es").Value)
                        End If

                        If Not IsDBNull(entSaiEmpAplic.DefaultView.Fields("HistLanc_es").Value) Then
                            entSaiEmpAplicFinanceiro.HistLanc_es = CStr(entSaiEmpAplic.DefaultView.Fields("HistLanc_es").Value)
                        End If

                        ' Bank and account are read without a DBNull check, so the template row
                        ' must have them filled.
                        entSaiEmpAplicFinanceiro.Banco_es = CShort(entSaiEmpAplic.DefaultView.Fields("Banco_es").Value)
                        entSaiEmpAplicFinanceiro.Conta_es = CStr(entSaiEmpAplic.DefaultView.Fields("Conta_es").Value)
                        entSaiEmpAplicFinanceiro.NumSeq_es = 0
                        entSaiEmpAplicFinanceiro.DataCad_es = Now.Date
                        entSaiEmpAplicFinanceiro.LancManual_es = True
                        entSaiEmpAplicFinanceiro.PossuiLink_es = False
                        entSaiEmpAplicFinanceiro.TipoControle_es = 3

                        ' The entry is inserted before the outgoing link is written, so that link
                        ' points at a control number that already exists.
                        gerVenda.InserirControleFinanceiro(entSaiEmpAplicFinanceiro, False)

                        InserirVinculoControleFinanceiroRecebePgto(numRecebimento, DTOAssistenteRecebimento, Comp.Enumeradores.EntradaSaidaControleFinanceiro.Saida, numeroNota)

                    End Using

                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Returns True when at least one of the receipt's parcels no longer has a matching row in
        ''' ContasReceber. It works by counting the rows that still match and comparing that count
        ''' with the number of parcels.
        ''' </summary>
        Public Function ExisteParcelaJaRecebida(recebimento As DTOAssistenteRecebimento) As Boolean

            Dim repContasReceber As Repositorio.ContasReceber
            Dim query As System.Text.StringBuilder
            Dim rs As UAUADODB.Recordset
            Dim qtdeParcelas As Integer

            ExisteParcelaJaRecebida = True

            ' An empty parcel list is treated as having nothing already received.
            If recebimento.Parcelas.Count = 0 Then
                ExisteParcelaJaRecebida = False
                Exit Function
            End If

            Try

                ExisteParcelaJaRecebida = True

                repContasReceber = New Repositorio.ContasReceber
                query = New System.Text.StringBuilder
                rs = New UAUADODB.Recordset

                query.Append("SELECT COUNT(empresa_prc) AS Qtd_Parcelas ")
                query.Append("   FROM ContasReceber WITH (NOLOCK)")
                query.Append("   WHERE ")

                Dim parc As DTORecebimentoParcela
                For Each parc In recebimento.Parcelas

                    ' Each parcel adds one parenthesized key group of company, work, sale, parcel,
                    ' general parcel and type. The groups are joined by OR.
                    query.Append("           (Empresa_prc = " & recebimento.Empresa)
                    query.Append("       AND Obra_Prc           = '" & Replace(parc.Obra, "'", "''") & "'")
                    query.Append("       AND NumVend_prc        = " & parc.NumVenda)
                    query.Append("       AND NumParc_Prc        = " & parc.NumParc)
                    query.Append("       AND NumParcGer_Prc     = " & parc.NumParcGer)
                    query.Append("       AND Tipo_Prc           = '" & Replace(parc.TipoParc, "'", "''") & "')")
                    query.Append(" OR ")

                Next

                ' Removes the trailing " OR " (4 characters) left by the last loop pass. The list
                ' is never empty here, so at least one group remains.
                query.Remove(query.Length - 4, 4)


                rs = repContasReceber.LoadSqlRecordset(query.ToString)

                ' If no row comes back, qtdeParcelas stays 0, and the result is True because the
                ' list is not empty.
                If Not rs.EOF Then
                    qtdeParcelas = rs.Fields("Qtd_Parcelas").Value
                End If

                ' With 3 parcels and a count of 3, the result is False. With a count of 2, it is
                ' True. A parcel listed twice matches only one row, so duplicates also make the
                ' result True.
                ExisteParcelaJaRecebida = IIf(qtdeParcelas = recebimento.Parcelas.Count, False, True)

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Chooses what happens to each parcel's surcharge from AcaoValorAcrescimoRecebido. Any
        ''' other value leaves the DTO unchanged.
        ''' </summary>
        Private Sub DefinirAcaoDoValorDoAcrescimo(ByRef DTO As DTOAssistenteRecebimento, nomeTabelaRetornoCobranca As String)

            Select Case DTO.AcaoValorAcrescimoRecebido
                Case Comp.EnumeradoresBoleto.AcaoValorAcrescimo.AcrescimoParcela
                    Dim parcela As DTORecebimentoParcela
                    For Each parcela In DTO.Parcelas
                        ' Only positive surcharges are posted to ValorAcrescimoLanc. Parcels with
                        ' zero keep whatever value they had.
                        If parcela.ValorDoAcrescimo > 0 Then
                            parcela.ValorAcrescimoLanc = parcela.ValorDoAcrescimo
                        End If
                    Next
                Case Comp.EnumeradoresBoleto.AcaoValorAcrescimo.GerarControleFinanceiro
                    AtualizarValorLiquidacaoGerarControleFinanceiro(DTO, nomeTabelaRetornoCobranca)
            End Select

        End Sub

        ''' <summary>
        ''' Removes the surcharge from each parcel's net received value and writes the new value to
        ''' the given collection return table. The surcharge is then handled as a separate financial
        ''' control.
        ''' </summary>
        Private Sub AtualizarValorLiquidacaoGerarControleFinanceiro(ByRef DTO As DTOAssistenteRecebimento, nomeTabelaRetornoCobranca As String)

            Try

                ' Without a table name, nothing happens, and the DTO values are not reduced
                ' either.
                If String.IsNullOrEmpty(nomeTabelaRetornoCobranca) Then
                    Exit Sub
                End If

                Dim query As StringBuilder = New StringBuilder()
                Dim parcela As DTORecebimentoParcela

                For Each parcela In DTO.Parcelas

                    If parcela.ValorDoAcrescimo > 0 Then

                        ' The DTO is changed in memory before the SQL runs. For example, 1050.00
                        ' net with a 50.00 surcharge becomes 1000.00.
                        parcela.ValorLiquidoRecebido = Comp.MetodosGerais.ArredN((parcela.ValorLiquidoRecebido - parcela.ValorDoAcrescimo), 2)

                        ' Str always writes a period as the decimal separator, whatever the
                        ' current culture, so the value is valid SQL numeric text. The table name
                        ' is inserted as given.
                        query.Append(String.Format("  UPDATE {0}  SET ValorLiquidacao_rec = {1} ", nomeTabelaRetornoCobranca, Str(parcela.ValorLiquidoRecebido)))
                        query.Append(String.Format("  WHERE  Empresa_rec    =  {0} ", DTO.Empresa))
                        query.Append(String.Format("     AND Obra_rec       = '{0}' ", Replace(parcela.Obra, "'", "''")))
                        query.Append(String.Format("     AND NumVend_rec    =  {0} ", parcela.NumVenda))
                        query.Append(String.Format("     AND NumParc_rec    =  {0} ", parcela.NumParc))
                        query.Append(String.Format("     AND NumParcGer_rec =  {0} ", parcela.NumParcGer))
                        query.Append(String.Format("     AND Tipo_rec       = '{0}' ", Replace(parcela.TipoParc, "'", "''")))
                        ' Each UPDATE ends with ";" so that all parcels go to the database as one
                        ' batch. SeuNumBol_rec limits each update to this receipt's bank slip
                        ' number.
                        query.Append(String.Format("     AND SeuNumBol_rec  =  {0} ; ", DTO.SeuNumeroBoleto))

                    End If

                Next

                ' The batch runs only if at least one parcel had a positive surcharge.
                If query.Length > 0 Then
                    Using Repositorio = New Repositorio.Recebidas()
                        Repositorio.ExecuteSql(query.ToString())
                    End Using
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Sets the status of one parcel's row within a specific card receipt order. The key is the
        ''' full parcel key plus the order number, and any current status is overwritten.
        ''' </summary>
        Private Sub AtualizarStatusParcelaPedidoRecebimento(empresa As Short, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String,
                                                            status As StatusPedidoRecebimentoCartao, numeroPedido As Integer)

            Try

                Dim query As StringBuilder = New StringBuilder()

                With query
                    .AppendLine(" UPDATE PedidosRecebimento ")
                    .Append("       SET Status_pr = ").AppendLine(CInt(status))
                    .Append("     WHERE Empresa_pr = ").AppendLine(CInt(empresa))
                    .Append("     AND Obra_pr = '").Append(Replace(obra, "'", "''")).AppendLine("'")
                    .Append("     AND NumVend_pr = ").AppendLine(venda)
                    .Append("     AND NumParc_pr = ").AppendLine(numParc)
                    .Append("     AND NumParcGer_pr = ").AppendLine(numParcGer)
                    .Append("     AND Tipo_pr = '").Append(Replace(tipoParc, "'", "''")).AppendLine("'")
                    .Append("     AND NumPedido_pr = ").Append(numeroPedido)
                End With

                Using repPedidosRecebimento As New Repositorio.PedidosRecebimento
                    repPedidosRecebimento.ExecuteSql(query.ToString)
                End Using

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Sets the status of every row of an order, but only rows whose Status_pr is still 0. Rows
        ''' already in another status keep it.
        ''' </summary>
        Public Sub AtualizarStatusParcelaPedidoRecebimento(empresa As Short, obra As String, numPedido As Integer,
                                                           status As StatusPedidoRecebimentoCartao)
            Try

                Dim query As StringBuilder = New StringBuilder()

                With query
                    .AppendLine(" UPDATE PedidosRecebimento ")
                    .Append("       SET Status_pr = ").AppendLine(CInt(status))
                    .Append("     WHERE Empresa_pr = ").AppendLine(CInt(empresa))
                    .Append("     AND Obra_pr = '").Append(Replace(obra, "'", "''")).AppendLine("'")
                    .Append("     AND NumPedido_pr = ").AppendLine(numPedido)
                    .Append("     AND Status_pr = 0  ")
                End With

                Using repPedidosRecebimento As New Repositorio.PedidosRecebimento
                    repPedidosRecebimento.ExecuteSql(query.ToString)
                End Using

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Spreads valorRecebido over the receipt's parcels and returns through parcRecibo the
        ''' first parcel that ended up in the simplified receipt.
        ''' </summary>
        Public Sub PreencherParcelasParaRecebimentoAvulso(recebimento As DTOAssistenteRecebimento, ByRef recebimentoSimplificado As DTORecebimentoSimplificado, valorRecebido As Double,
                                                          ByRef parcRecibo As DTORecebimentoParcelaSimplificada)
            Try

                ' For a partial receipt, the parcels are first reordered by
                ' OrdenaParcelasRecebimentoParcial using the receipt date. The order decides which
                ' parcel receives the leftover amount.
                If recebimentoSimplificado.TipoRecebimento = Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.ParteParcelas Then
                    OrdenaParcelasRecebimentoParcial(recebimento.Parcelas, recebimentoSimplificado.DataRecebimento)
                End If

                AdicionarParcelaNoRecebimento(recebimento.Parcelas, recebimentoSimplificado, valorRecebido)

                ' Parcelas(0) throws if the distribution added nothing, for example when
                ' valorRecebido is zero or negative.
                parcRecibo = recebimentoSimplificado.Parcelas(0)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Uses up valorRecebido in the list's order, comparing it with each parcel's net value
        ''' (principal minus discount, each rounded to 2 places). Example: 250 against three parcels
        ''' of net 100 adds the first two and leaves 50. The third does not fit, so it is added too,
        ''' the receipt becomes partial, and ValorLiquidoRecebido is set to 250.
        ''' </summary>
        Public Sub AdicionarParcelaNoRecebimento(parcelas As List(Of DTORecebimentoParcela), ByRef oRecebimento As DTORecebimentoSimplificado, valorRecebido As Double)

            Dim GerPedidoCartao As New GerPedidoRecebimentoCartao
            Dim valorTotalRecebido As Double

            Try

                ' The original total is kept aside because valorRecebido is reduced inside the
                ' loop.
                valorTotalRecebido = Math.Round(valorRecebido, 2)

                For Each parcela As DTORecebimentoParcela In parcelas

                    ' Once the remaining value reaches 0, the loop skips all later parcels. An
                    ' exact 200 in the example adds two parcels and leaves the receipt type
                    ' unchanged.
                    If valorRecebido > 0 Then

                        Dim valor As Double

                        valor = Math.Round(parcela.ValorPrincipal, 2) - Math.Round(parcela.ValorDescontoLanc, 2)

                        ' The parcel that cannot be fully paid is the last one added. Only this
                        ' branch changes TipoRecebimento and ValorLiquidoRecebido.
                        If valor > valorRecebido Then

                            GerPedidoCartao.AdicionarParcelaRecebida(oRecebimento, parcela.NumParc, parcela.NumParcGer, parcela.NumVenda, parcela.Obra, parcela.TipoParc, parcela.ValorDescontoLanc)

                            oRecebimento.TipoRecebimento = Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.ParteParcelas
                            oRecebimento.ValorLiquidoRecebido = valorTotalRecebido
                            Exit For

                        ElseIf valor < valorRecebido Then
                            ' A fully covered parcel is added, and its net value is subtracted,
                            ' rounded to 2 places to avoid floating-point residue.
                            GerPedidoCartao.AdicionarParcelaRecebida(oRecebimento, parcela.NumParc, parcela.NumParcGer, parcela.NumVenda, parcela.Obra, parcela.TipoParc, parcela.ValorDescontoLanc)
                            valorRecebido = Math.Round(Math.Round(valorRecebido, 2) - (Math.Round(parcela.ValorPrincipal, 2) - Math.Round(parcela.ValorDescontoLanc, 2)), 2)
                        ElseIf valor = valorRecebido Then
                            GerPedidoCartao.AdicionarParcelaRecebida(oRecebimento, parcela.NumParc, parcela.NumParcGer, parcela.NumVenda, parcela.Obra, parcela.TipoParc, parcela.ValorDescontoLanc)
                            valorRecebido = Math.Round(Math.Round(valorRecebido, 2) - (Math.Round(parcela.ValorPrincipal, 2) - Math.Round(parcela.ValorDescontoLanc, 2)), 2)
                        End If

                    End If

                Next

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Handles each card receipt order once; orders come as "empresa|obra|numPedido". When
        ''' every parcel of the order is still open, the whole order is cancelled. Otherwise its
        ''' pending rows are marked as released by the receipt.
        ''' </summary>
        Public Sub CancelarPedidoDaParcelaEmRecebimento(pedidos As List(Of String), usuario As String)

            Dim GerPedidoCartao As New GerPedidoRecebimentoCartao
            Dim resultado As New Comp.ResultadoExecucao
            Dim registroPedido As String()
            Dim repPedidoRec As New Repositorio.PedidosRecebimento
            Dim lstPedidosPesq As New List(Of String)

            Try
                For Each pedido As String In pedidos
                    ' Duplicate keys are skipped using a case-insensitive comparison in the
                    ' current culture, so each order is cancelled or released at most once.
                    If Not lstPedidosPesq.Contains(pedido, StringComparer.CurrentCultureIgnoreCase) Then
                        lstPedidosPesq.Add(pedido)

                        ' The string must have at least three "|"-separated fields, and the first
                        ' and third must convert to Short and Integer below, or the method throws.
                        registroPedido = Split(pedido, "|")
                        If GerPedidoCartao.TodasParcelasDoPedidoEmAberto(registroPedido(0), registroPedido(1), registroPedido(2)) Then
                            resultado = GerPedidoCartao.CancelarPedidoRecebimento(registroPedido(2), registroPedido(0), registroPedido(1), usuario,
                                                                                  Vendas.Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.RecebimentoDaParcela)
                            If Not resultado.Sucesso Then

                                ' When cancelling fails only because the order is already
                                ' cancelled, detected by this literal message text, the
                                ' cancellation SQL is run directly with today's date.
                                If resultado.Mensagem.Contains("ja está cancelado.") Then
                                    repPedidoRec.ExecuteSql(GerPedidoCartao.RetornaSqlCancelarPedidoRecebiento(registroPedido(2), registroPedido(0), registroPedido(1), usuario,
                                                                                                               Today, Vendas.Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.RecebimentoDaParcela).ToString)
                                Else
                                    ' Any other cancellation failure falls back to releasing the
                                    ' order's rows that still have status 0.
                                    AtualizarStatusParcelaPedidoRecebimento(CShort(registroPedido(0)), registroPedido(1), CInt(registroPedido(2)),
                                                                       StatusPedidoRecebimentoCartao.LiberadoPorRecebimento)
                                End If

                            End If
                        Else
                            AtualizarStatusParcelaPedidoRecebimento(CShort(registroPedido(0)), registroPedido(1), CInt(registroPedido(2)),
                                                                    StatusPedidoRecebimentoCartao.LiberadoPorRecebimento)
                        End If
                    End If
                Next

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Collects the distinct "empresa|obra|numPedido" keys of active card orders linked to the
        ''' receipt's parcels, in the format CancelarPedidoDaParcelaEmRecebimento expects. Returns
        ''' an empty list when there are none.
        ''' </summary>
        Private Function ArmazenaNumeroDoPedidoDaParcelaEmRecebimento(recebimento As DTOAssistenteRecebimento) As List(Of String)

            Dim GerPedidoCartao As New GerPedidoRecebimentoCartao
            Dim rsPedidos As New UAUADODB.Recordset
            Dim lstPedidos As New List(Of String)

            Try

                rsPedidos = GerPedidoCartao.ConsultarParcelasVinculadasAoPedidoRecAtivo(recebimento)

                If Not rsPedidos.EOF Then
                    Do While Not rsPedidos.EOF
                        ' Several parcels can belong to the same order, so a key is added only
                        ' once. The comparison ignores case.
                        If Not lstPedidos.Contains(rsPedidos.Fields("Empresa_pr").Value & "|" & rsPedidos.Fields("Obra_pr").Value & "|" & rsPedidos.Fields("NumPedido_pr").Value, StringComparer.CurrentCultureIgnoreCase) Then
                            lstPedidos.Add(rsPedidos.Fields("Empresa_pr").Value & "|" & rsPedidos.Fields("Obra_pr").Value & "|" & rsPedidos.Fields("NumPedido_pr").Value)
                        End If
                        rsPedidos.MoveNext()
                    Loop
                End If

                Return lstPedidos

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' A null PedidoRecebimento means no card orders are linked, so nothing is cancelled.
        ''' </summary>
        Public Sub CancelarPedidoRecebimentoDaParcela(recebimento As DTORecebimentoEletronico, usuario As String)

            Try

                If Not IsNothing(recebimento.PedidoRecebimento) Then
                    CancelarPedidoDaParcelaEmRecebimento(recebimento.PedidoRecebimento, usuario)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Same forwarding as the electronic receipt method, for associative (financing) receipts.
        ''' </summary>
        Public Sub CancelarPedidoRecebimentoParcelaFinanciamento(recebimento As DTORecebimentoAssociativo, usuario As String)

            Try

                If Not IsNothing(recebimento.PedidoRecebimento) Then
                    CancelarPedidoDaParcelaEmRecebimento(recebimento.PedidoRecebimento, usuario)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

    End Class

End Namespace
