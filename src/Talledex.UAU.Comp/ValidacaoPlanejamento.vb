' Collects planning changes awaiting approval as a list of PlanejamentoModelo entries keyed by
' empresa, obra, insumo, mês, composição, item, contrato and produto, each holding the database
' values read when it was created next to the new ones. One Adicionar path starts from a requested
' total and lets CalcularValores derive a new coefficient or price according to the input's G1G2
' type. Another path takes an explicit coefficient and price and keeps an entry only while it
' differs from the database. A third path feeds that one from a two-dimensional array. All current
' values come from GerPlanejamento queries that first use the default month operator and, in
' CalcularValores, retry with operators 6 and then 4 when the result is zero. Besides the list,
' the class keeps a string of the empresa|obra pairs that were added through the total-based path.
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes


<ComClass()>
Public Class ValidacaoPlanejamento

    ''' <summary>
    ''' Positions in the list that CalcularValores returns. The first three hold the database values
    ''' read before any fallback; the next three hold the adjusted values. The last position holds
    ''' PrecoArredondadoAuxiliar, which is the total that the rounded price reproduces, not the
    ''' requested total.
    ''' </summary>
    Public Enum enumListaValoresIndices
        CoeficienteInicial
        PrecoInicial
        QuantidadeServicoInicial
        CoeficienteAjustado
        PrecoAjustado
        QuantidadeServicoAjustada
        PrecoArredondado
        TotalSolicitadoPLArredondado
    End Enum

    ''' <summary>
    ''' Values of Origem. Geral is 0, the origin the approval queries read as planning
    ''' (Origem_sap = 0), and the value of an Origem never set.
    ''' </summary>
    Public Enum EnOrigem
        Geral = 0
    End Enum
    ''' <summary>
    ''' The coefficient/price overload keeps at most one entry per key. The total-based overload
    ''' appends without a key lookup, so the list can hold equal keys, and the lookups below then
    ''' find the first of them.
    ''' </summary>
    Private _ListaAprovacaoPlanej As New List(Of PlanejamentoModelo)
    ''' <summary>
    ''' Comma-prefixed pairs such as ",1|OB01,2|OB02"; only AddEmpresaObra appends to it.
    ''' </summary>
    Private EmpresaObraValue As String = ""
    Public ReadOnly Property EmpresaObra As String
        Get
            ' The stored string starts with a comma, which Remove drops. Before any pair is
            ' recorded the string is empty and an empty value is returned.
            Return If(EmpresaObraValue.Length > 0, EmpresaObraValue.Remove(0, 1), "")
        End Get
    End Property

#Region "Propriedades"

    Private CotacaoValue As Integer
    Public Property Cotacao As Integer
        Get
            Return CotacaoValue
        End Get
        Set(value As Integer)
            CotacaoValue = value
        End Set
    End Property

    Private FornecedorValue As Integer
    Public Property Fornecedor As Integer
        Get
            Return FornecedorValue
        End Get
        Set(value As Integer)
            FornecedorValue = value
        End Set
    End Property

    Private SimulacaoValue As Integer
    Public Property Simulacao As Integer
        Get
            Return SimulacaoValue
        End Get
        Set(value As Integer)
            SimulacaoValue = value
        End Set
    End Property

    Private ProcessoValue As Integer
    Public Property Processo As Integer
        Get
            Return ProcessoValue
        End Get
        Set(value As Integer)
            ProcessoValue = value
        End Set
    End Property

    Private ParcelaValue As Short
    Public Property Parcela As Short
        Get
            Return ParcelaValue
        End Get
        Set(value As Short)
            ParcelaValue = value
        End Set
    End Property

    Private OrigemValue As Integer
    Public Property Origem As Integer
        Get
            Return OrigemValue
        End Get
        Set(value As Integer)
            OrigemValue = value
        End Set
    End Property

    Private ContratoValue As Integer
    Public Property Contrato As Integer
        Get
            Return ContratoValue
        End Get
        Set(value As Integer)
            ContratoValue = value
        End Set
    End Property


    ''' <summary>
    ''' Always appends a new entry. Its previous values are the database values and its new values
    ''' are derived from totalSolicitadoPL by CalcularValores; the empresa|obra pair is then
    ''' recorded.
    ''' </summary>
    Public Sub Adicionar(empresa As Integer,
                   obra As String,
                   insumoPl As String,
                   mesPl As String,
                   compPl As String,
                   itemPl As String,
                   contratoPl As Integer,
                   produtoPL As Integer, totalSolicitadoPL As Double)

        Try


            Dim newPlanejamento As New PlanejamentoModelo

            newPlanejamento.EmpresaPl = empresa
            newPlanejamento.ObraPl = obra
            newPlanejamento.InsumoPl = insumoPl
            newPlanejamento.MesPl = mesPl
            newPlanejamento.CompPl = compPl
            newPlanejamento.ItemPl = itemPl
            newPlanejamento.ContratoPl = contratoPl
            newPlanejamento.ProdutoPl = produtoPL
            ' Each assignment below reads one fixed position of this eight-element list; the enum
            ' order must match the order of the Add calls in CalcularValores.
            Dim retorno As List(Of Double) = CalcularValores(empresa, obra, insumoPl, mesPl, compPl, itemPl, contratoPl, produtoPL, totalSolicitadoPL)
            newPlanejamento.CoefAnterior = retorno(enumListaValoresIndices.CoeficienteInicial)
            newPlanejamento.PrecoAnterior = retorno(enumListaValoresIndices.PrecoInicial)
            newPlanejamento.QtdeServAnterior = retorno(enumListaValoresIndices.QuantidadeServicoInicial)
            newPlanejamento.QtdeInsumoPL = retorno(enumListaValoresIndices.CoeficienteAjustado)
            newPlanejamento.PrecoInsumoPL = retorno(enumListaValoresIndices.PrecoAjustado)
            newPlanejamento.QuantidadeServPL = retorno(enumListaValoresIndices.QuantidadeServicoAjustada)
            ' The Double is converted to Byte: fractions are rounded, and a value outside 0–255
            ' raises OverflowException.
            newPlanejamento.ControleItemServPL = CType(RetornaTipoControleServico(empresa, obra, produtoPL, contratoPl, itemPl, compPl), Byte)
            newPlanejamento.PrecoInsumoPLArredondado = retorno(enumListaValoresIndices.PrecoArredondado)
            newPlanejamento.TotalSolicitadoPLArredond = retorno(enumListaValoresIndices.TotalSolicitadoPLArredondado)

            ' The Integer empresa is converted to a string for the pair text.
            Me.AddEmpresaObra(empresa, obra)

            _ListaAprovacaoPlanej.Add(newPlanejamento)

        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Appends the pair only if it is absent and returns the raw string, leading comma included,
    ''' unlike the EmpresaObra property.
    ''' </summary>
    Public Function AddEmpresaObra(empresa As String, obra As String) As String

        Try
            ' A trailing comma is added to the stored text so that the last pair can also match,
            ' and the searched text is wrapped in commas so that a pair cannot match inside
            ' another one. For example, ",1|A," is not found in ",11|A,".
            If Not (EmpresaObraValue & ",").Contains("," & empresa & "|" & obra & ",") Then
                EmpresaObraValue &= "," & empresa & "|" & obra
            End If

            Return EmpresaObraValue

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Keeps one entry per key whose coefficient or price differs from the database. A new key
    ''' reads the database values once; a known key is overwritten or dropped.
    ''' </summary>
    Public Sub Adicionar(empresa As Integer,
                    obra As String,
                    insumoPl As String,
                    mesPl As String,
                    compPl As String,
                    itemPl As String,
                    contratoPl As Integer,
                    produtoPL As Integer,
                    coeficiente As Double, preco As Double)

        Try

            ' When the key exists, CoefAnterior and PrecoAnterior stay as read at first insertion,
            ' so later calls compare against those values without querying again.
            Dim indice = RetornarIndiceDaLista(empresa, obra, insumoPl, mesPl, compPl, itemPl, contratoPl, produtoPL)

            If indice < 0 Then

                Dim newPlanejamento As New PlanejamentoModelo

                newPlanejamento.EmpresaPl = empresa
                newPlanejamento.ObraPl = obra
                newPlanejamento.InsumoPl = insumoPl
                newPlanejamento.MesPl = mesPl
                newPlanejamento.CompPl = compPl
                newPlanejamento.ItemPl = itemPl
                newPlanejamento.ContratoPl = contratoPl
                newPlanejamento.ProdutoPl = produtoPL
                newPlanejamento.QtdeInsumoPL = coeficiente
                newPlanejamento.PrecoInsumoPL = preco
                ' Read once with the default operator only, with no 6/4 fallback; the same value
                ' becomes QtdeServAnterior, so quantity never takes part in the change test.
                newPlanejamento.QuantidadeServPL = RetornaQuantidadeServico(empresa, obra, produtoPL, contratoPl, itemPl, compPl, mesPl)
                '' Inicializando Valores Anteriores do Planejamento com os Dados Atuais do Banco
                newPlanejamento.CoefAnterior = RetornaCoeficienteInsumo(empresa, obra, produtoPL, contratoPl, itemPl, compPl, insumoPl, mesPl)
                newPlanejamento.PrecoAnterior = RetornaPrecoInsumo(empresa, obra, produtoPL, contratoPl, itemPl, compPl, insumoPl, mesPl)
                newPlanejamento.QtdeServAnterior = newPlanejamento.QuantidadeServPL
                newPlanejamento.ControleItemServPL = CType(RetornaTipoControleServico(empresa, obra, produtoPL, contratoPl, itemPl, compPl), Byte)

                ''Se os Valores forem diferentes, acrescentar na lista de itens 
                If newPlanejamento.QtdeInsumoPL <> newPlanejamento.CoefAnterior _
                    Or newPlanejamento.PrecoInsumoPL <> newPlanejamento.PrecoAnterior Then

                    ' For example, with database coefficient 2 and price 10, a call with 2 and 12
                    ' appends the entry, while a call with 2 and 10 appends nothing.
                    _ListaAprovacaoPlanej.Add(newPlanejamento)

                End If

            Else

                ' The comparison is against the database values stored for this key. Returning to
                ' the stored coefficient and price takes the entry out of the list.
                If _ListaAprovacaoPlanej(indice).CoefAnterior = coeficiente And _ListaAprovacaoPlanej(indice).PrecoAnterior = preco Then
                    ''retirando da Lista caso o valor seja igual ao Planejado, retornando para o valor de origem
                    Remover(_ListaAprovacaoPlanej(indice))
                Else
                    ''sobrepondo os valores ja existentes
                    _ListaAprovacaoPlanej(indice).QtdeInsumoPL = coeficiente
                    _ListaAprovacaoPlanej(indice).PrecoInsumoPL = preco
                End If

            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' vetVinculos is a two-dimensional array with one column per link. For each column, every
    ''' composition record returned for it goes through the coefficient/price overload with the
    ''' record's coefficient and the column's price.
    ''' </summary>
    Public Sub Adicionar(vetVinculos As Object)


        Try

            Dim objPlanejamento As New GerPlanejamento()
            Dim insumo As New Repositorio.CompIns
            Dim ListaAprovacao As New ValidacaoPlanejamento
            ' The second dimension indexes the links, so the rows 0 to 4 are the fields of one
            ' link.
            For i = 0 To UBound(vetVinculos, 2)
                ' Rows 0 to 3 are passed to the query in their own order.
                insumo = objPlanejamento.ConsultarCompInsPorInsumoEMes(vetVinculos(0, i), vetVinculos(1, i), vetVinculos(2, i), vetVinculos(3, i))
                Do While Not insumo.DefaultView.EOF
                    ' In this call, row 3 goes to insumoPl and row 2 to mesPl, and row 4 becomes
                    ' the price through Decimal. Because vetVinculos is Object, the call is bound
                    ' at run time to the ten-argument overload.
                    Adicionar(vetVinculos(0, i), vetVinculos(1, i), vetVinculos(3, i), vetVinculos(2, i) _
                          , insumo.Comp_cins, insumo.Item_cins, insumo.Contrato_cins, insumo.Prod_cins, insumo.Coef_cins _
                          , Convert.ToDecimal(vetVinculos(4, i)))
                    ' Advancing the view is what ends the loop at EOF.
                    insumo.DefaultView.MoveNext()
                Loop
            Next

        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Propriedade de leitura Lista de Itens de Planejamento
    ''' </summary>
    ''' <value>1.QuantidadeServpl, 2.PrecoAnterior, 3.QtdeServAnterior, 4.QtdeInsumoPL, 5.PrecoInsumoPL, 6.PrecoInsumoPLArredondado, 7.TotalSolicitadoPLArredond</value>
    ''' <returns>1.QuantidadeServpl, 2.PrecoAnterior, 3.QtdeServAnterior, 4.QtdeInsumoPL, 5.PrecoInsumoPL, 6.PrecoInsumoPLArredondado, 7.TotalSolicitadoPLArredond</returns>
    Public Property ListaAprovacaoPlanej As List(Of PlanejamentoModelo)

        Get
            ' Returns the list object itself, so changes made by the caller affect this instance.
            Return _ListaAprovacaoPlanej
        End Get
        Set(value As List(Of PlanejamentoModelo))
            ' Replaces the list that every lookup and Adicionar works on; the empresa|obra string
            ' is not rebuilt.
            _ListaAprovacaoPlanej = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns eight values, in the order of enumListaValoresIndices. For G1G2 inputs, the share of
    ''' the total per service unit is added to the stored coefficient. For other inputs, a unit
    ''' price is derived from the total, rounded up to the configured decimals, and added to the
    ''' stored price. When no input type is found, the adjusted values equal the initial ones.
    ''' </summary>
    Public Function CalcularValores(Empresa As Integer, Obra As String, insumo As String, mes As String, servico As String, item As String, contrato As Integer,
                                    produto As Integer, totalSolicitadoPL As Double) As List(Of Double)

        Try

            Dim objPlanejamento As New GerPlanejamento()
            Dim Retorno As New List(Of Double)
            Dim objInsumos As Repositorio.InsumosInfo = objPlanejamento.ConsultarTipoSi(Empresa, Obra, insumo)
            ' These reads use the default operator. If quantity or coefficient comes back 0 while
            ' the price is positive, the price is taken off the requested total before any
            ' division; for example, a total of 500 with price 20 becomes 480.
            Dim PrecoPl As Double = RetornaPrecoInsumo(Empresa, Obra, produto, contrato, item, servico, insumo, mes)
            Dim CoeficientePl As Double = RetornaCoeficienteInsumo(Empresa, Obra, produto, contrato, item, servico, insumo, mes)
            Dim QtdeServico As Double = RetornaQuantidadeServico(Empresa, Obra, produto, contrato, item, servico, mes)
            ''Caso Qtdeservico esteja zerado e o PL esteja preenchido 

            If (QtdeServico = 0 Or CoeficientePl = 0) And PrecoPl > 0 Then
                ''Remover Preço Planejado do Total Solicitado
                totalSolicitadoPL -= PrecoPl
            End If

            Dim Cd As CasaDecimal
            Dim Arredonda As Boolean = False
            Dim PrecoArredondado As Double
            Dim Multiplicador As Double
            Dim ZeroMultiplicador As String = ""
            Dim PrecoArredondadoAuxiliar As Double = 0

            ' Cd.Preco is the number of decimal places for prices, used both for Math.Round and
            ' for the step size.
            Using ObjConfigUau As New Talledex.UAU.Comp.GerConfiguracoesUAU
                Cd = ObjConfigUau.ObterConfiguracaoDeCasasDecimais
            End Using

            If Cd.Preco > 0 Then
                ' One unit of the last price decimal: with Cd.Preco = 2 the text "0,01" gives
                ' 0.01, and with Cd.Preco = 1 it gives 0.1. The text is parsed with the current
                ' culture's number format.
                Multiplicador = Convert.ToDouble("0," & ZeroMultiplicador.PadLeft(Cd.Preco - 1, "0"c) & "1")
            Else
                Multiplicador = 1
            End If

            PrecoArredondado = 0
            ' Positions 0–2 keep the first reads, before any fallback. Retorno(0) and Retorno(1)
            ' are added later as the base that the derived values increase.
            Retorno.Add(CoeficientePl)
            Retorno.Add(PrecoPl)
            Retorno.Add(QtdeServico)

            ' Without type data nothing below runs, so positions 3–5 repeat the first reads and
            ' positions 6 and 7 are 0.
            If objInsumos IsNot Nothing Then

                If QtdeServico = 0 Then

                    ' Retried with operator 6 and then 4, only while the result is still 0.
                    QtdeServico = RetornaQuantidadeServico(Empresa, Obra, produto, contrato, item, servico, mes, 6)

                    If QtdeServico = 0 Then

                        QtdeServico = RetornaQuantidadeServico(Empresa, Obra, produto, contrato, item, servico, mes, 4)

                    End If

                End If

                ' For a G1G2 input, the coefficient becomes total / quantity plus the stored
                ' coefficient. For example, 500 / 100 + 2 = 7. The rounded price and the auxiliary
                ' total both stay 0.
                If objInsumos.G1G2_ins = 1 Then
                    ''Insumo G1G2
                    If PrecoPl = 0 Then
                        ' The fallback price only fills position 4; it plays no part in the
                        ' coefficient.
                        PrecoPl = RetornaPrecoInsumo(Empresa, Obra, produto, contrato, item, servico, insumo, mes, 6)
                        If PrecoPl = 0 Then
                            PrecoPl = RetornaPrecoInsumo(Empresa, Obra, produto, contrato, item, servico, insumo, mes, 4)
                        End If
                    End If

                    ''Não encontrou o coeficiente para o insumo e DataMovimento 
                    If QtdeServico = 0 Then
                        CoeficientePl = 0
                    Else
                        ''Calcular o Preço conforme DB
                        CoeficientePl = totalSolicitadoPL / QtdeServico
                    End If

                    ''Insumo G1 G2 Não sugere o Preço e sim Coeficiente
                    CoeficientePl = CoeficientePl + Retorno(0)

                Else
                    ''Insumo G3
                    If CoeficientePl = 0 Then
                        ' Coefficient fallback, in the same 6-then-4 order as the quantity.
                        CoeficientePl = RetornaCoeficienteInsumo(Empresa, Obra, produto, contrato, item, servico, insumo, mes, 6)
                        If CoeficientePl = 0 Then
                            CoeficientePl = RetornaCoeficienteInsumo(Empresa, Obra, produto, contrato, item, servico, insumo, mes, 4)
                        End If
                    End If

                    ''Não encontrou o preço para o insumo e DataMovimento
                    If QtdeServico = 0 Or CoeficientePl = 0 Then
                        ' With no division possible, adding Retorno(1) below leaves both the
                        ' adjusted price and the rounded price equal to the stored price, and the
                        ' auxiliary total stays 0.
                        PrecoPl = 0
                    Else
                        ' The unit price that makes price × coefficient × quantity equal the
                        ' total.
                        PrecoPl = totalSolicitadoPL / QtdeServico / CoeficientePl
                        ' Math.Round uses banker's rounding by default, so this value can fall
                        ' below or above the raw price.
                        PrecoArredondado = Math.Round(totalSolicitadoPL / QtdeServico / CoeficientePl, Cd.Preco)

                        ' Rounded down, so the price grows one step at a time until the product
                        ' reaches the total. For example, total 100, quantity 3, coefficient 1 and
                        ' 2 decimals give a raw 33.333…, which rounds to 33.33 (product 99.99) and
                        ' is stepped to 33.34 (product about 100.02).
                        If PrecoPl > PrecoArredondado Then
                            While Not Arredonda
                                PrecoArredondadoAuxiliar = PrecoArredondado * CoeficientePl * QtdeServico
                                If PrecoArredondadoAuxiliar >= totalSolicitadoPL Then
                                    Arredonda = True
                                Else
                                    ' Each pass adds one unit of the last decimal, from
                                    ' Multiplicador.
                                    PrecoArredondado += Multiplicador
                                End If
                            End While

                        ElseIf PrecoPl < PrecoArredondado Then
                            ' Rounded up already, so the auxiliary total is the product, slightly
                            ' above the requested total.
                            PrecoArredondadoAuxiliar = PrecoArredondado * CoeficientePl * QtdeServico
                        Else
                            ' The rounded value equals the raw one, so the requested total is
                            ' reproduced exactly.
                            PrecoArredondadoAuxiliar = totalSolicitadoPL
                        End If

                    End If

                    ''Insumo G3 Sugere Valores.
                    PrecoPl = PrecoPl + Retorno(1)
                    ' The stored price is added to both the raw and the rounded price, but not to
                    ' the auxiliary total.
                    PrecoArredondado += Retorno(1)

                End If

            End If

            ' Positions 3–7, which hold the adjusted values, the rounded price and the total the
            ' rounded price yields.
            Retorno.Add(CoeficientePl)
            Retorno.Add(PrecoPl)
            Retorno.Add(QtdeServico)
            Retorno.Add(PrecoArredondado)
            Retorno.Add(PrecoArredondadoAuxiliar)

            Return Retorno

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Price of the composition input for the month. The operator defaults to 1, and callers pass 6
    ''' or 4 when retrying; the result is 0 when no record exists.
    ''' </summary>
    Public Function RetornaPrecoInsumo(Empresa As Integer,
                                       Obra As String,
                                       Produto As Integer,
                                       Contrato As Integer,
                                       Item As String,
                                       Servico As String,
                                       Insumo As String,
                                       Mes As String,
                                       Optional operadorMes As DAL.WhereParameter.Operand = 1) As Double
        Try

            Dim objPlanejamento As New GerPlanejamento()
            ' The two Boolean flags are the reverse of those in RetornaCoeficienteInsumo, which
            ' makes the same query.
            Dim Insumos As Repositorio.CompIns = objPlanejamento.ConsultarCoefPrecoCompIns(Empresa, Obra, Produto, Contrato, Item, Servico, Insumo, Mes, operadorMes, True, False)

            ''Caso não encontre insumo no mês é setado atribuído 0 para os valores
            If Insumos.DefaultView.RecordCount = 0 Then

                Return 0

            Else

                ' Reads the price from the view's current record.
                Return Insumos.GetInfoData.Preco_cins

            End If

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Coefficient version of RetornaPrecoInsumo, with the same operator default and the same 0 on
    ''' no record.
    ''' </summary>
    Public Function RetornaCoeficienteInsumo(Empresa As Integer,
                                             Obra As String,
                                             Produto As Integer,
                                             Contrato As Integer,
                                             Item As String,
                                             Servico As String,
                                             Insumo As String,
                                             Mes As String,
                                             Optional operadorMes As DAL.WhereParameter.Operand = 1) As Double

        Try

            Dim objPlanejamento As New GerPlanejamento()
            Dim Insumos As Repositorio.CompIns = objPlanejamento.ConsultarCoefPrecoCompIns(Empresa, Obra, Produto, Contrato, Item, Servico, Insumo, Mes, operadorMes, False, True)

            ''Caso não encontre insumo no mês é setado atribuído 0 para os valores
            If Insumos.DefaultView.RecordCount = 0 Then

                Return 0

            Else

                Return Insumos.GetInfoData.Coef_cins

            End If

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Control type of the planned service item, 0 when the record is missing or its column is
    ''' null. It is returned as Double, and the callers convert it to Byte.
    ''' </summary>
    Public Function RetornaTipoControleServico(Empresa As Integer,
                                               Obra As String,
                                               Produto As Integer,
                                               Contrato As Integer,
                                               Item As String,
                                               Servico As String) As Double

        Try

            Dim objPlanejamento As New GerPlanejamento()
            Dim PlanTotal As Repositorio.PlanTotalInfo = objPlanejamento.ConsultarPlanTotalPorChave(Empresa, Obra, Item, Servico, Produto, Contrato)

            '' Não encontra registro
            If PlanTotal Is Nothing Then
                Return 0
            End If

            ' The null check comes before the typed property is read.
            If PlanTotal.IsColumnNull("TipoControle_plt") Then
                Return 0
            Else
                Return PlanTotal.TipoControle_plt
            End If

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Service quantity for the month, 0 when there is no record; CalcularValores retries it with
    ''' operators 6 and 4.
    ''' </summary>
    Private Function RetornaQuantidadeServico(Empresa As Integer,
                                              Obra As String,
                                              Produto As Integer,
                                              Contrato As Integer,
                                              Item As String,
                                              Servico As String,
                                              Mes As String,
                                              Optional operadorMes As DAL.WhereParameter.Operand = 1) As Double

        Try

            Dim objPlanejamento As New GerPlanejamento()
            Dim PlanServ As Repositorio.PlanServInfo = objPlanejamento.ConsultarQuantidadeServico(Empresa, Obra, Produto, Contrato, Item, Servico, Mes, operadorMes)

            '' Não encontra registro
            If PlanServ Is Nothing Then
                Return 0
            End If

            Return PlanServ.Qdade_pls

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Empties the list in place; the recorded empresa|obra pairs are left as they are.
    ''' </summary>
    Public Sub LimparLista()
        Try

            _ListaAprovacaoPlanej.Clear()

        Catch ex As Exception
            Throw

        End Try

    End Sub


#End Region


#Region "Métodos Auxiliares"

    ''' <summary>
    ''' List.Remove drops the first element equal to the argument and leaves the list unchanged when
    ''' nothing matches.
    ''' </summary>
    Public Sub Remover(lstPl As PlanejamentoModelo)
        Try

            _ListaAprovacaoPlanej.Remove(lstPl)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Finds the first entry with the full eight-field key, or returns Nothing.
    ''' </summary>
    Public Function ConsultarListaPorChave(empresa As Integer,
                          obra As String,
                          insumoPl As String,
                          mesPl As String,
                          compPl As String,
                          itemPl As String,
                          contratoPl As Integer,
                          produtoPL As Integer) As PlanejamentoModelo
        Try

            Dim Index = _ListaAprovacaoPlanej.FindIndex(Function(x) x.EmpresaPl = empresa _
            And x.ObraPl = obra _
            And x.InsumoPl = insumoPl _
            And x.MesPl = mesPl _
            And x.CompPl = compPl _
            And x.ItemPl = itemPl _
            And x.ContratoPl = contratoPl _
            And x.ProdutoPl = produtoPL)

            If Index <> -1 Then
                Return _ListaAprovacaoPlanej(Index)
            End If

            Return Nothing

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same key without the month, so this is True if the input is in the list for any month.
    ''' </summary>
    Public Function InsumoAdicionado(empresa As Integer,
                          obra As String,
                          insumoPl As String,
                          compPl As String,
                          itemPl As String,
                          contratoPl As Integer,
                          produtoPL As Integer) As Boolean
        Try

            Dim Index = _ListaAprovacaoPlanej.FindIndex(Function(x) x.EmpresaPl = empresa _
            And x.ObraPl = obra _
            And x.InsumoPl = insumoPl _
            And x.CompPl = compPl _
            And x.ItemPl = itemPl _
            And x.ContratoPl = contratoPl _
            And x.ProdutoPl = produtoPL)

            If Index <> -1 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Index of the first entry with the full key, or -1; the coefficient/price overload branches
    ''' on the -1.
    ''' </summary>
    Public Function RetornarIndiceDaLista(empresa As Integer,
                          obra As String,
                          insumoPl As String,
                          mesPl As String,
                          compPl As String,
                          itemPl As String,
                          contratoPl As Integer,
                          produtoPL As Integer) As Integer
        Try

            Return _ListaAprovacaoPlanej.FindIndex(Function(x) x.EmpresaPl = empresa _
            And x.ObraPl = obra _
            And x.InsumoPl = insumoPl _
            And x.MesPl = mesPl _
            And x.CompPl = compPl _
            And x.ItemPl = itemPl _
            And x.ContratoPl = contratoPl _
            And x.ProdutoPl = produtoPL)


        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function Contador() As Integer
        Return _ListaAprovacaoPlanej.Count
    End Function

    ''' <summary>
    ''' Counts the entries where any one of service quantity, coefficient or price is 0. An entry
    ''' with quantity 5, coefficient 0 and price 10 counts once.
    ''' </summary>
    Public Function ContarTotalItensZero() As Integer
        Try
            Return _ListaAprovacaoPlanej.Where(Function(x) x.QuantidadeServPL = 0 Or x.QtdeInsumoPL = 0 Or x.PrecoInsumoPL = 0).Count
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
