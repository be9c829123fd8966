' Calculates the discounts and additions of a contract measurement and writes them back to the
' measurement record. PrepararAmbiente must run first, either directly or through the two-argument
' constructor. It creates the calculation environment and the discount manager, and sets the table
' names that every query and update uses. The main routine picks a path from the measurement
' status. It builds per-item subtotals net of linked advances and exempt discounts, adds each
' item's addition, and passes the items to GerDescontosContrato. It then stores the totals and
' exposes them through read-only properties. The Recordset overload only collects rows and hands
' them to CalcularDescontosEAcrescimosPorListaMedicao.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.Dal.Interfaces.Vendas
Imports Talledex.UAU.Obras.Contrato
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Repositorio
Imports AcrescimoMedicao = Talledex.UAU.Obras.Contrato.AcrescimoMedicao
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers

<ComClass()>
Partial Public Class MedicaoContrato
    Implements IDisposable

    Private cacheValorAtualVetor As New Dictionary(Of String, Double)

    Private _ContratosValoresMedidos As New Dictionary(Of String, ContratoValorMedido)

    Private valoresMedidosContratos As New Dictionary(Of String, Double)
    Private valoresSaldoReajustadoContratos As New Dictionary(Of String, Double)
    Private valoresTotalContasPagasPorContratos As New Dictionary(Of String, Double)
    Private valoresTotalContasAPagarPorContratos As New Dictionary(Of String, Double)

    Private valoresMedidosPorContrato As New Dictionary(Of String, Double)
    Private valoresSaldoReajustadoPorContrato As New Dictionary(Of String, Double)
    Private valoresTotalContasPagasPorContrato As New Dictionary(Of String, Double)
    Private valoresTotalContasAPagarPorContrato As New Dictionary(Of String, Double)
    Private contador As Integer
    Private iterator As Integer
    Private factor As Integer

    Private _cacheDadosContratoMedicao As New Dictionary(Of String, DadosContratoMedicao)
    Private _permitirExcederPorItemMedicao As Boolean
    Private gerMedicao As New GerMedicao(CType(Nothing, Repositorio.ConfigGerais))
    Private _flagMedAprovada As Boolean
    ''' <summary>
    ''' Sets the format string that Format uses when rounding item subtotals and the total discount;
    ''' PrepararAmbiente overwrites it.
    ''' </summary>
    Public WriteOnly Property formatoPreco As String
        Set(ByVal value As String)
            Me._formatoPreco = value
        End Set
    End Property
    Private _valorIndiceReajuste As Double
    Private _totalAcrescimo As Double
    Private _totalDesconto As Double
    Private _totalDescontoNormal As Double
    Private _totalDescontoVinculado As Double
    Private _listaAdiantamentosItem As New List(Of AdContSiMedInfo)
    Private _listaAdiantamentos As New List(Of VincAdiantMedicaoInfo)
    Private _listaDescontosMedicao As ListaDescontosMedicao
    ''' <summary>
    ''' Each calculation replaces this with an empty list at the start, and then with the discount
    ''' manager's list once discounts have been computed.
    ''' </summary>
    Public ReadOnly Property ListaDescontosMedicao As ListaDescontosMedicao
        Get
            Return Me._listaDescontosMedicao
        End Get
    End Property
    Private _datasDeReajuste As New Dictionary(Of String, String)

    Private Const SituacaoContratoUltimaMedicao As String = "WSituacaoContratoUltMed"
    ''' <summary>
    ''' These names stay empty until PrepararAmbiente runs, so any SQL built before that has no
    ''' table name.
    ''' </summary>
    Private _vincAdiantMedicao As String = ""
    Private _itensMedicao As String = ""
    Private _descMedicao As String = ""
    Private _formatoPreco As String
    Private ambienteCalc As AmbienteCalcVendas
    Private calcParcela As RotinasCalcParcela

    Private gerDescMed As GerDescontosContrato
    Private _EventosAcoesValue As New Eventos.ObrasEventos
    Private disposedValue As Boolean
    Private _statusAtualizado As Integer

    Public ReadOnly Property ValorIndiceReajuste As Double
        Get
            Return Me._valorIndiceReajuste
        End Get
    End Property
    Public ReadOnly Property TotalAcrescimo As Double
        Get
            Return Me._totalAcrescimo
        End Get
    End Property
    Public ReadOnly Property TotalDesconto As Double
        Get
            Return Me._totalDesconto
        End Get
    End Property

    Public ReadOnly Property TotalDescontoNormal As Double
        Get
            Return Me._totalDescontoNormal
        End Get
    End Property

    Public ReadOnly Property TotalDescontoVinculado As Double
        Get
            Return Me._totalDescontoVinculado
        End Get
    End Property

    ''' <summary>
    ''' When set, the calculation treats the measurement as approved, just like status 1: stored
    ''' totals are reused if already calculated, and CalcAprov_med is set after recalculating.
    ''' </summary>
    Public WriteOnly Property FlagMedAprovada As Boolean
        Set(ByVal value As Boolean)
            Me._flagMedAprovada = value
        End Set
    End Property

    Public ReadOnly Property StatusAtualizado As Integer
        Get
            Return Me._statusAtualizado
        End Get
    End Property

    Public ReadOnly Property EventosAcoesValue As Eventos.ObrasEventos
        Get
            Return Me._EventosAcoesValue
        End Get
    End Property

    Public Sub New(ByVal usaTemporaria As Boolean, ByVal formatoPreco As String)
        Try

            PrepararAmbiente(usaTemporaria, formatoPreco)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the object unprepared, with a Nothing discount manager and empty table names, so
    ''' PrepararAmbiente must be called before any calculation.
    ''' </summary>
    Public Sub New()
        ' Do nothing.
    End Sub

    Public Sub PrepararAmbiente(usaTemporaria As Boolean, formatoPreco As String, Optional flagMedAprovada As Boolean = False)
        Try
            Me.ambienteCalc = New AmbienteCalcVendas()
            calcParcela = ambienteCalc.GetNewRotinasCalculoParcelas()

            gerDescMed = New GerDescontosContrato()


            ' Temporary tables let the same calculation read and write the session's working
            ' copies instead of the permanent tables.
            If usaTemporaria Then
                Me._vincAdiantMedicao = "#vincadiantmedicao_tmp"
                Me._itensMedicao = "#itensmedicao_tmp"
                Me._descMedicao = "#descmedicao_tmp"
            Else
                Me._vincAdiantMedicao = "VincAdiantMedicao"
                Me._itensMedicao = "ItensMedicao"
                Me._descMedicao = "DescMedicao"
            End If

            _formatoPreco = formatoPreco
            ' The flag defaults to False, so preparing again clears a flag set earlier through
            ' FlagMedAprovada.
            _flagMedAprovada = flagMedAprovada

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Método usado para verifica se possui alguma medicao do contrato que esta aprovada e não possuiu desconto
    ''' do tipo MEDICAO, foi extraido do FrmDescontosMedicao.vb
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <remarks></remarks>
    Public Sub VerificaECorrigeMedicaoAprovSemDescMedicao(empresa As Short, contrato As Integer)
        Dim rs As New Medicoes
        ' A separate instance is used, so the totals and lists of this object are not touched by
        ' the correction.
        Dim medicaoContrato As New MedicaoContrato()

        Try
            ' Selects approved measurements (status 1) whose calculation has not been stored yet
            ' (CalcAprov_med = 0).
            rs.loadDefaultView(String.Format("SELECT * 
                                    FROM Medicoes 
                                   WHERE Empresa_med = {0} 
                                     AND Contrato_med = {1} 
                                     AND Status_med = 1 
                                     AND CalcAprov_med = 0 ", empresa, contrato))

            If rs.RowCount <> 0 Then
                Dim formatarUtil As New FormatarUtil()
                ' Uses the permanent tables and a two-decimal price format.
                medicaoContrato.PrepararAmbiente(False, formatarUtil.FormatarCasasDecPreco(2))
                medicaoContrato.CalcularDescontosEAcrescimos(rs.DefaultView)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads the recordset up to EOF, leaving it there. Contrato_med goes through SeparaCodigo
    ''' before it is stored. An empty recordset returns True without calculating, and failures are
    ''' rethrown.
    ''' </summary>
    Public Function CalcularDescontosEAcrescimos(ByVal rs As Recordset) As Boolean
        Try
            Dim contador As Integer

            Dim medicoes As New List(Of MedicoesInfo)
            While Not rs.EOF
                medicoes.Add(New MedicoesInfo() With {
                             .Empresa_med = rs("Empresa_med").Value,
                             .Contrato_med = MetodosGerais.SeparaCodigo(CStr(rs("Contrato_med").Value), ""),
                             .Cod_med = rs("Cod_med").Value,
                             .Status_med = rs("Status_med").Value
                             })
                contador += 1
                rs.MoveNext()
            End While

            If medicoes.Count = 0 Then Return True

            Me.CalcularDescontosEAcrescimosPorListaMedicao(medicoes)
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the total discount of the measurement. It returns the stored Desc_med for an
    ''' approved measurement that has already been calculated, and 0 when only the discount list is
    ''' wanted.
    ''' </summary>
    Public Function CalcularDescontosEAcrescimos(ByVal empresa As Short,
                                        ByVal contrato As Integer,
                                        ByVal medicao As Integer,
                                        ByVal statusMedicao As Byte,
                                        Optional ByVal insItemMed As String = "",
                                        Optional ByVal semDescMed As Boolean = False,
                                        Optional apenasRetornarListaDescontos As Boolean = False,
                                        Optional ByVal numItemCont As Integer = 0) As Double

        Dim listaItens As New ListaItensMedicao
        Dim sqlEntity As New SqlClientEntity
        Dim itens As List(Of ItemContrato)
        Dim gerMedicao As New GerMedicao
        Dim comandosSql As New ComandosSQLNoQuery
        Dim dadosContrato As New DadosContratoMedicao

        _valorIndiceReajuste = 0
        _totalAcrescimo = 0
        _totalDesconto = 0
        _totalDescontoVinculado = 0
        _listaDescontosMedicao = New ListaDescontosMedicao

        Me.LimparListaDeAdiantamentos()

        Helpers.Sistema.UAUInfra.UAULogger.LogInformation(String.Format("Iniciando calculo desconto e acréscimo, contrato: {0} medição: {1}", contrato, medicao))

        Try
            ' A measured measurement (status 2) with a zero value is handled as approved, so it is
            ' recalculated instead of reading measured totals.
            If statusMedicao = 2 AndAlso Me.medicaoZerada(empresa, contrato, medicao, False) Then statusMedicao = 1


            ' This record is loaded once, changed along the way and saved at the end through
            ' AtualizarMedicao.
            Dim medInfo = CType(gerMedicao.ConsultarMedicaoPorChave(empresa, contrato, medicao), Repositorio.Medicoes).GetInfoData
            Dim rs As Medicoes
            If {0, 1, 4}.Contains(statusMedicao) Then
                rs = New Medicoes

                Dim valorMedicao As Double
                If Not medInfo.IsColumnNull("Valor_med") Then valorMedicao = medInfo.Valor_med

                dadosContrato = Me.ObterDadosContratoMedicao(empresa, contrato)

                ' An approved measurement with a stored calculation returns its saved totals
                ' without recalculating.
                If (_flagMedAprovada Or statusMedicao = 1) And medInfo.CalcAprov_med Then
                    _totalDescontoVinculado = medInfo.DescVinc_med
                    _totalDesconto = medInfo.Desc_med
                    _totalAcrescimo = medInfo.Acres_med
                    _totalDescontoNormal = Me.retornarValDescMedicao(empresa, contrato, medicao)(1)
                    Return medInfo.Desc_med
                End If

                rs.loadDefaultView($"Select COUNT(*) As TotalReg FROM ItensContSI WHERE Empresa_itsi = {empresa} And Contrato_itsi = {contrato}")

                ' Any row in ItensContSI switches advance handling from proportional across the
                ' measurement to per item.
                Dim usaEscala As Boolean = rs.GetColumn("TotalReg") > 0

                Dim vincAdiantMed As Double
                rs.loadDefaultView($"Select ISNULL(CAST(SUM(Valor_AdMed) As NUMERIC(18, 2)), 0) As VincAdMed 
                                             FROM  {_vincAdiantMedicao}
                                            INNER JOIN AdiantamentoContrato 
                                               ON Empresa_AdMed = Empresa_AdCont
                                              AND Contrato_AdMed = Contrato_AdCont
                                              AND NumAdiant_AdMed = Num_AdCont
                                            WHERE Empresa_AdMed =  {empresa} 
                                              AND Contrato_AdMed =  {contrato}
                                              AND CodMed_AdMed =  {medicao}
                                              AND CalcDesc_AdCont = 1")

                Dim adiantamentoMedido As Double
                ' Without the per-item scheme, the linked advances are later spread over items in
                ' proportion. With it, the same sum only reduces the base used to share exempt
                ' discounts.
                If Not usaEscala AndAlso rs.RowCount > 0 Then
                    vincAdiantMed = rs.GetColumn("VincAdMed")
                ElseIf rs.RowCount > 0 Then
                    adiantamentoMedido = rs.GetColumn("VincAdMed")
                End If

                Dim descIsento As Double

                'Total descontos(calcdesc = 1)
                rs.loadDefaultView($"SELECT ISNULL(SUM(CASE WHEN CalcDesc_DescM = 1 THEN Valor_DescM ELSE 0 END), 0) AS DescMedCalcDesc 
                                             FROM {_descMedicao}
                                            WHERE Empresa_DescM = {empresa}
                                              AND Contrato_DescM = {contrato}
                                              AND CodMed_DescM = {medicao}
                                              AND ISNULL(Tipo_DescM, 0) <> 2 ")

                If rs.GetColumn("DescMedCalcDesc") <> 0 Then descIsento = rs.GetColumn("DescMedCalcDesc")

                rs.loadDefaultView(RetornarSqlDadosItensContrato(empresa, contrato, medicao, Me._itensMedicao, insItemMed, numItemCont))
                ' CInt and CBool here throw if a row has a null item number or service/material
                ' flag.
                itens = (From item In rs.GetDataSet.Tables(0).AsEnumerable()
                        Select New ItemContrato With {
                    .insumo = item.Item("Ins_Item"),
                    .item = CInt(item.Item("Item_Itens")),
                    .tipoServicoMaterial = CBool(item.Item("TipoServMat_Itens")),
                    .reajuste = item.Item("Reaj_Itens"),
                    .subTotal = item.Item("SubTotal"),
                    .valorDeducaoBaseIss = item.Item("ValDeducaoBaseISS_Item"),
                    .valorDeducaoBaseInss = item.Item("ValDeducaoBaseINSS_Item")
                }).ToList()

                Dim rsSaldo = rs.LoadSqlRecordset(Me.RetornarSqlSaldoPorItemDeAdiant(empresa, contrato, medicao, "", "", True, False))

                For Each itemContrato In itens
                    Dim acrescimoContrato As Double = 0

                    ' Per item, the advance restarts at zero and sums VincNessaMedicao over the
                    ' saldo rows for that item and input. Clearing the filter afterwards lets the
                    ' next item filter the full set again.
                    If usaEscala Then
                        vincAdiantMed = 0
                        If Not rsSaldo.EOF Then
                            rsSaldo.Filter = String.Format("ItemContrato_AdSiMed = {0} AND InsMed__AdSiMed = '{1}'", itemContrato.item, itemContrato.insumo)
                        End If

                        While Not rsSaldo.EOF
                            vincAdiantMed += Double.Parse(rsSaldo.Fields("VincNessaMedicao").Value)

                            rsSaldo.MoveNext()
                        End While

                        rsSaldo.Filter = ""

                    End If

                    ' The measurement's readjustment date is passed, or an empty string when it is
                    ' null.
                    acrescimoContrato = Me.RetornarValorAcrescimoContrato(
                            itemContrato,
                            empresa,
                            contrato,
                            dadosContrato.obra,
                            If(medInfo.IsColumnNull("DataReajuste_med"), "", medInfo.DataReajuste_med),
                            True,
                            "",
                            0
                        )


                    ' Under the per-item scheme the item's own linked advance is subtracted
                    ' directly; otherwise nothing is subtracted here.
                    Dim subTotal As Double = itemContrato.subTotal - If(usaEscala, vincAdiantMed, 0)

                    Dim percVincAdiant As Double

                    ' Item share of the measurement, e.g. subtotal 1000 of a 4000 measurement
                    ' gives 0.25; it stays 0 when the measurement value is 0.
                    If valorMedicao <> 0 Then
                        percVincAdiant = (subTotal * 100 / valorMedicao) / 100
                    End If

                    ' Spreads the measurement-wide advance by that share, e.g. 400 × 0.25 = 100,
                    ' leaving 900.
                    If vincAdiantMed <> 0 And Not usaEscala Then
                        subTotal = Format(subTotal - Double.Parse(vincAdiantMed * percVincAdiant), _formatoPreco)
                    End If

                    Dim percDeducao As Double
                    ' Exempt discounts are shared only for a non-zero measurement value.
                    If CBool(valorMedicao) Then
                        If usaEscala And descIsento > 0 Then
                            ' Per-item scheme example: exempt 200, subtotal 900, measurement 4000
                            ' with advance 1000 gives 200 × 900 / 3000 = 60, leaving 840.
                            percDeducao = descIsento * (subTotal / (valorMedicao - adiantamentoMedido))
                            subTotal = Format(subTotal - Double.Parse(percDeducao), _formatoPreco)
                        ElseIf descIsento > 0 Then
                            ' Here the share uses the item's original subtotal, e.g. 200 × 1000 /
                            ' 4000 = 50; this result is not rounded with the price format.
                            subTotal = subTotal - (descIsento * (Double.Parse(itemContrato.subTotal) * 100 / valorMedicao / 100))
                        End If
                    End If

                    ' The addition is added after all deductions, so the discount calculation sees
                    ' the net value plus the addition.
                    subTotal = subTotal + acrescimoContrato

                    ' Uses the measurement's supplier, falling back to the contract supplier when
                    ' CodPes_med is empty.
                    Dim itemCodPes As Integer = If(IsNothing(medInfo.GetValueColumn("CodPes_med")), dadosContrato.fornecedor, medInfo.CodPes_med)

                    listaItens.Adicionar(empresa, contrato, medicao, itemContrato.insumo, subTotal, vincAdiantMed, acrescimoContrato, itemCodPes, Not itemContrato.tipoServicoMaterial AndAlso dadosContrato.contratoAtual, itemContrato.item, itemContrato.valorDeducaoBaseIss, itemContrato.valorDeducaoBaseInss)

                    _totalAcrescimo += acrescimoContrato

                    ' Queues the item's addition into Reaj_item only for a measurement not yet
                    ' calculated and not measured. The value is written with Str, and quotes in
                    ' the input code are doubled.
                    If statusMedicao <> 2 And medInfo.CalcAprov_med = 0 Then
                        comandosSql.AdicionarComando($"UPDATE {_itensMedicao} SET Reaj_item = {Str(acrescimoContrato)} 
                                                  WHERE Empresa_Item = {empresa} AND Contrato_Item = {contrato} AND CodMed_Item = {medicao} 
                                                  AND Ins_Item = '{Replace(itemContrato.insumo, "'", "''")}' AND ItensCont_Item = '{itemContrato.item}'")

                    End If
                Next

                ' All queued updates run together here, before the discount-list-only early
                ' return.
                comandosSql.ExecutarComandos("DescMedicao", True, Nothing)


                ' Rounds the total discount to the price format through Format and Double.Parse;
                ' with no items it stays 0.
                If listaItens.Itens.Count Then _totalDesconto = Format(Double.Parse(Me.gerDescMed.CalcularDescontosContratoPorMedicao(listaItens)), _formatoPreco)

                _listaDescontosMedicao = Me.gerDescMed.listaDesc

                ' Returning here leaves the Reaj_item updates already executed, but skips saving
                ' the discounts and the measurement record.
                If apenasRetornarListaDescontos Then
                    Return 0
                End If

                Me.AtualizarDescontosMedicao(itens, empresa, contrato, medicao, _itensMedicao, statusMedicao, False)


                If _flagMedAprovada Or statusMedicao = 1 Then
                    medInfo.Acres_med = _totalAcrescimo
                    ' Marking CalcAprov_med makes the next call for this approved measurement take
                    ' the early return with stored totals.
                    medInfo.CalcAprov_med = True
                End If

                rs.loadDefaultView($"SELECT ISNULL(SUM(Valor_AdMed), 0) as ValorAd FROM {_vincAdiantMedicao} WHERE Empresa_AdMed = {empresa} AND Contrato_AdMed = {contrato} AND CodMed_AdMed = {medicao}")
                ' The linked total keeps only the contract discounts. The full total then adds
                ' every advance linked to the measurement, e.g. 300 of discounts plus 400 of
                ' advances gives 300 and 700.
                _totalDescontoVinculado = _totalDesconto
                _totalDesconto += Double.Parse(rs.GetColumn("ValorAd"))
            ElseIf statusMedicao = 2 Then

                ' A measured measurement takes its totals from the already measured values instead
                ' of recalculating per item.
                _totalDesconto = Me.retornarDescontoMedicaoMedida(empresa, contrato, medicao, True)
                _totalAcrescimo = Me.retornarAcrescimoMedicaoMedida(empresa, contrato, medicao)
            End If

            medInfo.Desc_med = _totalDesconto
            medInfo.DescVinc_med = _totalDescontoVinculado

            _totalDescontoNormal = Me.retornarValDescMedicao(empresa, contrato, medicao)(1)
            ' An already calculated approved measurement keeps its stored addition, unless it is
            ' measured.
            If medInfo.CalcAprov_med = 0 Or statusMedicao = 2 Then medInfo.Acres_med = _totalAcrescimo
            gerMedicao.AtualizarMedicao(medInfo)

            ' Only statuses other than measured record the excess against the contract.
            If Not statusMedicao = 2 Then
                Me.GravarExcedenteMedicao(empresa, contrato, medicao, _totalAcrescimo, statusMedicao)
            End If

            Helpers.Sistema.UAUInfra.UAULogger.LogInformation(String.Format("Finalizando calculo desconto e acréscimo, contrato: {0} medição: {1}", contrato, medicao))

            Return _totalDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
