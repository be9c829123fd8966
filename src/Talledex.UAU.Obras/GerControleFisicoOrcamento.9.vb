' Converts purchase and consumption quantities of inputs into the unit of their linked ABC item,
' and answers lookups against the ABC-curve and physical-control repositories.
' ConverterQtdePorInsumoControlado and ConverterQtdeConsumoPorItemABC send each nonzero quantity
' through ConverterUnidade, which reads the class-level conversion lists _listaConvUnidEspec and
' _listaConvUnid. Every repository lookup follows one pattern: clear Filter, apply a single-key
' filter, read the current row if not EOF, then clear Filter and move back to the first row. This
' lets the same repository object be passed on to the next lookup unfiltered. The consumption
' calculators read the class-level lists _listaConsumoEmPedidos and _listaConsumoEmContratos, and
' two private builders return SQL text that totals quantity and value per company, job and input.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.ModeloPadraoTeldeLin
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes

Partial Public Class GerControleFisicoOrcamento

    ''' <summary>
    ''' Método responsável por executar a conversão de quantidade de um insumo compra para o insumo controlado
    ''' </summary>
    ''' <param name="insumoCompra">Instância de <see cref="InsumoCompra"/> contendo os dados do insumo de compra a ser recuperado</param>
    ''' <returns></returns>
    Public Function ConverterQtdePorInsumoControlado(ByRef insumoCompra As InsumoCompra, repCurvaABC As Repositorio.CurvaABC, Optional qtdeCasaDec As Integer = 0) As Comp.ResultadoExecucao
        Dim _GerConversaoUnid As New Comp.GerConversaoUnid
        Dim _resultadoAcao As New Comp.ResultadoExecucao
        Dim _GerInsumos As New Comp.GerInsumosGeral
        Dim unidIabc As String
        Dim QtdeEmPed As Decimal
        Dim QtdeJaComprada As Decimal
        Dim QtdeEmCont As Decimal

        Try
            ' Sucesso and Continua are set at the start, and every exception is rethrown, so the
            ' returned result never reports a failure itself.
            _resultadoAcao.Sucesso = True
            _resultadoAcao.Continua = True

            ' When an ABC code is present, NumIabc is refreshed from the repCurvaABC row with that
            ' code; if no row matches, the NumIabc already on the object is kept.
            If Not insumoCompra.CodInsumoABC.Trim = String.Empty Then
                repCurvaABC.Filter = ""
                ' Single quotes in the code are doubled so the value stays inside the filter's
                ' string literal.
                repCurvaABC.Filter = "CodigoInsumo_iabc = '" & Replace(insumoCompra.CodInsumoABC, "'", "''") & "'"
                If Not repCurvaABC.DefaultView.EOF Then
                    If Not IsDBNull(repCurvaABC.GetColumn("Num_iabc")) Then
                        insumoCompra.NumIabc = CInt(repCurvaABC.GetColumn("Num_iabc"))
                    Else
                        insumoCompra.NumIabc = 0
                    End If
                End If
                ' The shared repository is left unfiltered and back on its first row before
                ' ConsultarUnidadeItemAbcPorChave works on it just below.
                repCurvaABC.Filter = ""
                If Not repCurvaABC.DefaultView.EOF Then repCurvaABC.DefaultView.MoveFirst()
            End If

            ' Without a linked ABC item there is no target unit: the three quantities are zeroed
            ' and the unit is blanked, and the empty unidIabc then skips the conversion block.
            If insumoCompra.NumIabc > 0 Then
                unidIabc = ConsultarUnidadeItemAbcPorChave(insumoCompra.NumIabc, repCurvaABC)
            Else
                unidIabc = ""
                insumoCompra.QtdeInsEmPedido = 0
                insumoCompra.QtdeInsCompraRealizada = 0
                insumoCompra.QtdeInsEmContrato = 0
                insumoCompra.UnidadeInsCompra = unidIabc
            End If

            ' Conversion happens only when the ABC unit is known and differs from the current one.
            ' The unit is switched to the ABC unit even when TipoControle is not 0, and in that
            ' case the amounts are left untouched. A TipoControle other than 0 is also the case in
            ' which the consumption calculators below take money totals instead of quantities.
            If unidIabc <> "" And unidIabc <> insumoCompra.UnidadeInsCompra Then
                If insumoCompra.TipoControle = 0 Then
                    ' A zero quantity skips ConverterUnidade. Its local keeps the Decimal default
                    ' of 0, so the write-back below stores 0 again.
                    If insumoCompra.QtdeInsEmPedido <> 0 Then
                        QtdeEmPed = ConverterUnidade(insumoCompra.CodInsumoCompra, Dec(insumoCompra.QtdeInsEmPedido), insumoCompra.UnidadeInsCompra, unidIabc, qtdeCasaDec)
                    End If
                    If insumoCompra.QtdeInsCompraRealizada <> 0 Then
                        QtdeJaComprada = ConverterUnidade(insumoCompra.CodInsumoCompra, Dec(insumoCompra.QtdeInsCompraRealizada), insumoCompra.UnidadeInsCompra, unidIabc, qtdeCasaDec)
                    End If
                    If insumoCompra.QtdeInsEmContrato <> 0 Then
                        QtdeEmCont = ConverterUnidade(insumoCompra.CodInsumoCompra, Dec(insumoCompra.QtdeInsEmContrato), insumoCompra.UnidadeInsCompra, unidIabc, qtdeCasaDec)
                    End If

                    ' FormatNumber rounds to six decimals and returns text, which is converted
                    ' back into the numeric property. For example, 2.5 with a factor of 1000 is
                    ' stored as 2500.
                    insumoCompra.QtdeInsEmPedido = FormatNumber(Dec(QtdeEmPed), 6)
                    insumoCompra.QtdeInsCompraRealizada = FormatNumber(Dec(QtdeJaComprada), 6)
                    insumoCompra.QtdeInsEmContrato = FormatNumber(Dec(QtdeEmCont), 6)
                End If

                insumoCompra.UnidadeInsCompra = unidIabc
            End If

            Return _resultadoAcao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por executar a conversão de quantidade de um insumo de pedido/contrato para o insumo controlado
    ''' </summary>
    ''' <param name="consumoInsumoControlado">Instância de <see cref="ConsumoInsumoControlado"/> contendo os dados do insumo de pedido/contrato a ser recuperado</param>
    ''' <returns></returns>
    Public Function ConverterQtdeConsumoPorItemABC(ByRef consumoInsumoControlado As ConsumoInsumoControlado, Optional qtdeCasaDec As Integer = 0) As Comp.ResultadoExecucao
        Dim _resultadoAcao As New Comp.ResultadoExecucao
        Dim QtdeEmPed As Decimal
        Dim QtdeJaComprada As Decimal
        Dim QtdeEmCont As Decimal

        Try
            _resultadoAcao.Sucesso = True
            _resultadoAcao.Continua = True

            ' All three conditions must hold to convert: a non-blank purchase-item unit, a
            ' different ABC unit, and TipoControle 0. Otherwise the raw totals are copied
            ' unchanged, so the three UnIabc fields are filled on every successful call.
            If consumoInsumoControlado.UnidadeInsIcf.Trim <> "" And consumoInsumoControlado.UnidadeInsIcf <> consumoInsumoControlado.UnidadeInsIabc And consumoInsumoControlado.TipoControle = 0 Then

                ' A zero total skips the conversion and is stored as 0 through the default of its
                ' local.
                If consumoInsumoControlado.QtdeTotInsEmPedidoIcf <> 0 Then
                    QtdeEmPed = ConverterUnidade(consumoInsumoControlado.CodInsumoIcf, Dec(consumoInsumoControlado.QtdeTotInsEmPedidoIcf), consumoInsumoControlado.UnidadeInsIcf, consumoInsumoControlado.UnidadeInsIabc, qtdeCasaDec)
                End If
                If consumoInsumoControlado.QtdeTotInsCompraRealizadaIcf <> 0 Then
                    QtdeJaComprada = ConverterUnidade(consumoInsumoControlado.CodInsumoIcf, Dec(consumoInsumoControlado.QtdeTotInsCompraRealizadaIcf), consumoInsumoControlado.UnidadeInsIcf, consumoInsumoControlado.UnidadeInsIabc, qtdeCasaDec)
                End If
                If consumoInsumoControlado.QtdeTotInsEmContratoIcf <> 0 Then
                    QtdeEmCont = ConverterUnidade(consumoInsumoControlado.CodInsumoIcf, Dec(consumoInsumoControlado.QtdeTotInsEmContratoIcf), consumoInsumoControlado.UnidadeInsIcf, consumoInsumoControlado.UnidadeInsIabc, qtdeCasaDec)
                End If

                consumoInsumoControlado.QtdeTotInsEmPedidoIcfUnIabc = FormatNumber(Dec(QtdeEmPed), 6)
                consumoInsumoControlado.QtdeTotInsCompraRealizadaIcfUnIabc = FormatNumber(Dec(QtdeJaComprada), 6)
                consumoInsumoControlado.QtdeTotInsEmContratoIcfUnIabc = FormatNumber(Dec(QtdeEmCont), 6)
            Else
                consumoInsumoControlado.QtdeTotInsEmPedidoIcfUnIabc = consumoInsumoControlado.QtdeTotInsEmPedidoIcf
                consumoInsumoControlado.QtdeTotInsCompraRealizadaIcfUnIabc = consumoInsumoControlado.QtdeTotInsCompraRealizadaIcf
                consumoInsumoControlado.QtdeTotInsEmContratoIcfUnIabc = consumoInsumoControlado.QtdeTotInsEmContratoIcf
            End If

            Return _resultadoAcao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por executar a conversão de uma quantidade de um insumo para outra unidade de medida
    ''' </summary>
    ''' <param name="insumo">Código do insumo base para a conversão</param>
    ''' <param name="valor">Quantidade do insumo base</param>
    ''' <param name="unInsCompra">Unidade do insumo a ser convertido</param>
    ''' <param name="unInsABC">Unidade base do insumo</param>
    ''' <param name="qtdeCasaDec">Quantidade de casas decimais</param>
    ''' <returns></returns>
    Private Function ConverterUnidade(ByVal insumo As String, ByVal valor As Double, ByVal unInsCompra As String, ByVal unInsABC As String, ByVal qtdeCasaDec As Integer) As Double
        Dim _listaConvEspec As List(Of Repositorio.ConversaoUnidEspecificaInfo)
        Dim _listaConv As List(Of Repositorio.ConversaoUnidInfo)
        Dim valorRet As Double = 0

        Try
            ' Lookup order: first a per-input factor in _listaConvUnidEspec matching the code,
            ' source unit and target unit; only if that gives 0, a generic factor for the unit
            ' pair in _listaConvUnid. Only the first match in each list is used.
            If _listaConvUnidEspec IsNot Nothing AndAlso _listaConvUnidEspec.Count <> 0 Then
                _listaConvEspec = (From lista In _listaConvUnidEspec
                                          Where lista.CodIns_cue = insumo _
                                            And lista.UnidOrigem_cue = unInsCompra _
                                            And lista.UnidConvertida_cue = unInsABC).ToList
                If _listaConvEspec.Count <> 0 Then
                    ' The product is rounded to qtdeCasaDec decimals. For example, factor 1000,
                    ' valor 2.5 and 2 decimals give 2500.00.
                    valorRet = FormatNumber((_listaConvEspec.First.Fator_cue * valor), qtdeCasaDec)
                End If
            End If

            ' A result of 0 means no factor was found, and this includes a product that rounds to
            ' zero. For example, factor 0.001, valor 0.4 and 0 decimals give 0, so the generic
            ' table is tried next.
            If valorRet = 0 Then
                If _listaConvUnid.Count <> 0 Then
                    _listaConv = (From lista In _listaConvUnid
                                          Where lista.UnidPL_cu = unInsCompra _
                                            And lista.UnidConvertida_cu = unInsABC).ToList
                    If _listaConv.Count <> 0 Then
                        valorRet = FormatNumber((_listaConv.First.Fator_cu * valor), qtdeCasaDec)
                    End If
                End If
            End If
            ' When no factor applies, the input is returned unconverted, so a nonzero input never
            ' comes back as 0.
            If valorRet = 0 Then
                valorRet = valor
            End If

            Return valorRet
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por consultar a unidade de um insumo de itens de comprar (insumos controlados)
    ''' </summary>
    ''' <param name="codInsumo">Código do insumo a ser consultado</param>
    ''' <returns></returns>
    Public Function ConsultarUnidadeIcfPorInsumo(ByVal codInsumo As String) As String
        Dim _repUnid As New Repositorio.Unidade
        Dim _gerUnid As New GerUnidade

        Try
            Dim strRet As String = String.Empty

            _repUnid = _gerUnid.ConsultarUnidadePorInsumo(codInsumo, False, True, False)

            ' The unit code is returned only when the query yields exactly one row; no rows or
            ' several rows give an empty string.
            If _repUnid.RowCount = 1 Then
                strRet = _repUnid.Cod_Un
            End If

            Return strRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por consultar a unidade de um insumo de itens de comprar (insumos controlados)
    ''' </summary>
    ''' <param name="numIabc">Número identificador do item ABC</param>
    ''' <param name="repCurvaABC">Repositório com os dados do item</param>
    ''' <returns></returns>
    Public Function ConsultarUnidadeItemAbcPorChave(ByVal numIabc As Integer, repCurvaABC As Repositorio.CurvaABC) As String
        Try
            Dim strRet As String = String.Empty

            'Condição necessária para evitar erro de reposicionamento de registro.
            If Not repCurvaABC Is Nothing Then
                If repCurvaABC.RowCount > 0 Then

                    'Necessário reposicionar no primeiro registro para que o sistema esteja atualizado posicionado no primeiro registro antes que 
                    'seja feita a validação EOF. Isso evita o erro de reposicionamento de registro.
                    repCurvaABC.DefaultView.MoveFirst()
                    repCurvaABC.Filter = ""
                    ' Num_iabc is matched against a quoted literal built from the integer.
                    repCurvaABC.Filter = "Num_iabc = '" & numIabc & "'"
                    ' No match, or a DBNull unit, leaves the result as an empty string.
                    If Not repCurvaABC.DefaultView.EOF Then
                        If Not IsDBNull(repCurvaABC.GetColumn("CodUn_iabc")) Then
                            strRet = CStr(repCurvaABC.GetColumn("CodUn_iabc"))
                        Else
                            strRet = ""
                        End If
                    End If

                    ' Clearing the filter afterwards restores the full row set for the caller,
                    ' which keeps using this repository.
                    repCurvaABC.Filter = ""
                    If Not repCurvaABC.DefaultView.EOF Then repCurvaABC.DefaultView.MoveFirst()

                End If
            End If
            Return strRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por validar se o item existe dentro do controle físico
    ''' </summary>
    ''' <param name="repItensControleFisico">Repositório do controle físico a ser consultado</param>
    ''' <param name="codInsIcf">Código do insumo compra do item do controle físico</param>
    ''' <returns></returns>
    Public Function ValidarCodInsIcfPorChave(ByVal repItensControleFisico As Repositorio.ItensControleFisicoOrcamento, ByVal codInsIcf As String) As Boolean
        Try
            Dim strRet As Boolean = False

            ' Returns True only when a non-empty code matches a CodIns_icfo row. An empty code or
            ' an empty repository returns False without touching the filter.
            If codInsIcf <> String.Empty Then
                If repItensControleFisico.RowCount > 0 Then

                    repItensControleFisico.Filter = ""
                    repItensControleFisico.Filter = "CodIns_icfo = '" & Replace(codInsIcf, "'", "''") & "'"
                    If Not repItensControleFisico.DefaultView.EOF Then
                        strRet = True
                    End If
                    ' Filter and cursor are reset whenever a filter was applied, so the repository
                    ' is handed back unfiltered.
                    repItensControleFisico.Filter = ""
                    If Not repItensControleFisico.DefaultView.EOF Then repItensControleFisico.DefaultView.MoveFirst()

                End If
            End If

            Return strRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por validar se o usário está tentando trocar o vinculo de item de compra de um insumo que possui planejamento
    ''' </summary>
    ''' <param name="repItensControleFisico"></param>
    ''' <param name="codInsIcf">Código do insumo compra vinculado ao item do controle físico</param>
    ''' <param name="numIabc">Número identificador do item ABC</param>
    ''' <returns></returns>
    Public Function ValidarTrocaVinculoPorItemControleFisico(ByVal repItensControleFisico As Repositorio.ItensControleFisicoOrcamento, ByVal codInsIcf As String, ByVal numIabc As Integer) As Boolean
        Try
            Dim strRet As Boolean = False
            Dim numAbc As Integer = 0

            ' True means the item already exists and is linked to a different ABC item. For
            ' example, linked 15 with numIabc 20 gives True; an unlinked item (read as 0) with
            ' numIabc 0 gives False; an item that is not found gives False.
            If codInsIcf <> String.Empty Then
                If repItensControleFisico.RowCount > 0 Then

                    repItensControleFisico.Filter = ""
                    repItensControleFisico.Filter = "CodIns_icfo = '" & Replace(codInsIcf, "'", "''") & "'"
                    If Not repItensControleFisico.DefaultView.EOF Then
                        ' A missing link counts as 0, so passing numIabc 0 for an unlinked item is
                        ' not reported as a change.
                        If IsDBNull(repItensControleFisico.GetColumn("NumIabc_icfo")) Then
                            numAbc = 0
                        Else
                            numAbc = repItensControleFisico.GetColumn("NumIabc_icfo")
                        End If
                        'Se o item ABC é diferente do item ABC já vinculado
                        If numAbc <> numIabc Then
                            strRet = True
                        End If
                    End If
                    repItensControleFisico.Filter = ""
                    If Not repItensControleFisico.DefaultView.EOF Then repItensControleFisico.DefaultView.MoveFirst()

                End If
            End If

            Return strRet
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Métodos fora do modelo definitivo"
    ''' <summary>
    ''' Método responsável por calcular as quantidades de insumos consumidos em Pedidos
    ''' Obs: Veio com o objetivo de responder o requisito 228707 nas versões 10.3 e 11.1
    ''' </summary>
    ''' <param name="empresa">Empresa do contexto</param>
    ''' <param name="codObra">Código da obra</param>
    ''' <param name="insumoCompra">Instância de <see cref="InsumoCompra"/> contendo a lista de chaves dos insumos de pedido/contrato a serem recuperados</param>
    ''' <returns></returns>
    <ComVisible(False)>
    Public Function CalcularQuantidadeConsumoEmPedidosPorInsumo(empresa As Integer, codObra As String, insumoCompra As ControleFisicoMod.Classes.InsumoCompra) As List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim _listaInsumosRet As New List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim _insumoTemp As ControleFisicoMod.Classes.InsumoCompra
        Dim _qtdeConsumo As Double

        Try

            ' One result entry is built per row of _listaConsumoEmPedidos with this input code;
            ' when there are no such rows, the list is empty.
            For Each _consumo In (From l In _listaConsumoEmPedidos Where l.codigoInsumo = insumoCompra.CodInsumoCompra).ToList

                ' TipoControle 0 takes the physical quantity; any other value takes the money
                ' total.
                If insumoCompra.TipoControle = 0 Then
                    _qtdeConsumo = _consumo.quantidade
                Else
                    _qtdeConsumo = _consumo.total
                End If

                ' Rows with zero or negative consumption are dropped.
                If _qtdeConsumo > 0 Then
                    ' The consumption goes in the third constructor argument and the tenth is 0,
                    ' the reverse of the contracts method. The row's unit is passed for both unit
                    ' arguments, and the ABC link, company, job and control type are copied from
                    ' the input.
                    _insumoTemp = New InsumoCompra(insumoCompra.CodInsumoCompra, _
                                                   _consumo.unidade, _
                                                   _qtdeConsumo, _
                                                   0, _
                                                   insumoCompra.CodInsumoABC, _
                                                   insumoCompra.NumIabc, _
                                                   _consumo.unidade, _
                                                   empresa, _
                                                   codObra, _
                                                   0, _
                                                   insumoCompra.TipoControle, _
                                                   insumoCompra.OrigemChamada)
                    _listaInsumosRet.Add(_insumoTemp)
                End If
            Next

            Return _listaInsumosRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns SQL that sums quoted quantity, and quantity times budget price, per company, job,
    ''' input and unit. It keeps only non-excluded rows in stages 0 to 4 that have a matching order.
    ''' It drops any item present in ItensContratoCotIns, using the LEFT JOIN plus the IS NULL test.
    ''' COALESCE turns empty sums into 0.
    ''' </summary>
    Private Function ConsultarTotaisConsumoEmPedidosPorInsumos(chaveInsumos As String) As String
        Dim _itens() As String = chaveInsumos.Split("|")
        Dim _sql As New Text.StringBuilder

        Try

            ' Placeholder {0} receives the key list with its quotes doubled and is passed to
            ' fn_ListaChaveInsumoPlanejamento with ',' as the second argument. Placeholder {1}
            ' adds conditions only when blnutilizaFatDiretoNaLista is False: it excludes orders
            ' with Tipo_ped 1 and rows with a nonzero NumContServico_temp.
            _sql.Append(String.Format("SELECT Empresa_temp,
                                Obra_temp, 
 	                            Insumo_temp, 
	                            Unid_temp, 
                                coalesce(SUM(QtdeCot_temp),0) AS QtdeConsumo,
	                            coalesce(SUM(QtdeCot_temp * PrecoOrc_temp),0) AS TotalConsumo
                           FROM ItensCot_temp
                            INNER JOIN [dbo].[fn_ListaChaveInsumoPlanejamento] ('{0}',',') ins
	                            ON ins.Empresa = Empresa_temp
	                            AND ins.Obra = Obra_temp
	                            AND ins.Insumo = Insumo_temp
                           LEFT JOIN ItensContratoCotIns
                             ON Empresa_ItContCot = Empresa_temp
                            AND Cotacao_ItContCot = Cotacao_temp
                            AND CodIns_ItContCot = Insumo_temp
                          INNER JOIN Pedidos
							        ON Pedidos.Empresa_ped = Empresa_temp
							       AND Pedidos.Obra_ped = Obra_temp
							       AND Pedidos.cod_ped = NumPedido_temp
                          WHERE Excluido_temp = 0
	                        AND Estagio_temp IN(0,1,2,3,4)
	                        AND Empresa_ItContCot IS NULL
                           {1}
                       GROUP BY Empresa_temp, Obra_temp, Insumo_temp, Unid_temp ", _
                                        Replace(chaveInsumos, "'", "''"),
                                        If(Not blnutilizaFatDiretoNaLista, " AND Pedidos.Tipo_ped <> 1 AND  COALESCE(NumContServico_temp, 0) = 0 ", "")))

            Return _sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por calcular as quantidades de insumos consumidos em Contratos
    ''' Obs: Veio com o objetivo de responder o requisito 228707 nas versões 10.3 e 11.1
    ''' </summary>
    ''' <param name="empresa">Empresa do contexto</param>
    ''' <param name="codObra">Código da obra</param>
    ''' <param name="insumoCompra">Instância de <see cref="InsumoCompra"/> contendo a lista de chaves dos insumos de pedido/contrato a serem recuperados</param>
    ''' <returns></returns>
    <ComVisible(False)>
    Public Function CalcularQuantidadeConsumoEmContratosPorInsumo(empresa As Integer, codObra As String, insumoCompra As ControleFisicoMod.Classes.InsumoCompra) As List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim _listaInsumosRet As New List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim _insumoTemp As ControleFisicoMod.Classes.InsumoCompra
        Dim _qtdeConsumo As Double

        Try

            ' Mirrors the orders method over _listaConsumoEmContratos, with the same choice
            ' between quantity and total and the same dropping of non-positive values.
            For Each _consumo In (From l In _listaConsumoEmContratos Where l.codigoInsumo = insumoCompra.CodInsumoCompra).ToList

                If insumoCompra.TipoControle = 0 Then
                    _qtdeConsumo = _consumo.quantidade
                Else
                    _qtdeConsumo = _consumo.total
                End If

                If _qtdeConsumo > 0 Then
                    ' Here the consumption is passed as the tenth constructor argument and the
                    ' third is 0.
                    _insumoTemp = New InsumoCompra(insumoCompra.CodInsumoCompra, _
                                                   _consumo.unidade, _
                                                   0, _
                                                   0, _
                                                   insumoCompra.CodInsumoABC, _
                                                   insumoCompra.NumIabc, _
                                                   _consumo.unidade, _
                                                   empresa, _
                                                   codObra, _
                                                   _qtdeConsumo, _
                                                   insumoCompra.TipoControle, _
                                                   insumoCompra.OrigemChamada)
                    _listaInsumosRet.Add(_insumoTemp)
                End If
            Next

            Return _listaInsumosRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns SQL that sums Qtde_itens, and Qtde_itens times Preco_itens, per company, job,
    ''' service code and unit. It covers contract items with TipoServMat_Itens = 1 whose company,
    ''' job and code appear in the key list. The code and unit columns are aliased CodInsumo and
    ''' UnidadeCompra.
    ''' </summary>
    Private Function ConsultarTotaisConsumoEmContratosPorInsumos(chaveInsumos As String) As String
        Try

            ' Quotes in chaveInsumos are doubled before it is placed as the first argument of
            ' fn_ListaChaveInsumoPlanejamento, which is called with ',' as its second argument.
            Return String.Format("SELECT Empresa_cont, 
                                Obra_cont,
	                            Serv_itens AS CodInsumo,
	                            Unid_itens AS UnidadeCompra,
	                            coalesce(SUM(ItensContrato.Qtde_itens),0) AS QtdeConsumo,
	                            coalesce(SUM(ItensContrato.Qtde_itens * ItensContrato.Preco_itens),0) AS TotalConsumo
                           FROM Contratos
                           INNER JOIN ItensContrato
                              ON Contrato_itens = Cod_cont
                             AND Empresa_itens = Empresa_cont
                           INNER JOIN [dbo].[fn_ListaChaveInsumoPlanejamento] ('{0}',',') ins
	                            ON ins.Empresa = Empresa_cont
	                            AND ins.Obra = Obra_cont
	                            AND ins.Insumo = Serv_itens 
                            WHERE ItensContrato.TipoServMat_Itens = 1
                         GROUP BY Empresa_cont, Obra_cont, Serv_itens, Unid_itens ", Replace(chaveInsumos, "'", "''")).ToString

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
