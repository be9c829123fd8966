' Gathers per-insumo consumption totals from processes, purchase orders and contracts for a work's
' physical budget control, and turns purchase insumos into controlled-consumption entries. Either
' MontarListaTotalConsumoDosInsumos overload builds one key string for the insumos, reads the
' work's direct-invoicing flag into blnutilizaFatDiretoNaLista, then fills the shared lists
' _listaConsumoEmProcessos, _listaConsumoEmPedidos and _listaConsumoEmContratos and the
' unit-conversion lists. CalcularQuantidadeConsumoEmProcessosPorInsumo only reads
' _listaConsumoEmProcessos, so one of those overloads has to run before it.
' CriarQtdeAlterConvertidaABCListaConsumoInsumoCompra maps purchase insumos to consumption entries
' and hands them to ConverterQtdeConsumoPorListaItemABC.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DB

Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Repositorio.BuilderQueryExtensions
Partial Public Class GerControleFisicoOrcamento


    <ComVisible(False)>
    Public Function CalcularQuantidadeConsumoEmProcessosPorInsumo(empresa As Integer, codObra As String, insumoCompra As ControleFisicoMod.Classes.InsumoCompra) As List(Of ControleFisicoMod.Classes.InsumoCompra)

        Dim listaInsumoCompra As New List(Of ControleFisicoMod.Classes.InsumoCompra)
        Dim qtdeConsumo As Double
        Dim insumoConsumo As ControleFisicoMod.Classes.InsumoCompra
        Try
            ' Yields one entry per process-consumption row whose insumo code matches. The query
            ' groups by unit, so an insumo bought in two units gives two entries. With no match,
            ' the result is an empty list.
            For Each item In _listaConsumoEmProcessos.Where(Function(x) x.codigoInsumo = insumoCompra.CodInsumoCompra).ToList

                ' Quantity control takes the summed quantity. Every other control type takes the
                ' summed value, which is quantity times unit price.
                If insumoCompra.TipoControle = ControleFisicoMod.Classes.TipoControle.PorQuantidade Then
                    qtdeConsumo = item.quantidade
                Else
                    qtdeConsumo = item.total
                End If


                ' The consumption row's unit is passed in two positions, and the computed
                ' consumption goes in as the fourth argument. Company and work come from the
                ' parameters, while the ABC fields, control type and call origin are copied from
                ' the source insumo.
                insumoConsumo = New ControleFisicoMod.Classes.InsumoCompra(insumoCompra.CodInsumoCompra,
                                                                       item.unidade,
                                                                       0,
                                                                       qtdeConsumo,
                                                                       insumoCompra.CodInsumoABC,
                                                                       insumoCompra.NumIabc,
                                                                       item.unidade,
                                                                       empresa,
                                                                       codObra, 0, insumoCompra.TipoControle, insumoCompra.OrigemChamada)

                listaInsumoCompra.Add(insumoConsumo)
            Next

            Return listaInsumoCompra

        Catch ex As Exception

            ' Rethrows unchanged so the caller sees the original stack trace.
            Throw

        End Try


    End Function

    Private Function ConsultarTotaisConsumoEmProcessosPorInsumos(chaveInsumos As String) As String

        Dim sql As String
        Dim keysSplit() As String = chaveInsumos.Split("|")
        Dim sb As New StringBuilder
        Try

            ' Single quotes in the key string are doubled so it stays a valid SQL literal for
            ' fn_ListaChaveInsumoPlanejamento, which splits it on commas. The CROSS APPLY keeps
            ' only items whose process appears in Dados_Proc or ContasPagas with no measurement,
            ' no contract and a document type outside the listed codes. ISNULL makes Quantidade
            ' and Total 0 rather than NULL.
            sb.Append(String.Format("SELECT Empresa_item, 
                                ObraProc_Item, 
 	                            CodInsProc_Item, 
	                            UnidProc_Item,
                                ISNULL(SUM(QtdeProc_Item),0) AS Quantidade,
	                            ISNULL(SUM(QtdeProc_Item * ValUnitProc_Item),0) AS Total
                           FROM Itens_Proc
                            INNER JOIN [dbo].[fn_ListaChaveInsumoPlanejamento] ('{0}',',') ins
	                            ON ins.Empresa = Empresa_item
	                            AND ins.Obra = ObraProc_Item
	                            AND ins.Insumo = CodInsProc_Item
                          CROSS APPLY(SELECT Num_Proc
	     	                            FROM Dados_Proc
	   	                               WHERE Empresa_proc = Empresa_item
				                         AND Obra_Proc = ObraProc_Item
				                         AND Num_Proc = NumProc_Item
				                         AND ISNULL(CodMed_Proc,0) = 0
				                         AND ISNULL(Contrato_Proc,0) = 0
				                         AND TipoDoc_Proc NOT IN (14, 17, 21, 5) 
                                       UNION
                                       SELECT NumProc_Pag
                                         FROM ContasPagas
                                        WHERE Empresa_pag = Empresa_item
                                          AND ObraProc_Pag = ObraProc_Item
                                          AND NumProc_Pag = NumProc_Item
                                          AND ISNULL(CodMed_Pag,0) = 0
                                          AND ISNULL(Contrato_Pag, 0) = 0
                                          AND TipoProc_Pag NOT IN(14, 17, 21, 5) 
                                       GROUP BY NumProc_Pag) AS Processo", chaveInsumos.Replace("'", "''")))

            ' When the work does not consume balance through direct invoicing, processes found in
            ' AdiantamentoContrato are dropped. OUTER APPLY plus IS NULL acts as an anti-join.
            ' This WHERE has to be appended before the GROUP BY, and it is the query's only WHERE.
            If Not blnutilizaFatDiretoNaLista Then
                sb.Append(" OUTER APPLY(SELECT NumProc_AdCont FROM AdiantamentoContrato
										WHERE Empresa_AdCont = Empresa_item
											AND Obra_AdCont = ObraProc_Item
											AND NumProc_AdCont = NumProc_Item ) as FatDireto ")
                sb.Append(" WHERE FatDireto.NumProc_AdCont IS NULL ")
            End If
            ' Gives one row per company, work, insumo and unit, which the Montar methods map to
            ' one consumption object each.
            sb.Append(" GROUP BY Empresa_item, ObraProc_Item, CodInsProc_Item, UnidProc_Item ")

            sql = sb.ToString

        Catch ex As Exception

            Throw

        End Try

        Return sql

    End Function

    Private Sub MontarListaTotalConsumoDosInsumos(listaItensControleFisico As List(Of Repositorio.ItensControleFisicoOrcamentoInfo), empresa As Short, obra As String)

        Try

            Dim obraOrc As Repositorio.ObraOrcamentoInfo
            Dim strListaInsumos As String
            ' Each item becomes company|work|insumo|empty|unit, and items are joined by ", ". For
            ' example, company 1, work OB01, insumo CIM and unit SC give "1|OB01|CIM||SC".
            strListaInsumos = String.Join(", ", listaItensControleFisico.Select(Function(item) String.Format("{0}|{1}|{2}|{3}|{4}", empresa, obra, item.CodInsProc_Item, "", item.UnidProc_Item)).ToArray)
            ' An empty item list leaves before any query, so the cached lists and the flag keep
            ' their previous values.
            If strListaInsumos = "" Then Exit Sub
            Using controleFisicoComp As GerObras = New GerObras

                ' The flag must be set before the process query is built, because
                ' ConsultarTotaisConsumoEmProcessosPorInsumos reads it.
                obraOrc = controleFisicoComp.ConsultarObraOrcamentoPorChave(empresa, obra).GetToItem(Of Repositorio.ObraOrcamentoInfo)()
                blnutilizaFatDiretoNaLista = obraOrc.ConsumirSaldoListaFatDireto_obrOrc

            End Using

            ' This overload always reloads all three lists, replacing whatever an earlier call
            ' cached.
            MontarListaConsumoProcessosPorInsumos(strListaInsumos)
            MontarListaConsumoPedidosPorInsumos(strListaInsumos)
            MontarListaConsumoContratosPorInsumos(strListaInsumos)

            'Lista de unidades de conversão
            MontarListaConvUnidade()


        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub MontarListaTotalConsumoDosInsumos(empresa As Short, obra As String, listaInsumosCompra As List(Of ControleFisicoMod.Classes.InsumoCompra))
        Dim obraOrc As Repositorio.ObraOrcamentoInfo
        Try

            Dim strListaInsumos As String
            strListaInsumos = String.Join(", ", listaInsumosCompra.Select(Function(item) String.Format("{0}|{1}|{2}|{3}|{4}", empresa, obra, item.CodInsumoCompra, "", item.UnidadeInsCompra)).ToArray)
            If strListaInsumos = "" Then Exit Sub

            Using controleFisicoComp As GerObras = New GerObras

                obraOrc = controleFisicoComp.ConsultarObraOrcamentoPorChave(empresa, obra).GetToItem(Of Repositorio.ObraOrcamentoInfo)()
                blnutilizaFatDiretoNaLista = obraOrc.ConsumirSaldoListaFatDireto_obrOrc

            End Using

            ' Here each list is queried only while it is empty, so earlier results are reused. A
            ' list whose query returned no rows is queried again on the next call. The flag above
            ' is refreshed even when nothing is reloaded.
            If _listaConsumoEmProcessos.Count = 0 Then
                MontarListaConsumoProcessosPorInsumos(strListaInsumos)
            End If

            If _listaConsumoEmPedidos.Count = 0 Then
                MontarListaConsumoPedidosPorInsumos(strListaInsumos)
            End If

            If _listaConsumoEmContratos.Count = 0 Then
                MontarListaConsumoContratosPorInsumos(strListaInsumos)
            End If

            'Lista de unidades de conversão
            MontarListaConvUnidade()


        Catch ex As Exception

            Throw

        End Try

    End Sub
    Private Sub MontarListaConsumoProcessosPorInsumos(chaveInsumos As String)

        Dim processoController As New Repositorio.Dados_Proc

        Try

            processoController.loadDefaultView(Me.ConsultarTotaisConsumoEmProcessosPorInsumos(chaveInsumos))
            ' Quantidade and Total are never NULL because of ISNULL in the SQL. Appending an empty
            ' string makes sure the unit ends up as a String.
            _listaConsumoEmProcessos = processoController.GetDataSet.Tables(0).AsEnumerable.Select _
                (Function(item) _
                     New ControleFisicoMod.Classes.InsumoCompraConsumo With {
                     .codigoInsumo = item("CodInsProc_Item"),
                     .unidade = CType(item("UnidProc_Item") & "", String),
                     .quantidade = item("Quantidade"),
                     .total = item("Total")}).ToList

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub MontarListaConsumoPedidosPorInsumos(chaveInsumos As String)

        Dim pedidoController As New Repositorio.ItensCot_temp

        Try

            ' Same mapping as for processes, but the orders query returns the columns Insumo_temp,
            ' Unid_temp, QtdeConsumo and TotalConsumo.
            pedidoController.loadDefaultView(Me.ConsultarTotaisConsumoEmPedidosPorInsumos(chaveInsumos))
            _listaConsumoEmPedidos = pedidoController.GetDataSet.Tables(0).AsEnumerable.Select _
                (Function(item) _
                     New ControleFisicoMod.Classes.InsumoCompraConsumo With {
                     .codigoInsumo = item("Insumo_temp"),
                     .unidade = CType(item("Unid_temp") & "", String),
                     .quantidade = item("QtdeConsumo"),
                     .total = item("TotalConsumo")}).ToList

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub MontarListaConsumoContratosPorInsumos(chaveInsumos As String)

        Dim itensContratoController As New Repositorio.ItensContrato

        Try

            ' Contracts use the columns CodInsumo, UnidadeCompra, QtdeConsumo and TotalConsumo.
            itensContratoController.loadDefaultView(ConsultarTotaisConsumoEmContratosPorInsumos(chaveInsumos))
            _listaConsumoEmContratos = itensContratoController.GetDataSet.Tables(0).AsEnumerable.Select _
                (Function(item) _
                     New ControleFisicoMod.Classes.InsumoCompraConsumo With {
                     .codigoInsumo = item("CodInsumo"),
                     .unidade = CType(item("UnidadeCompra") & "", String),
                     .quantidade = item("QtdeConsumo"),
                     .total = item("TotalConsumo")}).ToList

        Catch ex As Exception

            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Loads every row of both conversion tables, with no filter by insumo or work. Both overloads
    ''' call it each time, so the lists are always refreshed.
    ''' </summary>
    Private Sub MontarListaConvUnidade()
        Dim cvUnidadeEspecificaController As New Repositorio.ConversaoUnidEspecifica
        Dim cvUnidadeController As New Repositorio.ConversaoUnid
        Dim dataSetConverter As New DataSetConverter
        Try
            ' Lista de conversões de unidades por Insumo
            cvUnidadeEspecificaController.loadDefaultView(" Select CodIns_cue, UnidOrigem_cue, UnidConvertida_cue, Cast(ISNULL(Fator_cue, 1) As Numeric(29,22)) As Fator_cue, QuemCad_cue FROM ConversaoUnidEspecifica ")
            _listaConvUnidEspec = dataSetConverter.DataTableToList(Of Repositorio.ConversaoUnidEspecificaInfo)(cvUnidadeEspecificaController.GetDataSet.Tables(0))

            ' Lista de conversões de unidades como alternativa
            cvUnidadeController.loadDefaultView(" Select UnidPL_cu, UnidConvertida_cu, Cast(ISNULL(Fator_cu, 1) As Numeric(29,22)) As Fator_cu, QuemCad_cu FROM ConversaoUnid ")
            _listaConvUnid = dataSetConverter.DataTableToList(Of Repositorio.ConversaoUnidInfo)(cvUnidadeController.GetDataSet.Tables(0))
        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the purchase and order and contract quantities of each insumo into a new
    ''' ConsumoInsumoControlado. Conversion to the ABC unit and rounding are left to
    ''' ConverterQtdeConsumoPorListaItemABC.
    ''' </summary>
    <ComVisible(False)>
    Public Function CriarQtdeAlterConvertidaABCListaConsumoInsumoCompra(
        repCurvaABC As Repositorio.CurvaABC,
        listaInsumoCompra As List(Of ControleFisicoMod.Classes.InsumoCompra),
        Optional qtdeCasaDec As Integer = 0
        ) As List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)


        Dim listaConsumoInsumoControlado As List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
        Dim listaConsumirNaConversão As New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
        Dim itemConsumoInsumo As New ControleFisicoMod.Classes.ConsumoInsumoControlado
        Dim calculoConsumoInsumo As New ControleFisicoMod.Classes.CalculoConsumoInsumo


        Try

            ' Popular lista de itens consumo insumos conforme lista de insumos compra

            For Each item In listaInsumoCompra

                ' A fresh instance per iteration is required. Reusing one object would add the
                ' same reference repeatedly, and every entry would end up holding the last
                ' insumo's values.
                itemConsumoInsumo = New ControleFisicoMod.Classes.ConsumoInsumoControlado

                itemConsumoInsumo.CodInsumoIcf = item.CodInsumoCompra
                itemConsumoInsumo.CodInsumoIabc = item.CodInsumoABC
                itemConsumoInsumo.UnidadeInsIcf = item.UnidadeInsCompra
                itemConsumoInsumo.QtdeTotInsEmPedidoIcf = item.QtdeInsEmPedido
                itemConsumoInsumo.QtdeTotInsCompraRealizadaIcf = item.QtdeInsCompraRealizada
                itemConsumoInsumo.QtdeTotInsEmContratoIcf = item.QtdeInsEmContrato
                itemConsumoInsumo.TipoControle = item.TipoControle
                itemConsumoInsumo.OrigemChamada = item.OrigemChamada
                listaConsumirNaConversão.Add(itemConsumoInsumo)

            Next


            ' qtdeCasaDec defaults to 0 and is passed on as the number of decimal places. Only the
            ' ListaConsumoInsumoCompra of the conversion result is returned.
            listaConsumoInsumoControlado = ConverterQtdeConsumoPorListaItemABC(repCurvaABC, listaConsumirNaConversão, qtdeCasaDec).ListaConsumoInsumoCompra

            Return listaConsumoInsumoControlado

        Catch ex As Exception

            Throw

        End Try

    End Function

End Class
