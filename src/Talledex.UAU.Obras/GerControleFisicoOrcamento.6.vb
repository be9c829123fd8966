#If NETFRAMEWORK And Not NETSTANDARD Then
Imports UAU.Aspose
#End If
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.MsgValid
Imports Talledex.UAU.Helpers.Extensions
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Obras.Localizacao

Partial Public Class GerControleFisicoOrcamento

    ' EventosStatusProcessamentoControleFisicoValue stands once, created with the class, in GerControleFisicoOrcamento.vb.
#If False Then
    ''' <summary>
    ''' Progress sink used by every method here without a null check. It must be assigned before any
    ''' list of 6 or more items is processed.
    ''' </summary>
    Private EventosStatusProcessamentoControleFisicoValue As Eventos.ObrasEventos
#End If

#Region "Métodos Públicos"
    ''' <summary>
    ''' Recalcular as quantidades de consumo de acordo com a lista de insumos compra a serem gerar novos controles físicos.
    ''' </summary>
    ''' <param name="listaInsumoCompra"></param>
    ''' <param name="repCurvaABC"></param>
    ''' <param name="qtdeCasaDec"></param>
    ''' <param name="recalcularConsumoAlterado">Indicador para recalcular consumo de serviço apenas quando alterado através da tela do controle físico, sendo true para recalcular e false para não recalular</param>
    ''' <param name="listaConsumoInsumoControladoAlteracao">Lista com os consumos alterados pela tela do controle físico</param>
    ''' <returns></returns>
    <ComVisible(False)>
    Public Function RecalcularQtdeConsumoPorListaInsumoCompra(empresa As Integer,
                                                   codObra As String,
                                                   identificadorControleFisico As Integer,
                                                   listaInsumoCompra As List(Of ControleFisicoMod.Classes.InsumoCompra),
                                                   repCurvaABC As CurvaABC,
                                                   Optional qtdeCasaDec As Integer = 0,
                                                   Optional recalcularConsumoAlterado As Boolean = True,
                                                   Optional listaConsumoInsumoControladoAlteracao As List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado) = Nothing) As ControleFisicoMod.Classes.CalculoConsumoInsumo
        Try
            Dim listaConsumoInsumoControlado As New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
            Dim itemConsumoInsumoControlado As ControleFisicoMod.Classes.ConsumoInsumoControlado
            Dim repItensControleFisicoOrcamento As New ItensControleFisicoOrcamento
            Dim repItensControleFisicoOrcamentoAuxiliar As New ItensControleFisicoOrcamento
            Dim retornoGeral As New ControleFisicoMod.Classes.CalculoConsumoInsumo
            Dim percAtualProcessado As Integer = 1
            'Como a diferença entre os registros deve baixar em ordem de grandeza, então
            'utilizamos o multiplicador (10%) para definir uma constante que determine essa quantidade
            Dim multiplicadorPercAtual As Integer
            Dim qtdeTotalRegistros As Integer
            'Carregando os itens abc que já geraram controle fisico para verificar
            'quais já geraram controle físico e têm uma nova programação de compra
            If identificadorControleFisico > 0 Then
                ' With no identifier the repository stays empty, so no stored physical control
                ' rows are compared or reused.
                repItensControleFisicoOrcamento = consultarItensControleFisicoPorControleFisico(identificadorControleFisico)
            End If

            'Calculando a quantidade total por insumo compra agrupando pela unidade do insumo compra
            If recalcularConsumoAlterado Then
                ' Totals must be appended before conversion, which consolidates them with the
                ' existing items by purchase unit.
                CalcularQtdeTotalPorListaInsumo(empresa, codObra, listaInsumoCompra, repItensControleFisicoOrcamento, repCurvaABC, qtdeCasaDec)

                'Recalcular o consumo dos itens abc em alteração da tela do controle físico
                'Recalcula a quantidade no consumo apenas deste item que está sendo alterado através da tela do controle físico
                'Codigo inserido quando criado o modulo de edição do controle físico pela rotina padrão
                If Not IsNothing(listaConsumoInsumoControladoAlteracao) Then
                    ' Runs after the totals so the edited consumptions are applied on top of the
                    ' freshly calculated items.
                    AtualizaQtdeAlterConvABCTrocaVinculo(listaConsumoInsumoControladoAlteracao, repItensControleFisicoOrcamento, repCurvaABC, listaInsumoCompra, qtdeCasaDec)
                End If
            End If

            'Recalcular a quantidade de consumo por insumo compra
            retornoGeral.ConsumoRecalculado = ConverterQtdePorListaInsumoCompra(listaInsumoCompra, repCurvaABC, qtdeCasaDec)

            ' A partial conversion still builds the result list; the failure messages travel in
            ' ConsumoRecalculado.
            If retornoGeral.ConsumoRecalculado.Sucesso Or retornoGeral.ConsumoRecalculado.Continua Then
                Dim qtdeProcessados As Integer = 0

                qtdeTotalRegistros = listaInsumoCompra.Count

                ' CInt rounds half to even, so 5 records give 0 and 25 give 2. Below 6 records the
                ' multiplier is 0 and no progress is reported, because the counter starts at 1.
                ' With 100 records a message goes out at 10, 20, ... 100.
                multiplicadorPercAtual = CInt(qtdeTotalRegistros / 10)

                For Each insuControlado As ControleFisicoMod.Classes.InsumoCompra In listaInsumoCompra
                    itemConsumoInsumoControlado = New ControleFisicoMod.Classes.ConsumoInsumoControlado
                    itemConsumoInsumoControlado.CodInsumoIcf = insuControlado.CodInsumoCompra
                    itemConsumoInsumoControlado.CodInsumoIabc = insuControlado.CodInsumoABC
                    itemConsumoInsumoControlado.UnidadeInsIcf = insuControlado.UnidadeInsCompra
                    itemConsumoInsumoControlado.UnidInsumoCompOrig = insuControlado.UnidInsCompraOrig
                    itemConsumoInsumoControlado.QtdeTotInsEmPedidoIcf = insuControlado.QtdeInsEmPedido
                    itemConsumoInsumoControlado.QtdeTotInsCompraRealizadaIcf = insuControlado.QtdeInsCompraRealizada
                    itemConsumoInsumoControlado.QtdeTotInsEmContratoIcf = insuControlado.QtdeInsEmContrato
                    itemConsumoInsumoControlado.justificativaControleFisico = insuControlado.justificativa
                    itemConsumoInsumoControlado.TipoControle = insuControlado.TipoControle
                    itemConsumoInsumoControlado.OrigemChamada = insuControlado.OrigemChamada
                    'Verificando se existe um insumo no orçamento para o insumo da compra
                    'Caso possua, carrego os números do item ABC em memória
                    'para serem utilziados depois na geração dos controles físicos de serviço
                    '(Inicio - Rotina de identificação do relacionamento entre os itens)
                    If itemConsumoInsumoControlado.CodInsumoIabc.Trim <> String.Empty Then
                        ' The filter is cleared before the new one is set, and cleared again
                        ' afterwards with MoveFirst. This way the next lookup starts from the full
                        ' view at the first row.
                        repCurvaABC.Filter = ""
                        repCurvaABC.Filter = "CodigoInsumo_iabc = '" & Replace(insuControlado.CodInsumoABC, "'", "''") & "'"

                        If Not repCurvaABC.DefaultView.EOF Then
                            ' A null ABC number becomes 0, which later counts as "no ABC link".
                            If Not IsDBNull(repCurvaABC.GetColumn("NumAbc_iabc")) Then
                                itemConsumoInsumoControlado.NumAbc = CInt(repCurvaABC.GetColumn("NumAbc_iabc"))
                            Else
                                itemConsumoInsumoControlado.NumAbc = 0
                            End If

                            If Not IsDBNull(repCurvaABC.GetColumn("Num_iabc")) Then
                                itemConsumoInsumoControlado.NumIabc = CInt(repCurvaABC.GetColumn("Num_iabc"))
                            Else
                                itemConsumoInsumoControlado.NumIabc = 0
                            End If
                        End If
                        repCurvaABC.Filter = ""
                        If Not repCurvaABC.DefaultView.EOF Then
                            repCurvaABC.DefaultView.MoveFirst()
                        End If
                    ElseIf insuControlado.NumIabc > 0 Then 'Caso não tenha código de insumo, verifica se o item tem ligação pelo numero item abc
                        repCurvaABC.Filter = ""
                        repCurvaABC.Filter = "Num_iabc = '" & CStr(insuControlado.NumIabc) & "'"

                        If Not repCurvaABC.DefaultView.EOF Then
                            If Not IsDBNull(repCurvaABC.GetColumn("NumAbc_iabc")) Then
                                itemConsumoInsumoControlado.NumAbc = CInt(repCurvaABC.GetColumn("NumAbc_iabc"))
                            Else
                                itemConsumoInsumoControlado.NumAbc = 0
                            End If

                            If Not IsDBNull(repCurvaABC.GetColumn("Num_iabc")) Then
                                itemConsumoInsumoControlado.NumIabc = CInt(repCurvaABC.GetColumn("Num_iabc"))
                            Else
                                itemConsumoInsumoControlado.NumIabc = 0
                            End If

                            If Not IsDBNull(repCurvaABC.GetColumn("CodigoInsumo_iabc")) Then
                                itemConsumoInsumoControlado.CodInsumoIabc = CStr(repCurvaABC.GetColumn("CodigoInsumo_iabc"))
                            Else
                                itemConsumoInsumoControlado.CodInsumoIabc = ""
                            End If
                        End If
                        repCurvaABC.Filter = ""
                        If Not repCurvaABC.DefaultView.EOF Then
                            repCurvaABC.DefaultView.MoveFirst()
                        End If
                    End If
                    '(Fim - Rotina de identificação do relacionamento entre os itens)

                    If repItensControleFisicoOrcamento.RowCount > 0 Then
                        repItensControleFisicoOrcamento.Filter = ""
                        ' The NumIcf comes from the first stored row for the purchase insumo code,
                        ' whatever its unit.
                        repItensControleFisicoOrcamento.Filter = "CodIns_icfo = '" & Replace(insuControlado.CodInsumoCompra, "'", "''") & "'"

                        If Not repItensControleFisicoOrcamento.DefaultView.EOF Then
                            itemConsumoInsumoControlado.NumIcf = repItensControleFisicoOrcamento.Num_icfo
                        End If
                        repItensControleFisicoOrcamento.Filter = ""

                        If Not repItensControleFisicoOrcamento.DefaultView.EOF Then
                            repItensControleFisicoOrcamento.DefaultView.MoveFirst()
                        End If
                    End If

                    qtdeProcessados += 1

                    ' Progress is raised only on an exact match with the next multiple, once per
                    ' multiple.
                    If qtdeProcessados = (percAtualProcessado * multiplicadorPercAtual) Then
                        EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Somando As quantidades de consumo dos itens com controle físico/financeiro vinculados aos itens ABC...", qtdeProcessados, qtdeTotalRegistros)
                        percAtualProcessado += 1
                    End If

                    listaConsumoInsumoControlado.Add(itemConsumoInsumoControlado)
                Next

                ' Left unset when the conversion neither succeeded nor allowed continuing.
                retornoGeral.ListaConsumoInsumoCompra = listaConsumoInsumoControlado
            End If

            Return retornoGeral
        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que calcula a quantidade total de consumo dos itens com controle físico de acordo com uma lista de insumos de compra agrupadas por:
    ''' Empresa, Obra, Insumo da Compra e Unidade do insumo
    ''' </summary>
    ''' <param name="listaInsumoCompra">Lista de insumos compra</param>
    ''' <returns>Lista com os insumos e total de consumo caso o calculo seja executado com sucesso,
    ''' caso contrário lista será passada com os itens sem estarem calculados.</returns>
    <ComVisible(False)>
    Public Sub CalcularQtdeTotalPorListaInsumo(empresa As Integer, codObra As String, ByRef listaInsumoCompra As List(Of ControleFisicoMod.Classes.InsumoCompra), repItensControleFisico As ItensControleFisicoOrcamento, repCurvaABC As CurvaABC, Optional qtdeCasaDec As Integer = 0)
        Try
            Dim repItensAbc As New ItensControleFisicoOrcamento
            Dim numIabcAux As Integer
            Dim encontrouDiferenca As Boolean
            Dim ListaInsumosCompraAuxiliar As New List(Of ControleFisicoMod.Classes.InsumoCompra)
            Dim insumoCompraAuxiliar As ControleFisicoMod.Classes.InsumoCompra
            Dim listaInsumoCompraConsumida As New List(Of ControleFisicoMod.Classes.InsumoCompra)
            Dim listaInsumoCompraProcessada As New List(Of ControleFisicoMod.Classes.InsumoCompra)
            Dim qtdeAtualRegistro As Integer = 0
            Dim percAtualProcessado As Integer = 1
            'Como a diferença entre os registros deve baixar em ordem de grandeza, então
            'utilizamos o multiplicador (10%) para definir uma constante que determine essa quantidade
            Dim multiplicadorPercAtual As Integer
            Dim qtdeTotalRegistros As Integer

            qtdeTotalRegistros = listaInsumoCompra.Count
            ' Same rounding as in the calling method: lists under 6 items send no progress.
            multiplicadorPercAtual = CInt(qtdeTotalRegistros / 10)

            For Each obraItemInsumoCompra As ControleFisicoMod.Classes.InsumoCompra In listaInsumoCompra
                Dim itemVinculaAbc As ControleFisicoMod.Classes.InsumoCompra = obraItemInsumoCompra
                ' Only the first item per purchase insumo code and original unit is handled. Later
                ' duplicates are skipped but still counted towards progress, so progress reaches
                ' the full list count.
                If listaInsumoCompraProcessada.FindAll(Function(itemProcessado) itemProcessado.CodInsumoCompra = itemVinculaAbc.CodInsumoCompra AndAlso
                                                               itemProcessado.UnidInsCompraOrig = itemVinculaAbc.UnidInsCompraOrig).ToList.Count = 0 Then

                    listaInsumoCompraProcessada.Add(itemVinculaAbc)

                    'Carregando no BusinessEntity o item controlado
                    If itemVinculaAbc.CodInsumoABC.Trim <> String.Empty Then
                        repCurvaABC.Filter = ""
                        repCurvaABC.Filter = "CodigoInsumo_iabc = '" & Replace(itemVinculaAbc.CodInsumoABC, "'", "''") & "'"

                        If Not repCurvaABC.DefaultView.EOF Then
                            ' A null ABC number sets NumIabc to 0, which skips the consumption
                            ' calculation below.
                            If Not IsDBNull(repCurvaABC.GetColumn("Num_iabc")) Then
                                itemVinculaAbc.NumIabc = CInt(repCurvaABC.GetColumn("Num_iabc"))
                            Else
                                itemVinculaAbc.NumIabc = 0
                            End If
                        End If
                        repCurvaABC.Filter = ""
                        If Not repCurvaABC.DefaultView.EOF Then
                            repCurvaABC.DefaultView.MoveFirst()
                        End If
                    End If

                    numIabcAux = 0

                    ' Totals are only produced for insumos that already have a stored physical
                    ' control row. With an empty repository nothing is appended.
                    If repItensControleFisico.RowCount > 0 Then
                        repItensControleFisico.Filter = ""
                        repItensControleFisico.Filter = "CodIns_icfo = '" & Replace(itemVinculaAbc.CodInsumoCompra, "'", "''") & "'"

                        If Not repItensControleFisico.DefaultView.EOF Then
                            If IsDBNull(repItensControleFisico.GetColumn("NumIabc_icfo")) Then
                                numIabcAux = 0
                            Else
                                numIabcAux = CInt(repItensControleFisico.GetColumn("NumIabc_icfo"))
                            End If

                            encontrouDiferenca = False

                            ' A stored NumIabc_icfo that differs from the current ABC link means
                            ' the link changed, so consumption is recalculated from the database.
                            ' Otherwise the quantities already stored on the physical control row
                            ' are reused.
                            If numIabcAux <> itemVinculaAbc.NumIabc Then
                                encontrouDiferenca = True
                            End If
                            ' Quantities are calculated only for items with an ABC item linked.
                            If itemVinculaAbc.NumIabc > 0 Then
                                'Executando o calculo apenas caso tenha algum item ABC vinculado
                                insumoCompraAuxiliar = New ControleFisicoMod.Classes.InsumoCompra()
                                insumoCompraAuxiliar.CodInsumoCompra = itemVinculaAbc.CodInsumoCompra
                                insumoCompraAuxiliar.CodInsumoABC = itemVinculaAbc.CodInsumoABC
                                insumoCompraAuxiliar.NumIabc = itemVinculaAbc.NumIabc
                                insumoCompraAuxiliar.UnidInsCompraOrig = itemVinculaAbc.UnidInsCompraOrig
                                insumoCompraAuxiliar.TipoControle = itemVinculaAbc.TipoControle
                                If encontrouDiferenca Then
                                    ' The recalculated items are added to the pending list, not to
                                    ' listaInsumoCompra directly.
                                    ListaInsumosCompraAuxiliar = CalcularQtdeConsumoPorInsumoCompra(empresa, codObra, insumoCompraAuxiliar)
                                    listaInsumoCompraConsumida.AddRange(ListaInsumosCompraAuxiliar)
                                Else
                                    ' When stored quantities are reused, the unit is taken from
                                    ' the linked ABC item. Null stored quantities count as 0.
                                    insumoCompraAuxiliar.UnidadeInsCompra = ConsultarUnidadeItemAbcPorChave(itemVinculaAbc.NumIabc, repCurvaABC)
                                    insumoCompraAuxiliar.QtdeInsEmPedido = If(IsDBNull(repItensControleFisico.QuantidadeEmPedido_icfo) = True, 0, repItensControleFisico.QuantidadeEmPedido_icfo)
                                    insumoCompraAuxiliar.QtdeInsCompraRealizada = If(IsDBNull(repItensControleFisico.QuantidadeComprasRealizadas_icfo) = True, 0, repItensControleFisico.QuantidadeComprasRealizadas_icfo)
                                    insumoCompraAuxiliar.QtdeInsEmContrato = If(IsDBNull(repItensControleFisico.QuantidadeEmContrato_icfo) = True, 0, repItensControleFisico.QuantidadeEmContrato_icfo)
                                    listaInsumoCompraConsumida.Add(insumoCompraAuxiliar)
                                End If
                            Else
                                ' Without an ABC link the item keeps no unit and zero quantities,
                                ' so it contributes nothing to consumption.
                                itemVinculaAbc.UnidadeInsCompra = ""
                                itemVinculaAbc.QtdeInsEmPedido = 0
                                itemVinculaAbc.QtdeInsCompraRealizada = 0
                                itemVinculaAbc.QtdeInsEmContrato = 0
                            End If

                        End If
                        repItensControleFisico.Filter = ""
                        If Not repItensControleFisico.DefaultView.EOF Then
                            repItensControleFisico.DefaultView.MoveFirst()
                        End If
                    End If
                End If
                qtdeAtualRegistro += 1
                ' Checked outside the duplicate test, so skipped items also advance the progress
                ' count.
                If qtdeAtualRegistro = percAtualProcessado * multiplicadorPercAtual Then
                    EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Calculando as quantidades de consumo dos itens com controle físico/financeiro vinculados aos itens ABC...", qtdeAtualRegistro, qtdeTotalRegistros)
                    percAtualProcessado += 1
                End If
            Next
            ' New totals are collected separately and appended only after the loop, because adding
            ' to listaInsumoCompra inside its own For Each would throw.
            If listaInsumoCompraConsumida.Count > 0 Then
                listaInsumoCompra.AddRange(listaInsumoCompraConsumida)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que consulta os itens de pedidos de obra tipo 1, do tipo Entrega em Prodessos vinculados a uma lista de insumos do orçamento
    ''' de obra com controle físico/financeiro, onde a opção do pedidos Consumir Saldo dos Insumos c/Conta Financeira já está desmarcada. 
    ''' </summary>
    ''' <returns>BusinessEntity com registros consultados ou vazia caso não exista nenhum registro consultado pela where</returns>
    Public Function ConsultarItensPedidosFatDiretoObraSemConsumoSaldoContFisico(chaveInsumosPedidos As String) As ItensCot_temp
        ' Returned empty when no row matches the keys.
        Dim itensPedidoIcf As New ItensCot_temp()
        Try
            ' Each key is Empresa|Obra|NumPedido|ItemPed|Insumo, and keys are separated by commas
            ' in chaveInsumosPedidos. PrecoOrc_temp is returned as a total value per insumo and
            ' unit, not as a unit price. For example, 3 at 10 plus 1 at 4 give QtdeCot_temp 4 and
            ' PrecoOrc_temp 34.
            Dim [select] As String = String.Format(
                     "SELECT Empresa_temp,
                             Obra_temp,
                             Insumo_temp,
                             Unid_temp,
                             SUM(QtdeCot_temp) AS QtdeCot_temp,
                             SUM(QtdeCot_temp * PrecoOrc_temp) AS PrecoOrc_temp
                        FROM ItensCot_temp
                      INNER JOIN Pedidos
                          ON Empresa_temp = Empresa_ped
                         AND Obra_temp = Obra_ped
                         AND NumPedido_temp = cod_ped
                          INNER JOIN ObraOrcamento
                          ON Empresa_temp = Empresa_obrOrc
                         AND Obra_temp = Obra_obrOrc 
                       WHERE Tipo_ped = 1
                         AND ConsumirSaldoListaFatDireto_obrOrc = 0
                         AND CONVERT(VARCHAR(10),Empresa_temp ) + '|' + Obra_temp + '|' + CONVERT(VARCHAR(10),NumPedido_temp) + '|' +  CONVERT(VARCHAR(10),ItemPed_Temp)  + '|' + Insumo_temp IN (SELECT * FROM Fn_SplitForTable('{0}',',')) 
                         GROUP BY Empresa_temp, Obra_temp, Insumo_temp, Unid_temp
                         ORDER BY Empresa_temp, Obra_temp, Insumo_temp, Unid_temp ", If(chaveInsumosPedidos, String.Empty).Replace("'", "''"))
            itensPedidoIcf.loadDefaultView([select])

            Return itensPedidoIcf
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que converte as quantidades de consumo em quantidades de compra de acordo com as vendas 
    ''' e a operação da unidade de consumo do erceiro/orçamento
    ''' </summary>
    ''' <returns>Resultado da execução da conversão, com as mensagens dos itens que não puderam ser convertidos.</returns>
    <ComVisible(False)>
    Public Function ConverterQtdePorListaInsumoCompra(ByRef listaInsumoCompra As List(Of ControleFisicoMod.Classes.InsumoCompra), repCurvaABC As CurvaABC, Optional qtdeCasaDec As Integer = 0) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim resultadoAux As New ResultadoExecucao
        Dim qtdeAtualRegistro As Integer = 0
        Dim percAtualProcessado As Integer = 1
        'Como a diferença entre os registros deve baixar em ordem de grandeza, então
        'utilizamos o multiplicador (10%) para definir uma constante que determine essa quantidade
        Dim multiplicadorPercAtual As Integer
        Dim qtdeTotalRegistros As Integer

        Try
            retorno.Sucesso = True
            ' Continua is never cleared in this method, so a caller testing Sucesso Or Continua
            ' always proceeds, even when some items failed to convert.
            retorno.Continua = True

            'Consolidando os insumos
            listaInsumoCompra = ConsolidarListaInsumoCompraPorUnidadeDeCompra(listaInsumoCompra)

            qtdeTotalRegistros = listaInsumoCompra.Count
            ' Calculated on the consolidated count, so progress refers to merged items.
            multiplicadorPercAtual = CInt(qtdeTotalRegistros / 10)

            'Executando o calculo de consumo por insumo
            For Each insumoCompra As ControleFisicoMod.Classes.InsumoCompra In listaInsumoCompra

                resultadoAux = ConverterQtdePorInsumoControlado(insumoCompra, repCurvaABC, qtdeCasaDec)
                ' A failing item does not stop the loop; its message is collected and the rest are
                ' still converted.
                If Not resultadoAux.Sucesso Then
                    retorno.Sucesso = False
                    retorno.AddMensagem(resultadoAux.Mensagem)
                End If
                qtdeAtualRegistro += 1
                If qtdeAtualRegistro = percAtualProcessado * multiplicadorPercAtual Then
                    ' The message names the item that was just converted.
                    EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Convertendo a quantidade de consumo do item " & insumoCompra.CodInsumoCompra & " com controle  físico...", qtdeAtualRegistro, qtdeTotalRegistros)
                    percAtualProcessado += 1
                End If
            Next
            'Reconsolidando os insumos depois da conversão
            'para devolver total de insumos
            listaInsumoCompra = ConsolidarListaInsumoCompraPorUnidadeDeCompra(listaInsumoCompra)

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
