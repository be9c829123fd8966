' Reads and recalculates the physical/financial control of a work's budget inputs: one query lists
' the active ABC-curve items of a company and work next to the purchase inputs linked to them, and
' two methods rebuild the consumed quantities of those purchase inputs.
' CalcularConsumoPorListaInsumoCompra walks the control item list held in the class field
' _listaItensControleFisicoOrcamento, which must be filled before the call. It builds one
' InsumoCompra per entry, gets fresh order, contract and process quantities through
' CalcularQtdeConsumoPorInsumoCompra, and passes the whole list to
' RecalcularConsumoPorListaInsumoCompra. That last method converts the quantities to ABC items,
' recalculates linked quantities and reports the outcome through the Sucesso, Continua and message
' fields of ConsumoRecalculado.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio

Partial Public Class GerControleFisicoOrcamento

#Region "Atributos"
#End Region

    ''' <summary>
    ''' Returns a CurvaABC filled from a two-part UNION, sorted by InsumoOrdem and then Ordem, so
    ''' each ABC item's rows stay together. The company code is an Integer and is joined into the
    ''' SQL text as is. Any single quote in the work code is doubled before it goes between quotes
    ''' in the SQL.
    ''' </summary>
    Public Function ConsultarItensOrcadosEItensCompraAnaliticoPorobra(codigoEmpresa As Integer, codigoObra As String) As CurvaABC
        Try
            Dim _estrutura As CurvaABC = New CurvaABC
            Dim SQL As New Text.StringBuilder

            With SQL
                ' The first SELECT gives one summary row per ABC item (tipo 0), summing order,
                ' purchase and contract quantities over its linked control items. Saldo is planned
                ' minus linked. PercentualCompra is linked divided by planned times 100, so 200
                ' planned and 50 linked gives Saldo 150 and 25. NULLIF turns a planned value of 0
                ' into NULL and COALESCE then yields 0 instead of a division error. Because the
                ' join to ItensControleFisicoOrcamento is INNER, ABC items with no control item
                ' give no summary row.
                .AppendLine("SELECT * FROM ( ")
                .AppendLine("  SELECT CAST(CurvaABC.EmpresaOrc_abc AS VARCHAR) + ' - ' + Empresas.Desc_emp AS Empresa, ")
                .AppendLine("     CAST(CurvaABC.ObraOrc_abc AS VARCHAR) + ' - ' +  Obras.descr_obr AS Obra, CAST(CurvaABC.CodOrc_abc AS VARCHAR) + ' - ' + Orcamento.Desc_orc AS Orcamento, ")
                .AppendLine("     ica.Num_iabc AS Ordem,  0 as tipo, ica.NumAbc_iabc, ica.CodigoInsumo_iabc AS Insumo, ica.CodigoInsumo_iabc AS InsumoOrdem, InsumosGeral.Descr_ins, ica.CodUn_iabc, InsumosGeral.Categ_ins, ica.QuantValor_iabc, ")
                .AppendLine("     ica.TipoControle_iabc, ica.QuantidadeVinculada_iabc, SUM(icfo.QuantidadeEmPedido_icfo) AS QtdeEmPedidos, SUM(icfo.QuantidadeComprasRealizadas_icfo) AS QtdeComprada, ")
                .AppendLine("   (ica.QuantValor_iabc - ica.QuantidadeVinculada_iabc) AS Saldo, ")
                .AppendLine("  (COALESCE(ica.QuantidadeVinculada_iabc / NULLIF(ica.QuantValor_iabc,0),0) * 100)  AS PercentualCompra, '' AS Justific, SUM(quantidadeEmContrato_icfo) AS QtdeEmContratos ")
                .AppendLine("    From CurvaABC ")
                .AppendLine("     INNER JOIN Empresas ON Empresas.Codigo_emp = CurvaABC.EmpresaOrc_abc ")
                .AppendLine("     INNER JOIN Obras ON Obras.Empresa_obr = CurvaABC.EmpresaOrc_abc   AND Obras.cod_obr = CurvaABC.ObraOrc_abc ")
                .AppendLine("     INNER JOIN Orcamento ON Orcamento.Empresa_orc = CurvaABC.EmpresaOrc_abc AND Orcamento.Obra_orc = CurvaABC.ObraOrc_abc AND Orcamento.Cod_orc = CurvaABC.CodOrc_abc ")
                .AppendLine("     INNER JOIN ItensCurvaABC ica ON ica.NumAbc_iabc = CurvaABC.Num_abc ")
                .AppendLine("     INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ica.CodigoInsumo_iabc ")
                .AppendLine("     INNER JOIN ItensControleFisicoOrcamento icfo ON icfo.NumIabc_icfo = ica.Num_iabc ")
                ' Both halves filter on the same company, work and AtInat_abc = 1, so summary and
                ' detail rows come from the same curves.
                .AppendLine("  WHERE CurvaABC.EmpresaOrc_abc = " & codigoEmpresa & " AND CurvaABC.ObraOrc_abc = '" & Replace(codigoObra, "'", "''") & "' AND CurvaABC.AtInat_abc = 1 ")
                .AppendLine("  GROUP BY CurvaABC.EmpresaOrc_abc, Empresas.Desc_emp, ")
                .AppendLine("     CurvaABC.ObraOrc_abc,Obras.descr_obr, Orcamento.Desc_orc, ")
                .AppendLine("  CurvaABC.CodOrc_abc, ica.Num_iabc, ica.NumAbc_iabc, ica.CodigoInsumo_iabc, InsumosGeral.Descr_ins, ica.CodUn_iabc, InsumosGeral.Categ_ins, ")
                .AppendLine("  ica.QuantValor_iabc , ica.TipoControle_iabc, ica.QuantidadeVinculada_iabc ")
                .AppendLine("   UNION")
                ' The second SELECT gives one detail row per linked purchase input (tipo 1), with
                ' that input's own quantities and its default justification. Its columns line up
                ' with the first half, so planned quantity, control type, linked quantity, Saldo
                ' and percentage are 0 and Insumo is empty. InsumoOrdem repeats the ABC item's
                ' input code, which lets the sort place details beside their summary.
                .AppendLine("  SELECT CAST(CurvaABC.EmpresaOrc_abc AS VARCHAR) + ' - ' + Empresas.Desc_emp AS Empresa, ")
                .AppendLine("     CAST(CurvaABC.ObraOrc_abc AS VARCHAR) + ' - ' +  Obras.descr_obr AS Obra, CAST(CurvaABC.CodOrc_abc AS VARCHAR) + ' - ' + Orcamento.Desc_orc AS Orcamento, ")
                .AppendLine("     icfo.NumIabc_icfo AS Ordem, 1 as tipo, ica.NumAbc_iabc, '' AS Insumo, ica.CodigoInsumo_iabc AS InsumoOrdem, icfo.CodIns_icfo + ' - ' + InsumosGeral.Descr_ins, '' as CodUn_iabc, InsumosGeral.Categ_ins as Categ_ins, 0 as Quantidade_iabc, ")
                .AppendLine("     0 AS TipoControle_iabc,  0 as QuantidadeVinculada_iabc, icfo.QuantidadeEmPedido_icfo AS QtdeEmPedidos, icfo.QuantidadeComprasRealizadas_icfo AS QtdeComprada, ")
                .AppendLine("   0 AS Saldo, 0  AS PercentualCompra, ja.Justificativa_JusAP AS Justific, icfo.quantidadeEmContrato_icfo AS QtdeEmContratos ")
                .AppendLine("  From CurvaABC ")
                .AppendLine("     INNER JOIN Empresas ON Empresas.Codigo_emp = CurvaABC.EmpresaOrc_abc ")
                .AppendLine("     INNER JOIN Obras ON Obras.Empresa_obr = CurvaABC.EmpresaOrc_abc   AND Obras.cod_obr = CurvaABC.ObraOrc_abc ")
                .AppendLine("     INNER JOIN Orcamento ON Orcamento.Empresa_orc = CurvaABC.EmpresaOrc_abc AND Orcamento.Obra_orc = CurvaABC.ObraOrc_abc AND Orcamento.Cod_orc = CurvaABC.CodOrc_abc ")
                .AppendLine("     INNER JOIN ItensCurvaABC ica ON ica.NumAbc_iabc = CurvaABC.Num_abc ")
                .AppendLine("     INNER JOIN ItensControleFisicoOrcamento icfo ON icfo.NumIabc_icfo = ica.Num_iabc ")
                .AppendLine("     INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = icfo.CodIns_icfo ")
                ' Detail rows appear only for inputs that have a unit row flagged Padrao_UnIns =
                ' 1. The LEFT JOIN to JustificativaAprovacao keeps inputs with no default
                ' justification, leaving Justific NULL.
                .AppendLine("     INNER JOIN UnidInsumoGeral uig ON uig.CodIns_UnIns = InsumosGeral.Cod_ins AND uig.Padrao_UnIns = 1 ")
                .AppendLine("     LEFT JOIN JustificativaAprovacao ja ON ja.Num_JusAp = icfo.NumJusPadrao_icfo ")
                .AppendLine("  WHERE CurvaABC.EmpresaOrc_abc = " & codigoEmpresa & " AND CurvaABC.ObraOrc_abc = '" & Replace(codigoObra, "'", "''") & "' AND CurvaABC.AtInat_abc = 1) AS TavCurvaUnion ORDER BY TavCurvaUnion.InsumoOrdem, TavCurvaUnion.Ordem")
            End With

            ' loadDefaultView is given the finished SQL text and loads it into the new CurvaABC
            ' that the method returns.
            _estrutura.loadDefaultView(SQL.ToString)

            Return _estrutura
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' recalcularConsumoAlterado controls whether an input already in the control keeps its entry
    ''' without recalculation when ValidarTrocaVinculoPorItemControleFisico returns False. The value
    ''' is also passed on to the final recalculation.
    ''' </summary>
    Public Function CalcularConsumoPorListaInsumoCompra(empresa As Integer,
                                                        codObra As String,
                                                        Optional recalcularConsumoAlterado As Boolean = True) As ControleFisicoMod.Classes.CalculoConsumoInsumo

        Dim resultadoProcess As New Comp.ResultadoExecucao

        Dim itemControleObra As New ItensControleFisicoOrcamento
        Dim l_itemControleObra As New List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim l_itemControleObraInsumoCompra As New List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim r_itemControleObraInsumoCompra As New ItensControleFisicoOrcamento
        Dim _itemControleObraInfo As New ItensControleFisicoOrcamentoInfo
        Dim _itemConsumoInsumoControlado As New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)

        Dim _calculoConsumoInsumo As New ControleFisicoMod.Classes.CalculoConsumoInsumo
        Dim _controleFisicoOrcamento As ControleFisicoOrcamentoInfo = New ControleFisicoOrcamentoInfo
        Dim _cagaACTotalPorInsumo As GerCurvaABC = New GerCurvaABC

        Dim CAItem As CurvaABC

        Dim Cont, _QtdeListaItem As Integer
        Dim ContMessage As Integer = 1
        Dim farinhaPorcentagem As Integer
        Dim insumoOrcado As ControleFisicoMod.Classes.InsumoCompra
        Dim _recalcular As Boolean
        Dim _recalcularItem As Boolean
        Dim _possuiItemAbc As Boolean
        Try

            ' With no list in the class field, the method returns at once. It sets Sucesso and
            ' Continua to False and gives an empty consumption list, so callers must test these
            ' flags before using the result.
            If IsNothing(_listaItensControleFisicoOrcamento) Then
                _calculoConsumoInsumo.ConsumoRecalculado.Sucesso = False
                _calculoConsumoInsumo.ConsumoRecalculado.Continua = False
                _calculoConsumoInsumo.ConsumoRecalculado.Mensagem = "Não foi encontrada a lista de controle físico/financeiro!"
                _calculoConsumoInsumo.ListaConsumoInsumoCompra = New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
                Return _calculoConsumoInsumo
            End If

            ' When no control exists for the company and work, Num_cfo is not above 0.
            ' itemControleObra then stays the empty new instance, and the ValidarCodInsIcfPorChave
            ' test below runs against it.
            _controleFisicoOrcamento = ConsultarControleFisicoPorEmpresaObra(empresa, codObra)

            If _controleFisicoOrcamento.Num_cfo > 0 Then
                itemControleObra = consultarItensControleFisicoPorControleFisico(_controleFisicoOrcamento.Num_cfo)
            End If

            ' The active ABC curve is read once, before the loop, and every entry's unit lookup
            ' reuses it.
            CAItem = _cagaACTotalPorInsumo.ConsultarItensCurvaABCAtivaPorEmpresaObra(empresa, codObra, True)

            Cont = 0

            ' The item count used for progress reporting is taken after this call, so it counts
            ' the list as this call leaves it.
            MontarListaTotalConsumoDosInsumos(_listaItensControleFisicoOrcamento, empresa, codObra)

            _QtdeListaItem = _listaItensControleFisicoOrcamento.Count

            ' A Double result goes into an Integer, so it is rounded. For example, 20 items give a
            ' step of 2, and messages go out at items 2, 4 and so on up to 20. With 3 items the
            ' step is 0, Cont never equals 0, and no message goes out.
            farinhaPorcentagem = _QtdeListaItem / 10

            'Iniciar a tela de processamento:

            For Each _itemControleObraInfo In _listaItensControleFisicoOrcamento
                insumoOrcado = New ControleFisicoMod.Classes.InsumoCompra
                _possuiItemAbc = False

                ' If reading NumIabc_icfo throws, the entry gets item number 0 and takes the path
                ' for entries with no ABC item.
                Try
                    insumoOrcado.NumIabc = _itemControleObraInfo.NumIabc_icfo
                Catch ex As Exception
                    insumoOrcado.NumIabc = 0
                End Try

                insumoOrcado.CodInsumoCompra = _itemControleObraInfo.CodIns_icfo
                insumoOrcado.TipoControle = _itemControleObraInfo.TipoControle_icfo

                ' Only entries linked to an ABC item get a purchase unit, read from the curve
                ' loaded earlier. The others get an empty unit.
                If (insumoOrcado.NumIabc > 0) Then
                    _possuiItemAbc = True
                    insumoOrcado.UnidadeInsCompra = ConsultarUnidadeItemAbcPorChave(insumoOrcado.NumIabc, CAItem)
                Else
                    _possuiItemAbc = False
                    insumoOrcado.UnidadeInsCompra = ""
                End If

                ' Quantities start at zero and CodInsumoABC starts empty, so an entry added
                ' without recalculation still reaches RecalcularConsumoPorListaInsumoCompra with
                ' defined values.
                insumoOrcado.QtdeInsEmPedido = 0
                insumoOrcado.QtdeInsCompraRealizada = 0
                insumoOrcado.QtdeInsEmContrato = 0
                insumoOrcado.CodInsumoABC = String.Empty
                insumoOrcado.OrigemChamada = -1

                If _possuiItemAbc Then
                    _recalcularItem = True

                    ' Recalculation is skipped only when all three hold: the input code already
                    ' exists in the control items, recalcularConsumoAlterado is True, and the
                    ' link-change check returns False. The entry is then added as it stands.
                    If ValidarCodInsIcfPorChave(itemControleObra, insumoOrcado.CodInsumoCompra) Then
                        If recalcularConsumoAlterado = True Then
                            If Not ValidarTrocaVinculoPorItemControleFisico(itemControleObra, insumoOrcado.CodInsumoCompra, insumoOrcado.NumIabc) Then
                                _recalcularItem = False
                                l_itemControleObraInsumoCompra.Add(insumoOrcado)
                            End If
                        End If
                    End If

                    ' Every branch adds at least one entry per control item. When the three
                    ' calculations return nothing, the zeroed InsumoCompra is added so that input
                    ' still reaches the final recalculation.
                    If _recalcularItem Then
                        l_itemControleObra = CalcularQtdeConsumoPorInsumoCompra(empresa, codObra, insumoOrcado)

                        If l_itemControleObra.Count > 0 Then
                            l_itemControleObraInsumoCompra.AddRange(l_itemControleObra)
                        Else
                            l_itemControleObraInsumoCompra.Add(insumoOrcado)
                        End If
                    End If

                Else
                    l_itemControleObraInsumoCompra.Add(insumoOrcado)
                End If

                Cont += 1

                ' ContMessage counts the messages already sent. The next message is due when Cont
                ' reaches ContMessage times the step.
                If Cont = (ContMessage * farinhaPorcentagem) Then
                    ' EventosStatusProcessamentoControleFisicoValue is created with the class, so it is
                    ' there whenever the list has 5 or more items.
                    EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Calculado a quantidade total de consumo Do item " & _itemControleObraInfo.CodIns_icfo & " com controle  físico...", Cont, _QtdeListaItem)
                    ContMessage += 1
                End If

            Next

            ' False goes to recalcularQtdeVinculada of RecalcularConsumoPorListaInsumoCompra,
            ' while the caller's recalcularConsumoAlterado is passed through unchanged.
            _recalcular = False

            _calculoConsumoInsumo = RecalcularConsumoPorListaInsumoCompra(empresa,
                                                                          codObra,
                                                                          l_itemControleObraInsumoCompra,
                                                                          _recalcular,
                                                                          recalcularConsumoAlterado)
            Return _calculoConsumoInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Joins, in this order, the quantities from orders, contracts and processes for one purchase
    ''' input into one list. A Nothing input gives an empty list, and so does an input with no
    ''' results in any of the three sources.
    ''' </summary>
    <ComVisible(False)>
    Public Function CalcularQtdeConsumoPorInsumoCompra(empresa As Integer, codObra As String, insumoCompra As ControleFisicoMod.Classes.InsumoCompra) As List(Of ControleFisicoMod.Classes.InsumoCompra)

        Dim _resultadoCalculo As List(Of ControleFisicoMod.Classes.InsumoCompra) = New List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim _calculoQtde As List(Of ControleFisicoMod.Classes.InsumoCompra)

        Try
            If Not IsNothing(insumoCompra) Then

                _calculoQtde = CalcularQuantidadeConsumoEmPedidosPorInsumo(empresa, codObra, insumoCompra)
                If _calculoQtde.Count > 0 Then
                    _resultadoCalculo.AddRange(_calculoQtde)
                End If

                _calculoQtde = CalcularQuantidadeConsumoEmContratosPorInsumo(empresa, codObra, insumoCompra)
                If _calculoQtde.Count > 0 Then
                    _resultadoCalculo.AddRange(_calculoQtde)
                End If

                _calculoQtde = CalcularQuantidadeConsumoEmProcessosPorInsumo(empresa, codObra, insumoCompra)
                If _calculoQtde.Count > 0 Then
                    _resultadoCalculo.AddRange(_calculoQtde)
                End If

            End If

            Return _resultadoCalculo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs in stages: recalculate quantities per purchase input, convert them to ABC items,
    ''' recalculate each item's linked quantity, and derive the purchase input consumption back from
    ''' those items. Each stage runs only if the previous one reported Sucesso or Continua.
    ''' precisaoQtdeOrc is ByRef and returns the budget's quantity precision when a budget is found.
    ''' </summary>
    <ComVisible(False)>
    Public Function RecalcularConsumoPorListaInsumoCompra(empresa As Integer,
                                                          codObra As String,
                                                          listaInsumoCompraOriginal As List(Of ControleFisicoMod.Classes.InsumoCompra),
                                                          Optional recalcularQtdeVinculada As Boolean = True,
                                                          Optional recalcularConsumoAlterado As Boolean = True,
                                                          Optional ByRef precisaoQtdeOrc As Byte = 0) As ControleFisicoMod.Classes.CalculoConsumoInsumo

        Dim _itemConsumoInsumoControlado As New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
        Dim gerOrcamento As GerOrcamento = New GerOrcamento
        Dim _orcamento As OrcamentoInfo = New OrcamentoInfo
        Dim _controleFisicoOrcamento As ControleFisicoOrcamentoInfo = New ControleFisicoOrcamentoInfo
        Dim _cagaACTotalPorInsumo As GerCurvaABC = New GerCurvaABC
        Dim CA As CurvaABC
        Dim _listaConsumoItemABC As New List(Of CurvaABCmod.Classes.ConsumoItemCurvaABC)

        Dim _calculoConsumoInsumoCompra = New ControleFisicoMod.Classes.CalculoConsumoInsumo
        Dim _calculoConsumoInsumoCompraConvertido = New ControleFisicoMod.Classes.CalculoConsumoInsumo
        Dim listaQtdeAlterConvertidaABC As New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
        Dim listaInsumoCompraRecalcular As New List(Of ControleFisicoMod.Classes.InsumoCompra)

        Try

            If Not IsNothing(listaInsumoCompraOriginal) Then

                ' The list is counted only after this call, so the empty-list test sees the list
                ' as the call leaves it.
                MontarListaTotalConsumoDosInsumos(empresa, codObra, listaInsumoCompraOriginal)

                If listaInsumoCompraOriginal.Count > 0 Then

                    ' Every later stage works on the list returned by CopiarlistaInsumoCompra, not
                    ' on the caller's list variable.
                    listaInsumoCompraRecalcular = CopiarlistaInsumoCompra(listaInsumoCompraOriginal)
                    ' The result starts as success with Continua set. When the budget code is not
                    ' above 0, it is returned that way, with no message and its default lists.
                    _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Sucesso = True
                    _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Continua = True

                    _controleFisicoOrcamento = ConsultarControleFisicoPorEmpresaObra(empresa, codObra)
                    _orcamento = gerOrcamento.ConsultarOrcamentoComControleFisicoPorObra(empresa, codObra)

                    If Not IsNothing(_orcamento) Then

                        ' The precision is reset to 0 only when a budget was found, and is then
                        ' replaced by Qtde_orc if that is not DBNull. With no budget, the caller's
                        ' value stays as it was.
                        precisaoQtdeOrc = 0

                        If Not IsDBNull(_orcamento.Qtde_orc) Then
                            precisaoQtdeOrc = _orcamento.Qtde_orc
                        End If

                        'Se existe orçamento com o controle físico aberto:

                        If _orcamento.Cod_orc > 0 Then

                            CA = _cagaACTotalPorInsumo.ConsultarItensCurvaABCAtivaPorEmpresaObra(empresa, codObra, True)

                            ' When altered consumption is not being recalculated, the converted
                            ' list is Nothing. That Nothing goes to both
                            ' RecalcularQtdeConsumoPorListaInsumoCompra and
                            ' RecalcularQtdeVinculadaPorItemABC.
                            If recalcularConsumoAlterado Then

                                listaQtdeAlterConvertidaABC = CriarQtdeAlterConvertidaABCListaConsumoInsumoCompra(CA,
                                                                                                                 listaInsumoCompraRecalcular,
                                                                                                                 precisaoQtdeOrc)
                            Else
                                listaQtdeAlterConvertidaABC = Nothing
                            End If


                            _calculoConsumoInsumoCompra = RecalcularQtdeConsumoPorListaInsumoCompra(empresa,
                                                                                                    codObra,
                                                                                                    _controleFisicoOrcamento.Num_cfo,
                                                                                                    listaInsumoCompraRecalcular,
                                                                                                    CA,
                                                                                                    precisaoQtdeOrc,
                                                                                                    recalcularConsumoAlterado,
                                                                                                    listaQtdeAlterConvertidaABC)

                            'Inicio:
                            If _calculoConsumoInsumoCompra.ConsumoRecalculado.Sucesso Or _calculoConsumoInsumoCompra.ConsumoRecalculado.Continua Then

                                ' Conversion uses the same active curve and precision as the first
                                ' stage, so quantities are rounded the same way across stages.
                                _calculoConsumoInsumoCompraConvertido = ConverterQtdeConsumoPorListaItemABC(CA,
                                                                                                            _calculoConsumoInsumoCompra.ListaConsumoInsumoCompra,
                                                                                                            precisaoQtdeOrc)
                                If _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Sucesso Or _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Continua Then


                                    _listaConsumoItemABC = RecalcularQtdeVinculadaPorItemABC(CA,
                                                                                             _calculoConsumoInsumoCompraConvertido.ListaConsumoInsumoCompra,
                                                                                             recalcularQtdeVinculada,
                                                                                             listaQtdeAlterConvertidaABC)

                                    ' The per-item ABC consumption is stored, then used to rebuild
                                    ' the purchase input list, which replaces the converted list
                                    ' in the result.
                                    _calculoConsumoInsumoCompraConvertido.ListaConsumoItemABC = _listaConsumoItemABC
                                    _calculoConsumoInsumoCompraConvertido.ListaConsumoInsumoCompra = RecalcularConsumoInsumoPorItemABC(_calculoConsumoInsumoCompraConvertido.ListaConsumoInsumoCompra,
                                                                                                                                       _listaConsumoItemABC)

                                End If

                            End If

                            ' A first-stage failure overrides later success: the result gets
                            ' Sucesso False and Continua True, and the first stage's message is
                            ' added. Callers can therefore keep going while still knowing
                            ' something failed.
                            If Not _calculoConsumoInsumoCompra.ConsumoRecalculado.Sucesso Then
                                _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Sucesso = False
                                _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Continua = True
                                _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.AddMensagem(_calculoConsumoInsumoCompra.ConsumoRecalculado.Mensagem)
                            End If
                            'Fim:

                        End If

                    Else
                        ' A missing budget still counts as success, with Continua set and a
                        ' message naming the company and work.
                        _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Sucesso = True
                        _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Continua = True
                        _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.AddMensagem("Nenhum orçamento com controle físico/financeiro definido para a empresa: " & empresa & " e a obra: " & codObra)
                    End If

                Else
                    ' An empty list and a Nothing list both return success with the same message,
                    ' and no recalculation takes place.
                    _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Sucesso = True
                    _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Continua = True
                    _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.AddMensagem("Nenhum insumo com controle físico/financeiro encaminhado na lista de insumos com controle físico/financeiro")
                End If
            Else
                _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Sucesso = True
                _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.Continua = True
                _calculoConsumoInsumoCompraConvertido.ConsumoRecalculado.AddMensagem("Nenhum insumo com controle físico/financeiro encaminhado na lista de insumos com controle físico/financeiro")
            End If

            Return _calculoConsumoInsumoCompraConvertido

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
