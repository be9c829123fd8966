Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' Exposed to COM through ComClass. The recording methods read lists that the generation methods
''' filled on the same instance, so both must run on one object.
''' </summary>
<ComClass()>
Public Class CalculosViabilidade

    Private gerCenario As New GerCenarioViabilidade
    Private gerTVenc As New GerTipoVencimento
    Private gerModVenda As New GerModeloVenda

#Region "Permutas"

    ''' <summary>
    ''' Gera as viabilidades de permuta do setor de viabilidade
    ''' </summary>
    ''' <param name="oSetViab">Contém informação de qual set de viabilidade está sendo usada</param>
    ''' <remarks>Corresponde ao antigo método de permuta da function de ValoresBasicosViabilidade.asp</remarks>
    Public Sub GravarValoresPermuta(ByVal oSetViab As SetViabilidadeInfo, Optional ByRef comTrans As Boolean = False)
        Dim oTransaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            Dim listaBlocos As New List(Of Integer)
            Dim listaValores As List(Of ValorPermuta)
            Dim listaPeriodoAux As New List(Of PeriodoSetInfo)
            Dim resultado As New ResultadoExecucao
            ' Without a permuta category, the method leaves before any transaction begins or
            ' anything is cleared.
            If oSetViab.IsColumnNull("CategPermuta_Set") Then Exit Sub
            If comTrans Then oTransaction.BeginTransaction()
            listaBlocos = gerCenario.RetornaListaBlocos(oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set,
                                                        oSetViab.Num_Set, 0)

            If listaBlocos.Count > 0 Then
                ' The list is sorted so that First is the lowest block number; every permuta entry
                ' is written under that one block.
                listaBlocos.Sort()

                'Primeiro eu deleto os valores do set na categoria de permuta anterior
                gerCenario.LimpaValoresPeriodoPorCategoria(oSetViab.CategPermuta_Set)

                listaValores = BuscaBaseCalculoPermuta(oSetViab)
                listaPeriodoAux.AddRange(RetornarListaPeriodosSetPermuta(oSetViab, listaValores, listaBlocos.First))

                If listaPeriodoAux.Count > 0 Then
                    For Each oPeriodoAux In listaPeriodoAux
                        ' resultado keeps only the last write's outcome, and that alone decides
                        ' commit or rollback below.
                        resultado = gerCenario.GravarValorPeriodoSet(oPeriodoAux)
                    Next
                End If

                If comTrans Then
                    If resultado.Sucesso Then
                        oTransaction.CommitTransaction()
                    Else
                        oTransaction.RollbackTransaction()
                    End If
                End If

            End If
        Catch ex As Exception
            If comTrans Then oTransaction.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Busca a base de cálculo que vai servir de base para o cálculo das permutas de obra.
    ''' </summary>
    ''' <param name="oSetViab">Contém informação de qual set de viabilidade está sendo usada</param>
    ''' <returns>Retorna uma coleção de valores que serão base para o cálculo das permultas.</returns>
    ''' <remarks>Corresponde ao antigo querem da function GeraPermuta da ValoresBasicosViabilidade.asp</remarks>
    Private Function BuscaBaseCalculoPermuta(ByVal oSetViab As SetViabilidadeInfo, Optional ByVal numBloco As Integer = 0) As List(Of ValorPermuta)

        Try
            Dim listaValores As New List(Of ValorPermuta)

            ' Base codes are 1 for sales speed, 0 for categories and 2 for revenue. Any other
            ' value yields an empty base.
            If oSetViab.BasCalcPermuta_Set = 1 Then
                'Aqui vai ser algumas regras
                listaValores = RetornaValoresPorVGV(oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, oSetViab.Num_Set, numBloco)
            ElseIf oSetViab.BasCalcPermuta_Set = 0 Then
                'Se for categoria é mais facil
                listaValores = RetornaValoresPorCategsPermuta(oSetViab.Emp_Set, oSetViab.CodEmpree_Set,
                                                                oSetViab.NumContEmpree_Set, oSetViab.Num_Set, numBloco)
            ElseIf oSetViab.BasCalcPermuta_Set = 2 Then
                'Uso a mesma função do relatório de receitas
                listaValores = RetornaValoresReceita(oSetViab.Emp_Set, oSetViab.CodEmpree_Set,
                                                        oSetViab.NumContEmpree_Set, oSetViab.Num_Set, numBloco)
            End If

            Return AjustaEstruturaValoresPermuta(listaValores, oSetViab)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula o primeiro mês em que a permuta se inicia. 
    ''' </summary>
    ''' <param name="oSetInfo">Objeto do set</param>
    ''' <param name="listavaloresOrigem">Coleção com todos os meses base de cálculo de permuta</param>
    ''' <returns>Retorna o primeiro mês do cálculo de permutas.</returns>
    ''' <remarks>Extraí as regras antigas do asp e joguei nessa função pra ficar mais de boa. Busca observar bem o funcionamento dela
    ''' pois é de extrema importância.</remarks>
    Private Function RetornaDataInicioPermuta(ByVal oSetInfo As SetViabilidadeInfo,
                                                ByVal listavaloresOrigem As List(Of ValorPermuta)) As Date
        Try
            Dim listaValores As New List(Of ValorPermuta)

            ' A sorted copy is used so that First is the earliest month whatever the order of the
            ' source.
            listaValores = (From x In listavaloresOrigem
                            Order By x.periodo).ToList
            ' The payback flag takes priority over MesInicioPermuta_Set. Without either, the
            ' earliest month of the base is used. The only caller never passes an empty list, so
            ' First always finds an element.
            If Not oSetInfo.IsColumnNull("InicioPermPayBack_Set") AndAlso oSetInfo.InicioPermPayBack_Set Then
                'Considera Pay Back como Mês de Início
                If Not oSetInfo.IsColumnNull("PayBackMes_Set") Then
                    Return oSetInfo.PayBackMes_Set
                Else
                    Return listaValores.First.periodo
                End If
            ElseIf Not oSetInfo.IsColumnNull("MesInicioPermuta_Set") AndAlso oSetInfo.MesInicioPermuta_Set > 0 Then
                'Se tiver algum valor em Inicio da Permuta em Meses então será Mês Posterior da Margem/Liquidez ou 1º Mês de Obra
                Dim mesLancto As Date

                ' Formatting to "MM/yyyy" and assigning the string back to a Date drops the day.
                ' The result is the first of the start month, parsed with the current culture.
                ' Example: a start in mid-March with MesInicioPermuta_Set = 3 gives the first of
                ' May; with 1 it gives the first of March.
                mesLancto = Format(oSetInfo.DtInicio_Set, "MM/yyyy")
                Return IIf(oSetInfo.MesInicioPermuta_Set = 1, mesLancto, DateAdd(DateInterval.Month, oSetInfo.MesInicioPermuta_Set - 1, mesLancto))
            Else
                Return listaValores.First.periodo
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna uma lista de valores do cronograma da obra que serão usados como base
    ''' </summary>
    ''' <param name="numBloco">Caso precise nome de um bloco específico, caso contrário "0"</param>
    ''' <returns></returns>
    ''' <remarks>Basicamente, usa as mesmas regras da Valores Básicos se for categoria, mas já
    ''' filtra por mês o bloco escolhido</remarks>
    Private Function RetornaValoresPorCategsPermuta(ByVal codEmpresa As Integer, ByVal codEmpreend As String, _
                                                        ByVal numContEmpreend As String, numSet As Integer, _
                                                        Optional ByVal numBloco As Integer = 0) As List(Of ValorPermuta)
        Try
            Dim listaCategorias As New List(Of CategSetInfo)
            Dim listaValoresOrigem As New List(Of ValorPermuta)
            Dim listaPeriodos As New List(Of PeriodoSetInfo)
            Dim oCategorias As New CategSet
            Dim oPeriodos As New PeriodoSet

            oCategorias = New GerCategoriasViabilidade().ConsultarCategoriasPorSet(numSet, codEmpresa, codEmpreend, numContEmpreend, "", 1,
                                                EnTipoCagetoriasViab.Todas)
            If oCategorias.RowCount > 0 Then
                ' The recordset is walked with MoveNext; Num_CatSet is read from the current row
                ' on each pass.
                For i = 1 To oCategorias.RowCount
                    If numBloco > 0 Then
                        oPeriodos = gerCenario.ConsultarPeriodoSet(oCategorias.Num_CatSet, numBloco, Date.MinValue)
                    Else
                        oPeriodos = gerCenario.ConsultarPeriodoSetPorCategoria(oCategorias.Num_CatSet)
                    End If

                    listaPeriodos.AddRange(gerCenario.RetornaListaPeriodos(oPeriodos, True))
                    oCategorias.MoveNext()
                Next
            End If

            Return AgrupaValoresPeriodos(listaPeriodos)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma lista de valores do cronograma da obra que serão usados como base baseada nas
    ''' receitas setadas do Set de Viabilidade
    ''' </summary>
    ''' <param name="numBloco">Caso precise nome de um bloco específico, caso contrário "0"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RetornaValoresReceita(ByVal codEmpresa As Integer, ByVal codEmpreend As String, _
                                                        ByVal numContEmpreend As String, numSet As Integer, _
                                                        Optional ByVal numBloco As Integer = 0) As List(Of ValorPermuta)
        Try
            Dim oUnidEmpreend As New UnidadeEmpreend
            Dim oPeriodos As New PeriodoSet
            Dim listaPeriodos As New List(Of PeriodoSetInfo)
            Dim listaValores As New List(Of ValorPermuta)
            Dim lsloNumCatSetR_unE As New List(Of Integer)
            Dim numCatSetR As Integer
            oUnidEmpreend = gerCenario.ConsultaUnidadesSet(numSet, codEmpresa, codEmpreend,
                                                            numContEmpreend, "", numBloco, EnTipoUnidadeEmpreend.Todas)

            If oUnidEmpreend.RowCount > 0 Then
                If numBloco > 0 Then
                    ' With a block, each unit contributes its category number and repeats are
                    ' kept, so a category shared by several units has its periods added once per
                    ' unit. Without a block, GroupBy keeps each category once.
                    lsloNumCatSetR_unE = (From o In gerCenario.RetornaListaUnidades(oUnidEmpreend)
                                          Select o.NumCatSetR_UnE).ToList
                Else
                    lsloNumCatSetR_unE = gerCenario.RetornaListaUnidades(oUnidEmpreend) _
                                            .GroupBy(Function(o) o.NumCatSetR_UnE) _
                                            .Select(Function(i) i.Key).ToList
                End If
                For Each numCatSetR In lsloNumCatSetR_unE
                    listaPeriodos.AddRange(gerCenario.RetornaListaPeriodos(gerCenario.ConsultarPeriodoSetPorCategoria(numCatSetR), False))
                Next
            End If

            Return AgrupaValoresPeriodos(listaPeriodos)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Realiza um agrupamento em uma coleção de períodos, mas ao contrário de RetornaListaPeriodos(), junta todos os
    ''' valores padronizando num único bloco. Perceba que todos os blocos tem 0 no número.
    ''' </summary>
    ''' <param name="listaPeriodos">Cronograma a ser agrupado.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AgrupaValoresPeriodos(ByVal listaPeriodos As List(Of PeriodoSetInfo)) As List(Of ValorPermuta)
        Try
            Dim listaAgrupada As List(Of PeriodoSetInfo)
            Dim listaValores As New List(Of ValorPermuta)
            Dim oValor As ValorPermuta

            If listaPeriodos.Count > 0 Then
                ' Months are merged across categories and blocks. The result has one value per
                ' month, with no block, summing every period in that month.
                listaAgrupada = listaPeriodos.GroupBy(Function(o) o.Mes_Per) _
                                        .Select(Function(x) New PeriodoSetInfo With {
                                                .Mes_Per = x.Key,
                                                .Valor_Per = x.Sum(Function(s) s.Valor_Per)
                                        }).ToList

                If listaAgrupada.Count > 0 Then
                    For Each oPeri In listaAgrupada
                        oValor = New ValorPermuta
                        oValor.periodo = oPeri.Mes_Per
                        oValor.valor = oPeri.Valor_Per
                        listaValores.Add(oValor)
                    Next
                End If
            End If

            Return listaValores
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' REtorna uma lista de valores a partir das velocidades de venda da obra
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codEmpreend"></param>
    ''' <param name="numContEmpreend"></param>
    ''' <param name="numSet"></param>
    ''' <param name="numBloco"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RetornaValoresPorVGV(ByVal codEmpresa As Integer, ByVal codEmpreend As String, _
                                                ByVal numContEmpreend As String, numSet As Integer, _
                                                numBloco As Integer) As List(Of ValorPermuta)
        Try
            Dim velocidad As New List(Of VelocidadeVendaInfo)
            Dim listaValores As New List(Of ValorPermuta)
            Dim oValor As ValorPermuta

            velocidad = gerCenario.RetornarListaValoresVelVenda(codEmpresa, codEmpreend, numContEmpreend, _
                                                                numSet, numBloco)

            If velocidad.Count > 0 Then
                For Each oPeri In velocidad
                    oValor = New ValorPermuta
                    oValor.periodo = oPeri.Mes_VV
                    oValor.valor = oPeri.Valor_VV
                    listaValores.Add(oValor)
                Next
            End If

            Return listaValores
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Ajusta as informações dentro da lista de valores permuta.
    ''' </summary>
    ''' <param name="listaValoresOrigem"></param>
    ''' <param name="oSetViab"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AjustaEstruturaValoresPermuta(ByVal listaValoresOrigem As List(Of ValorPermuta),
                                                ByVal oSetViab As SetViabilidadeInfo) As List(Of ValorPermuta)
        Try
            Dim listaFinal As New List(Of ValorPermuta)
            Dim oValor As ValorPermuta
            Dim somaValor As Double
            Dim diferencaMeses As Long
            Dim dataInicioPermuta As Date

            ' An empty base gives an empty result. GravarValoresPermuta then writes nothing after
            ' having cleared the category.
            If listaValoresOrigem.Count <= 0 Then Return listaFinal
            If (Not oSetViab.IsColumnNull("InicioPermPayBack_Set") AndAlso oSetViab.InicioPermPayBack_Set) Or
                (Not oSetViab.IsColumnNull("MesInicioPermuta_Set") AndAlso oSetViab.MesInicioPermuta_Set > 0) Then
                dataInicioPermuta = RetornaDataInicioPermuta(oSetViab, listaValoresOrigem)

                For Each oPeri In listaValoresOrigem
                    If oPeri.periodo >= dataInicioPermuta Then
                        listaFinal.Add(oPeri)
                    Else
                        somaValor += oPeri.valor
                    End If
                Next

                ' When BCalcPermInicioPagto_Set is true, the months before the start are dropped
                ' instead of carried forward, and the base shrinks by their sum.
                If Not CBool(oSetViab.BCalcPermInicioPagto_Set) Then
                    If listaFinal.Count > 0 Then
                        ' First returns a copy of the structure. Writing it back into
                        ' listaFinal(0) below is what puts the added sum into the list.
                        oValor = listaFinal.First
                        ' Months before the start date are folded into the first kept entry, in
                        ' source order, so the total base is preserved. Example: 10,000 and 20,000
                        ' before the start, plus 50,000 in the first kept month, gives 80,000
                        ' there.
                        oValor.valor += somaValor
                        listaFinal(0) = oValor
                    Else
                        ' Nothing fell on or after the start, so one entry on the start date
                        ' carries the whole earlier sum. oValor is still the zeroed default here.
                        oValor.valor = somaValor
                        oValor.periodo = dataInicioPermuta
                        listaFinal.Add(oValor)
                    End If
                End If
            Else
                'Se não tem valor de Inicio de Permuta então o valor inicial é o primeiro mês
                listaFinal = listaValoresOrigem
                dataInicioPermuta = listaValoresOrigem.First.periodo
            End If

            'Esta verificação considera que será diminuído o 1º Mês do Saldo da Base de Permuta, independentemente de existir ou não um aporte
            'como em valores negativos, por isto se verificou que está acontecendo de serem aportados valores positivos.
            'Esta condição somente para Permutas Financeiras
            If oSetViab.BasCalcPermuta_Set = 0 AndAlso listaFinal.Count > 0 Then
                ' This applies only to the category basis: months with a zero or negative value
                ' are removed before the shift. In the branch without a start rule, listaFinal is
                ' the same list object as listaValoresOrigem, so the removal also changes the
                ' input list.
                listaFinal.RemoveAll(Function(i) i.valor <= 0)

                If dataInicioPermuta <> Nothing Then
                    If listaFinal.Count > 0 AndAlso listaFinal.First.periodo > dataInicioPermuta Then
                        ' DateDiff from the later month back to the start is negative, so the
                        ' DateAdd below moves every entry earlier by the same gap. Example: a
                        ' start in March with the first positive month in June gives -3; June
                        ' becomes March and July becomes April.
                        diferencaMeses = DateDiff(DateInterval.Month, listaFinal.First.periodo, dataInicioPermuta)
                        Dim listaFinalAux As New List(Of ValorPermuta)
                        ' oPeri is a copy, so the shifted entries are collected into a new list
                        ' rather than changed in place.
                        For Each oPeri In listaFinal
                            oPeri.periodo = DateAdd(DateInterval.Month, diferencaMeses, oPeri.periodo)
                            listaFinalAux.Add(oPeri)
                        Next
                        Return listaFinalAux
                    End If
                End If

            End If

            Return listaFinal
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna um cronograma de permutas baseado no SetViabilidade baseando nas configurações de permutas setadas por
    ''' ele
    ''' </summary>
    ''' <param name="oSetViab"></param>
    ''' <param name="listaValores">Lista de valores resultado da BuscaBaseCalculoPermuta()</param>
    ''' <param name="numBloco">Número do bloco</param>
    ''' <returns>Lista de períodos a serem inseridos como permuta</returns>
    ''' <remarks>Corresponde ao asp viabilidade > functions > ValoresBasicosViabilidade > InsereDadosPermuta()</remarks>
    Private Function RetornarListaPeriodosSetPermuta(ByVal oSetViab As SetViabilidadeInfo,
                                                     ByVal listaValores As List(Of ValorPermuta),
                                                     ByVal numBloco As Integer) As List(Of PeriodoSetInfo)

        Try
            Dim valorTotal As Double
            Dim valorBase As Double
            Dim dataVencimento As Date
            Dim listaPeriodos As New List(Of PeriodoSetInfo)

            'Primeiro eu verifico por qual das 3 configurações de percentagem que está vindo 
            'Devem ser consideradas as observações feitas na tela de viabilidade no arquivo ViabilidadeEmp.asp
            'QUando percentagem não é nulo
            If oSetViab.IsColumnNull("LimitePermuta_Set") And oSetViab.PorcPerm_set = 0 Then
                Return listaPeriodos
            End If

            If listaValores.Count <= 0 Then Return listaPeriodos

            Dim porcP As Double = oSetViab.PorcPerm_set
            valorTotal = listaValores.Sum(Function(v) v.valor)
            dataVencimento = listaValores.First.periodo

            ' The percentage is multiplied in directly, so it is a fraction here: a total of
            ' 1,000,000 with 0.2 gives 200,000. A limit of 150,000, applied just below, then caps
            ' it at 150,000; a larger limit leaves it unchanged.
            If porcP > 0 Then valorTotal = valorTotal * porcP

            'Caso tenha limite de valor, então vai ser o valor limite que eu deduzo do saldo inicial
            If Not oSetViab.IsColumnNull("LimitePermuta_Set") Then valorTotal = IIf(oSetViab.LimitePermuta_Set >= valorTotal,
                                                                                    valorTotal, oSetViab.LimitePermuta_Set)

            'Para o caso de parcelamento em qtdes de parcelas eu preciso saber qual a data de vencimento
            'Sempre vai ser a data de vencimento base do 1º valor, visto que ao definir o modo de permuta por qtde de parcelas, o sistema
            'considera como prioridade, o início da permuta e as demais regras para o início da permuta são desconsideradas.
            If Not oSetViab.IsColumnNull("NumParcPermuta_Set") Then
                ' Fixed instalments split the total evenly, made negative, starting in the first
                ' month of the base and one month apart. Example: 120,000 over 12 gives -10,000
                ' per month with a Porc_Per of -1/12. With zero instalments the loop below never
                ' runs and the schedule is empty.
                valorBase = valorTotal / oSetViab.NumParcPermuta_Set * -1

                For i = 1 To oSetViab.NumParcPermuta_Set
                    ' IIf evaluates both branches, so DateAdd runs on every pass; only the chosen
                    ' value is kept.
                    dataVencimento = IIf(i = 1, dataVencimento, DateAdd(DateInterval.Month, 1, dataVencimento))
                    listaPeriodos.Add(gerCenario.PreencheInfoPeriodoSet(oSetViab.CategPermuta_Set, dataVencimento,
                                                                        valorBase, numBloco, valorBase / valorTotal))
                Next
            Else
                'PRecisa achar o valor pra ser deduzido
                porcP = IIf(porcP > 0, porcP, 1)
                Dim valorAuxiliar As Double = valorTotal
                ' Month by month, deduct the month's share as a negative value until the remaining
                ' total is used up. The month that would go past it takes only the remainder, and
                ' the loop stops. Example: months of 400,000 and 600,000 with 0.2 and a limit of
                ' 150,000 give -80,000, then -70,000 instead of -120,000. If the months run out
                ' first, less than the total is scheduled. When a month leaves exactly zero, the
                ' next positive month still adds an entry of zero before stopping.
                For Each valor In listaValores
                    valorBase = valor.valor * porcP * -1
                    If valorBase * -1 > valorAuxiliar Then
                        listaPeriodos.Add(gerCenario.PreencheInfoPeriodoSet(oSetViab.CategPermuta_Set, valor.periodo,
                                                                            valorAuxiliar * -1, numBloco, valorAuxiliar / valorTotal))
                        Exit For
                    Else
                        listaPeriodos.Add(gerCenario.PreencheInfoPeriodoSet(oSetViab.CategPermuta_Set, valor.periodo,
                                                                            valorBase, numBloco, valorBase / valorTotal))
                        ' valorBase is negative, so adding it lowers the remainder.
                        valorAuxiliar += valorBase
                    End If
                Next
            End If

            Return listaPeriodos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor total de permuta baseado no setviabilidade
    ''' </summary>
    ''' <param name="oSetViab"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValorTotalPermutaSet(ByVal oSetViab As SetViabilidadeInfo) As Double
        Try
            Dim listaAux As New List(Of PeriodoSetInfo)
            Dim listaValores As New List(Of ValorPermuta)
            Dim somaValores As Double = 0

            'Verifica se está usando categoria ou bloco
            If Not oSetViab.IsColumnNull("CategPermuta_Set") Then
                'Aqui o período já foi materializado, apenas verifico o valor
                listaAux = gerCenario.RetornaListaPeriodos(gerCenario.ConsultarPeriodoSetPorCategoria(oSetViab.CategPermuta_Set), False)
                If listaAux.Count > 0 Then
                    somaValores = listaAux.Sum(Function(o) o.Valor_Per)
                End If
            End If

            'Para o caso do bloco é um pouco diferente do que para os valores posteriores a obra
            If oSetViab.IsColumnNull("CategPermuta_Set") AndAlso oSetViab.PorcPerm_set > 0 AndAlso
                                                    oSetViab.BasCalcPermuta_Set = 2 Then
                'Se for receita eu preciso chamar o método receita. 
                listaAux = gerCenario.RetornaListaPeriodos(gerCenario.ConsultaPeriodosDasCategoriasUnidades(oSetViab, 1), False)
                somaValores = listaAux.Sum(Function(o) o.Valor_Per) * oSetViab.PorcPerm_set
            End If

            Return somaValores
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Permuta Física"
    ''' <summary>
    ''' These objects live as long as the instance. parcelasPermFisica is only ever added to, so two
    ''' calls to GeraReceitaPermutaFisica on one instance accumulate both runs. parcelaGeral is
    ''' cleared at the start of GeraReceitasViabilidade.
    ''' </summary>
    Private parcelaGeral As New ParcelaViabilidadeDTO
    Private parcelasPermFisica As New ParcelaViabilidadeDTO

    ''' <summary>
    ''' Retorna as parcelas geradas no processo de geração de permuta física
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornaParcelaTotalPermFisica() As ParcelaViabilidadeDTO
        Return parcelasPermFisica
    End Function

    Public Sub GeraReceitaPermutaFisica(ByVal oSetViab As SetViabilidadeInfo, ByVal numEmpresa As Integer)
        Dim listaBlocos As New List(Of Integer)
        Dim listaUnidades As New List(Of UnidadeEmpreendInfo)
        Dim listaVelocidades As New List(Of VelocidadeVendaInfo)
        Dim listaParcelasTab As New List(Of ModVenParcelaInfo)
        Dim dataInicial As Date
        Dim dataVenctoPar As Date
        Dim chaveUnidade As String
        ' contador is passed ByRef to PreparaParcelasDTO and grows across every unit and block, so
        ' every parcel generated in one call gets a distinct Contador.
        Dim contador As Integer = 1
        Dim qualBloco As Integer = 1
        Try
            listaBlocos = gerCenario.RetornaListaBlocos(oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set,
                                                        oSetViab.Num_Set, 0)
            If listaBlocos.Count > 0 Then
                For Each bloco In listaBlocos
                    dataInicial = gerCenario.RetornaBlocoSet(oSetViab.Emp_Set, oSetViab.CodEmpree_Set,
                                                            oSetViab.NumContEmpree_Set, oSetViab.Num_Set, bloco).DataEntrega_Bloco
                    listaUnidades = gerCenario.RetornaListaUnidades(gerCenario.ConsultaUnidadesSet(oSetViab.Num_Set, oSetViab.Emp_Set,
                                                            oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, "", bloco,
                                                            EnTipoUnidadeEmpreend.Empreendimento))
                    If listaUnidades.Count > 0 Then
                        For Each unid In listaUnidades
                            listaVelocidades = gerCenario.RetornaListaVelVendaInfo(gerCenario.ConsultaVelocidadeVendaUnidade(bloco, unid.CodTipoUnid_UnE, True))

                            If listaVelocidades.Count > 0 Then
                                For Each velo In listaVelocidades
                                    ' qualBloco grows with every sales-speed row, not with every
                                    ' block. This keeps chaveUnidade distinct even when block,
                                    ' unit type and month repeat.
                                    chaveUnidade = bloco & " - " & unid.CodTipoUnid_UnE & " - " & velo.Mes_VV & " - " & qualBloco

                                    ' The sales-speed month serves as the sale month and the
                                    ' block's delivery date as the delivery month. Company 0 and
                                    ' an empty obra are passed for the instalment count.
                                    listaParcelasTab = PreparaParcelasModeloVenda(unid.NumMven_UnE, velo.Valor_VV, velo.Mes_VV, dataInicial, True, 0, "")
                                    If listaParcelasTab.Count > 0 Then
                                        For Each oParcTab In listaParcelasTab

                                            dataVenctoPar = gerTVenc.ProximaData(oParcTab.DataIniParc_MvPar, oParcTab.Frequencia_MvPar, True, 1,
                                                                                numEmpresa, Nothing, False)
                                            parcelasPermFisica.AdicionarParcelaListaGeral(PreparaParcelasDTO(oParcTab, dataVenctoPar, contador,
                                                                                                            bloco, oSetViab.CategPerFisica_Set,
                                                                                                            chaveUnidade, numEmpresa))
                                        Next
                                    End If

                                    qualBloco = qualBloco + 1
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava a distribuição de receita referente a permuta fisica na tabela de periodo set 
    ''' também grava o Valor Adm
    ''' Se necessário usar transação, o método será responsável por criar/finalizar transação
    ''' </summary>
    ''' <param name="oParcelas">Contém as parcelas que serão utilizadas como base para realizar a distribuição</param>
    ''' <param name="oSetViab">Contém informação de qual set de viabilidade está sendo usada</param>
    ''' <param name="usarTrans">Determina se o método deve iniciar alguma transação para executar as operações de banco</param>
    ''' <returns>Resultado de Execução indicando se a gravação dos valores ocorreu com sucesso</returns>
    ''' <remarks></remarks>
    Public Function GravaValoresDistribuicaoPermFisica(ByVal oParcelas As ParcelaViabilidadeDTO, ByVal oSetViab As SetViabilidadeInfo,
                    Optional ByVal usarTrans As Boolean = False) As ResultadoExecucao
        Dim oTransaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim resultadoExec As ResultadoExecucao
        Dim listaPeriodoAux As List(Of PeriodoSetInfo)
        Try
            resultadoExec = New ResultadoExecucao
            listaPeriodoAux = New List(Of PeriodoSetInfo)
            If usarTrans Then oTransaction.BeginTransaction()

            ' With no parcels nothing is cleared, so previously stored values stay.
            If oParcelas.listaGeral.Count > 0 Then
                ' Both the permuta category and its admin-fee category are cleared before writing,
                ' so a rerun replaces their values.
                gerCenario.LimpaValoresPeriodoPorCategoria(oSetViab.CategPerFisica_Set)

                gerCenario.LimpaValoresPeriodoPorCategoria(oSetViab.CategAdmPerFisica_Set)

                ' Parcels with the same due date, block and category become one period value.
                ' Porc_Per is not set here, and the admin entry copies it as it stands.
                listaPeriodoAux = oParcelas.listaGeral.GroupBy(Function(o) New With {
                                           Key .Mes = o.VencimentoParcela,
                                           Key .Bloco = o.NumBloco,
                                           Key .Categ = o.CategoriaReceita
                                       }) _
                                   .Select(Function(x) New PeriodoSetInfo With {
                                           .Mes_Per = x.Key.Mes,
                                           .NumBloco_Per = x.Key.Bloco,
                                           .NumCatSet_Per = x.Key.Categ,
                                           .Valor_Per = x.Sum(Function(o) o.ValorParcela)
                                           }).ToList()

                If listaPeriodoAux.Count > 0 Then
                    For Each oPeriodoAux In listaPeriodoAux
                        resultadoExec = gerCenario.GravarValorPeriodoSet(oPeriodoAux)
                        If resultadoExec.Sucesso Then
                            ' The admin write's outcome is not kept. Only the last main write
                            ' decides commit or rollback.
                            GeraValoresTaxaAdmPermuta(oPeriodoAux, oSetViab.CategAdmPerFisica_Set, oSetViab.TaxaAdmPerFisica_Set)
                        End If
                    Next
                End If
            End If

            If usarTrans Then
                If resultadoExec.Sucesso Then
                    oTransaction.CommitTransaction()
                Else
                    oTransaction.RollbackTransaction()
                End If
            End If
            Return resultadoExec
        Catch ex As Exception
            If usarTrans Then oTransaction.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gera os valores de Taxa Adm de Permuta Física referente aos dados passados por parametro
    ''' </summary>
    ''' <param name="oPeriodoAux"></param>
    ''' <param name="numCategoriaAdm"></param>
    ''' <param name="txAdmPermuta"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GeraValoresTaxaAdmPermuta(ByVal oPeriodoAux As PeriodoSetInfo, ByVal numCategoriaAdm As Integer,
                                            ByVal txAdmPermuta As Double) As ResultadoExecucao
        Try
            Dim oPeriodoAdm As New PeriodoSetInfo
            oPeriodoAdm.Mes_Per = oPeriodoAux.Mes_Per
            oPeriodoAdm.NumBloco_Per = oPeriodoAux.NumBloco_Per
            oPeriodoAdm.NumCatSet_Per = numCategoriaAdm
            oPeriodoAdm.Porc_Per = oPeriodoAux.Porc_Per
            ' The fee is the period value times the rate, with the sign reversed. Example: 10,000
            ' at 0.05 gives -500.
            oPeriodoAdm.Valor_Per = (oPeriodoAux.Valor_Per * txAdmPermuta) * -1
            Return gerCenario.GravarValorPeriodoSet(oPeriodoAdm)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca a base de cálculo que vai servir de base para o cálculo das permutas Físicas.
    ''' </summary>
    ''' <param name="oSetViab">Contém informação de qual set de viabilidade está sendo usada</param>
    ''' <returns>Retorna uma coleção de valores que serão base para o cálculo das permultas.</returns>
    ''' <remarks>Corresponde ao antigo querem da function GeraPermuta da ValoresBasicosViabilidade.asp</remarks>
    Private Function BuscaBaseCalcPermutasFisica(ByVal oSetViab As SetViabilidadeInfo) As ValorPermuta
        Try
            Dim velocVenda As New VelocidadeVenda
            Dim listaValores As New List(Of ValorPermuta)

            velocVenda = gerCenario.ConsultaVelocidadeVendaSet(oSetViab, True, 0)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gera as parcelas pela modelo de venda do bloco ou Modelo de Venda Base do set
    ''' </summary>
    ''' <param name="numEmpresa"></param>
    ''' <param name="numCenario"></param>
    ''' <param name="catReceita"></param>
    ''' <param name="numBloco"></param>
    ''' <param name="numContEmpreend"></param>
    ''' <param name="codEmpreend"></param>
    ''' <param name="dtEntregaBloco"></param>
    ''' <param name="usarTrans">usa transação</param>
    ''' <remarks>Pegar as parcelas de modelo de venda, preencher parcela viabilidade dto com as parcelas</remarks>
    Public Sub GeraReceitasViabilidade(ByVal numEmpresa As Integer, ByVal numCenario As Integer, ByVal catReceita As Integer,
                                       ByVal numBloco As Integer, ByVal numContEmpreend As String, ByVal codEmpreend As String,
                                       ByVal dtEntregaBloco As Date, Optional ByVal usarTrans As Boolean = False)
        Try
            Dim oUnidEmpreend As New UnidadeEmpreend
            Dim listaParcelas As New List(Of ModVenParcelaInfo)
            Dim numMven As Integer
            Dim total As Double
            Dim dataInicial As Date
            Dim dataVencimento As Date
            Dim chaveUnidade As String

            ' This is cleared first so the list holds only the parcels of this call's block and
            ' category.
            parcelaGeral.listaGeral.Clear()
            oUnidEmpreend = BuscarValoresReceitaUnidade(numCenario, numEmpresa, codEmpreend,
                numContEmpreend, numBloco, catReceita)

            Dim contador As Integer = 1
            Dim qualUnid As Integer = 1

            If oUnidEmpreend.RowCount > 0 Then
                ' The index is not used. Rows are read at the current cursor position and advanced
                ' with MoveNext below.
                For i As Integer = 0 To oUnidEmpreend.RowCount - 1
                    numMven = oUnidEmpreend.DefaultView.Fields("NumMven_UnE").Value
                    total = oUnidEmpreend.DefaultView.Fields("Total").Value
                    dataInicial = oUnidEmpreend.DefaultView.Fields("DataInicial").Value
                    ' The running unit counter keeps the key distinct for rows that share block,
                    ' unit type and start month.
                    chaveUnidade = numBloco & " - " & oUnidEmpreend.DefaultView.Fields("CodTipoUnid_UnE").Value & " - " & dataInicial _
                                    & " - " & qualUnid
                    listaParcelas = PreparaParcelasModeloVenda(numMven, total, dataInicial, dtEntregaBloco, True, 0, "")
                    If listaParcelas.Count > 0 Then
                        For Each oParcVenda In listaParcelas
                            dataVencimento = gerTVenc.ProximaData(oParcVenda.DataIniParc_MvPar, oParcVenda.Frequencia_MvPar, True, 1,
                                                                    numEmpresa, Nothing, False)
                            parcelaGeral.AdicionarParcelaListaGeral(PreparaParcelasDTO(oParcVenda, dataVencimento, contador,
                                                            numBloco, catReceita, chaveUnidade, numEmpresa))
                        Next
                    End If

                    oUnidEmpreend.MoveNext()
                    qualUnid = qualUnid + 1
                Next

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Busca o valor da premissa de Recebimentos de Unidades
    ''' </summary>
    ''' <param name="tipoPremissa"></param>
    ''' <param name="numCenario"></param>
    ''' <param name="numEmpresa"></param>
    ''' <param name="codEmpreend"></param>
    ''' <param name="numContEmpreend"></param>
    ''' <param name="premissa"></param>
    ''' <returns></returns>
    ''' <remarks>Pegar o valor da premissa passada por parametro</remarks>
    Public Function BuscaPercentualPremissa(ByVal tipoPremissa As Integer,
            ByVal numCenario As Integer, ByVal numEmpresa As Integer,
            ByVal codEmpreend As String, ByVal numContEmpreend As String,
            Optional premissa As String = "") As Double

        Try
            Dim oPremissa As New Premissas
            Dim percentual As Double = 0

            'Buscar as premissas a partir dos parâmetros passados
            With oPremissa
                ' ISNULL(SUM(...),0) makes the query return one row even with no match. The result
                ' is 0 when no premise matches and the sum when several do.
                .Query.AddResultColumn("ISNULL(SUM(Valor_Prem),0)", "Percentual")
                .Where.NumSet_Prem.Value = numCenario
                .Where.Emp_Prem.Value = numEmpresa
                .Where.CodEmpree_Prem.Value = codEmpreend
                .Where.NumContEmpree_Prem.Value = numContEmpreend
                .Where.Tipo_Prem.Value = tipoPremissa
                ' Without a premise name, all premises of the type are summed.
                If premissa <> String.Empty Then
                    .Where.Campo_Prem.Value = premissa
                End If
                .Query.Load("AND")
            End With

            If oPremissa.RowCount > 0 Then
                percentual = oPremissa.DefaultView.Fields("Percentual").Value
            End If
            Return percentual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fornece uma coleção com as unidades já organizadas de acorde com os campos essenciais para geração de
    ''' receita de vendas.
    ''' </summary>
    ''' <param name="numCenario">Número do set de viabilidade aonde a execução está ocorrendo</param>
    ''' <param name="numEmpresa">Número da empresa do set de viabilidade</param>
    ''' <param name="codEmpreend">Código do empreendimento amarrado ao empreendimento</param>
    ''' <param name="numBloco">Bloco que deseja filtrar para gerar as receitas</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarValoresReceitaUnidade(ByVal numCenario As Integer, ByVal numEmpresa As Integer, _
            ByVal codEmpreend As String, ByVal numContEmpree As String,
            ByVal numBloco As Integer, ByVal numCatSet As Integer) As UnidadeEmpreend

        Try
            Dim oUnidEmpreend As New UnidadeEmpreend
            Dim sqlFormule As New Text.StringBuilder
            Dim isent As Double = BuscaPercentualPremissa(2, numCenario, numEmpresa, codEmpreend, numContEmpree, "Isenção Estacionamento")
            ' Type 0 is quantity × area × price; for example, 4 units of 50 at 8,000 give
            ' 1,600,000. Type 1 ignores quantity. Type 2 uses quantity × RotatividadeEst_UnE × 30
            ' × price, less the exemption part. COALESCE turns missing values into 0, so a unit
            ' without a sales-speed row yields 0 for types 0 and 2.
            sqlFormule.Append("CASE ")
            sqlFormule.Append(" WHEN Tipo_UnE = 0 THEN ")
            sqlFormule.Append("	 ( COALESCE(VelocidadeVenda.Qtde_VV, 0) * COALESCE(Area_UnE, 0) * COALESCE(ValorVenda_UnE, 0) )")
            sqlFormule.Append(" WHEN Tipo_UnE = 1 THEN (COALESCE(Area_UnE, 0) * COALESCE(ValorVenda_UnE, 0))")
            sqlFormule.Append(" WHEN Tipo_UnE = 2 THEN (")
            sqlFormule.Append("         COALESCE(VelocidadeVenda.Qtde_VV, 0) * COALESCE(RotatividadeEst_UnE, 0) * 30 * COALESCE(ValorVenda_UnE, 0)) ")
            ' Str always writes a period as the decimal separator, so the number stays valid SQL
            ' under any culture.
            sqlFormule.Append("      - (COALESCE(VelocidadeVenda.Qtde_VV, 0) * COALESCE(RotatividadeEst_UnE, 0) * 30 * COALESCE(ValorVenda_UnE, 0)) * " & Str(isent) & "/100 ")
            sqlFormule.Append(" End")

            oUnidEmpreend.Query.AddResultColumn("Num_Bloco")
            oUnidEmpreend.Query.AddResultColumn("Num_CatSet")
            oUnidEmpreend.Query.AddResultColumn("Tipo_UnE", "TipoNegocio")
            oUnidEmpreend.Query.AddResultColumn("CodTipoUnid_UnE")
            oUnidEmpreend.Query.AddResultColumn("Descricao_Tun")
            oUnidEmpreend.Query.AddResultColumn("NumMven_UnE")
            oUnidEmpreend.Query.AddResultColumn("Mes_VV", "DataInicial")
            oUnidEmpreend.Query.AddResultExpression(sqlFormule.ToString, "Total")
            oUnidEmpreend.Joins.Add("TipoUnidade", JoinParameter.enumJoinType.LeftJoin)
            oUnidEmpreend.Joins("TipoUnidade").CodTipoUnid_UnE.JoinColumn = "Cod_Tun"
            oUnidEmpreend.Joins.Add("BlocoEmpreend", JoinParameter.enumJoinType.LeftJoin)
            oUnidEmpreend.Joins("BlocoEmpreend").NumBloco_UnE.JoinColumn = "Num_Bloco"
            ' The VelocidadeVenda join yields one row per sales-speed month for the unit type and
            ' block. Each row becomes a separate revenue line in GeraReceitasViabilidade.
            oUnidEmpreend.Joins.Add("VelocidadeVenda", JoinParameter.enumJoinType.LeftJoin)
            oUnidEmpreend.Joins("VelocidadeVenda").CodTipoUnid_UnE.JoinColumn = "CodTipoUnid_VV"
            oUnidEmpreend.Joins("VelocidadeVenda").NumBloco_UnE.JoinColumn = "NumBloco_VV"
            oUnidEmpreend.Joins.Add("CategSet", JoinParameter.enumJoinType.LeftJoin)
            oUnidEmpreend.Joins("CategSet").NumCatSetR_UnE.JoinColumn = "Num_CatSet"
            ' These filters test columns of the left-joined CategSet and BlocoEmpreend tables.
            ' Units with no matching category or block are therefore dropped, as they would be
            ' with an inner join. Categories with Tipo_CatSet 2 are excluded.
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CategSet.Tipo_CatSet", System.Data.SqlDbType.Int, _
                 WhereParameter.Operand.Diferente, 2)
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CategSet.NumContEmpree_CatSet", System.Data.SqlDbType.VarChar, _
                 WhereParameter.Operand.Igual, numContEmpree)
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CategSet.CodEmpree_Set", System.Data.SqlDbType.VarChar, _
                 WhereParameter.Operand.Igual, codEmpreend)
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CategSet.Emp_CatSet", System.Data.SqlDbType.Int, _
                 WhereParameter.Operand.Igual, numEmpresa)
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CategSet.Num_CatSet", System.Data.SqlDbType.Int, _
                 WhereParameter.Operand.Igual, numCatSet)
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "BlocoEmpreend.Num_bloco", System.Data.SqlDbType.Int, _
                 WhereParameter.Operand.Igual, numBloco)
            oUnidEmpreend.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CategSet.NumSet_CatSet", System.Data.SqlDbType.Int, _
                 WhereParameter.Operand.Igual, numCenario)
            oUnidEmpreend.Query.Load("AND")

            Return oUnidEmpreend
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Prepara as parcelas do modelo de venda e atualiza o tipo do valor caso seja percentual
    ''' </summary>
    ''' <param name="codModeloVenda"></param>
    ''' <param name="valorTotal"></param>
    ''' <param name="mesInicial"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PreparaParcelasModeloVenda(ByVal codModeloVenda As Integer,
                                                ByVal valorTotal As Double, ByVal mesInicial As Date,
                                                ByVal mesEntrega As Date,
                                                Optional ByVal calculaQtdeParcelas As Boolean = True,
                                                Optional numEmpresa As Integer = 0, Optional obra As String = "") As List(Of ModVenParcelaInfo)
        Try
            Dim modVendaPar As New ModVenParcela
            Dim oGeralModVenda As New GerModeloVenda
            Dim gerTVenc As New GerTipoVencimento 'ITB-791
            Dim oInfoAux As ModVenParcelaInfo
            Dim listaRetorno As New List(Of ModVenParcelaInfo)
            'ITB-791 - Recupera as informações de parcela do modelo de venda
            modVendaPar = oGeralModVenda.ConsultarParcelasModeloVenda(codModeloVenda, Enumeradores.TipoParcelamentoModeloVenda.Contrato)
            If modVendaPar.RowCount > 0 Then
                For i = 1 To modVendaPar.RowCount
                    oInfoAux = modVendaPar.GetInfoData
                    'Crio o início da parcela com base nas premissas de vencimento 
                    oInfoAux.DataIniParc_MvPar = RetornaDataAjustada(mesInicial, oInfoAux, 0)
                    oInfoAux.DataIniJuros_MvPar = RetornaDataAjustada(mesInicial, oInfoAux, 1, mesEntrega)
                    oInfoAux.DataIniReaj_MvPar = RetornaDataAjustada(mesInicial, oInfoAux, 2)
                    ' When TipoValor_MvPar is true, the parcel already holds an amount; otherwise
                    ' it is a percentage of valorTotal. Example: 30 on a total of 500,000 becomes
                    ' 150,000. From here on PorcParc_MvPar holds money, which PreparaParcelasDTO
                    ' splits by quantity.
                    oInfoAux.PorcParc_MvPar = IIf(oInfoAux.TipoValor_MvPar, oInfoAux.PorcParc_MvPar,
                                                    valorTotal * (oInfoAux.PorcParc_MvPar / 100))

                    ' The count is recomputed only when the parcel asks for it and the caller
                    ' allows it. It uses the parcel and interest start dates set above.
                    If oInfoAux.QtdeParcelaCalculado_MvPar And calculaQtdeParcelas Then
                        oInfoAux.Qtde_MvPar = gerTVenc.CalculaQuantidadeDeParcelasPorTipoDeVencimento(numEmpresa, _
                                                        Nothing, oInfoAux.DataIniParc_MvPar, _
                                                            oInfoAux.DataIniJuros_MvPar, oInfoAux.Frequencia_MvPar)
                    End If
                    listaRetorno.Add(oInfoAux)
                    modVendaPar.MoveNext()
                Next
            End If
            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a data para base de calculo da parcela do modelo de venda, verificando as premissa de data de vencimento
    ''' </summary>
    ''' <param name="mesReferencia">Mês de referência para os cálculos</param>
    ''' <param name="mesEntrega">Mês de Entrega do Bloco, caso haja necessidade deste valor e o mesReferencia </param>
    ''' <param name="oParcVenda"></param>
    ''' <param name="bytTipo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RetornaDataAjustada(ByVal mesReferencia As Date, ByVal oParcVenda As ModVenParcelaInfo,
                                       ByVal bytTipo As Byte, Optional ByVal mesEntrega As Date = #12:00:00 AM#) As Date
        Try
            Dim pdtVenda As Date?
            Dim pbytBas As Integer
            Dim pintDif As Integer = 0
            Dim pbooIsNull As Boolean
            Select Case bytTipo
                Case 0
                    pbytBas = oParcVenda.BuscaDtContrParc_MvPar
                    pbooIsNull = oParcVenda.IsColumnNull("DataIniParc_MvPar")
                    If Not pbooIsNull Then
                        pdtVenda = oParcVenda.DataIniParc_MvPar
                    End If
                    pintDif = oParcVenda.QtdDifMesesDtContrParc_MvPar
                Case 1
                    pbytBas = oParcVenda.BuscaDtContrJuros_MvPar
                    pbooIsNull = oParcVenda.IsColumnNull("DataIniJuros_MvPar")
                    If Not pbooIsNull Then
                        pdtVenda = oParcVenda.DataIniJuros_MvPar
                    End If
                    pintDif = oParcVenda.QtdDifMesesDtContrJuros_MvPar
                Case 2
                    pbytBas = oParcVenda.BuscaDtContrReaj_MvPar
                    pbooIsNull = oParcVenda.IsColumnNull("DataIniReaj_MvPar")
                    If Not pbooIsNull Then
                        pdtVenda = oParcVenda.DataIniReaj_MvPar
                    End If
                    pintDif = oParcVenda.QtdDifMesesDtContrReaj_MvPar

            End Select
            ' Base 1 always uses the reference month. Otherwise a stored date later than the
            ' reference wins, then the delivery month, then the reference month. With base 2,
            ' whichever date is chosen is shifted by the parcel's month gap. Example: base 2, a
            ' gap of 3, no stored date and delivery in June give September.
            If pbytBas = 1 Then
                Return mesReferencia
            Else
                If Not pbooIsNull Then
                    ' A stored date on or before the reference month is ignored.
                    If pdtVenda > mesReferencia Then
                        If pbytBas = 2 Then
                            Return DateAdd("m", pintDif, pdtVenda)
                        Else
                            Return pdtVenda
                        End If
                    End If
                End If

                ' The default mesEntrega equals Nothing for Date, so callers that omit it fall
                ' through to the reference month.
                If CDate(mesEntrega.Date) <> Nothing Then
                    If pbytBas = 2 Then
                        Return DateAdd("m", pintDif, mesEntrega)
                    Else
                        Return mesEntrega
                    End If
                End If

                If pbytBas = 2 Then
                    Return DateAdd("m", pintDif, mesReferencia)
                Else
                    Return mesReferencia
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function PreparaParcelasDTO(ByVal oParcelaInfo As ModVenParcelaInfo, ByVal dataVencimento As Date,
                                        ByRef contador As Integer, ByVal numBloco As Integer, ByVal numCategoria As Integer,
                                        ByVal chaveUnidade As String, Optional numEmpresa As Integer = -1, _
                                        Optional ByVal codObra As String = "") As List(Of ParcelaViabilidadeDTO)

        Try
            Dim oParcelaDTO As New ParcelaViabilidadeDTO
            Dim listaRetorno As New List(Of ParcelaViabilidadeDTO)
            Dim novoVencimento As Date

            oParcelaDTO = New ParcelaViabilidadeDTO
            For seqParc As Integer = 1 To oParcelaInfo.Qtde_MvPar
                oParcelaDTO = New ParcelaViabilidadeDTO
                oParcelaDTO.Amortizacao = oParcelaInfo.Amortizacao_MvPar
                oParcelaDTO.CodEmpresa = numEmpresa
                oParcelaDTO.CodObra = codObra
                oParcelaDTO.DataInicioJuros = oParcelaInfo.DataIniJuros_MvPar
                oParcelaDTO.DataInicioParcela = dataVencimento
                oParcelaDTO.DataInicioReajuste = oParcelaInfo.DataIniReaj_MvPar
                oParcelaDTO.DataSegJuros = #12:00:00 AM#
                oParcelaDTO.DtJurosComJuros = oParcelaInfo.DtJurosComJuros_MvPar
                oParcelaDTO.Frequencia = oParcelaInfo.Frequencia_MvPar
                oParcelaDTO.IdxReajuste = oParcelaInfo.Reajuste_MvPar
                oParcelaDTO.PlanoIdx = oParcelaInfo.PlanoIdx_MvPar
                oParcelaDTO.PorcParcela = oParcelaInfo.PorcParc_MvPar
                oParcelaDTO.QtdeParcelas = oParcelaInfo.Qtde_MvPar
                oParcelaDTO.SegTxJuros = 0
                oParcelaDTO.SegTxJurosAux = 0
                ' Rates arrive as percentages and are stored as fractions.
                oParcelaDTO.TxJuros = oParcelaInfo.Juros_MvPar / 100
                oParcelaDTO.ValidaFeriado = 1
                ' Each instalment is rounded separately and the remainder is not redistributed.
                ' For example, 150,000 over 7 gives 21,428.57 each, or 149,999.99 in all. With a
                ' Qtde_MvPar of 0 the loop never runs and no parcels are returned.
                oParcelaDTO.ValorParcela = Math.Round(oParcelaInfo.PorcParc_MvPar / oParcelaInfo.Qtde_MvPar, 2) 'então o valor da parcela é porcentagem da receita / qtde de parcelas

                ' IIf evaluates both branches, so on the first pass ProximaData is also called
                ' with novoVencimento still at its default date, and that result is discarded.
                ' Later due dates chain from the previous one by the parcel frequency.
                novoVencimento = IIf(seqParc = 1, dataVencimento,
                        gerTVenc.ProximaData(novoVencimento, oParcelaInfo.Frequencia_MvPar, False, 1,
                                 numEmpresa, codObra, False))

                oParcelaDTO.VencimentoParcela = novoVencimento
                oParcelaDTO.Contador = contador
                oParcelaDTO.NumBloco = numBloco
                oParcelaDTO.CategoriaReceita = numCategoria
                oParcelaDTO.NumModeVenda = oParcelaInfo.NumMven_MvPar
                oParcelaDTO.QualParcela = seqParc
                oParcelaDTO.NumParcela = oParcelaInfo.Num_MvPar
                oParcelaDTO.ChaveUnidade = chaveUnidade
                oParcelaDTO.JurosProRata = oParcelaInfo.CobrarJurosProRata_mvpar
                oParcelaDTO.CobrarJurosProRataPrimeiroMes = oParcelaInfo.CobrarJurosProRataPrimeiroMes_MvPar
                listaRetorno.Add(oParcelaDTO)
                ' contador is ByRef, so the caller's counter continues from here on the next call.
                contador = contador + 1
            Next
            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna a última parcela geral de receita
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornaParcelaGeral() As ParcelaViabilidadeDTO
        Try
            Return parcelaGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a parcela do contador passado por parametro
    ''' </summary>
    ''' <param name="contador"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornaParcelaPorContador(ByRef oParcela As ParcelaViabilidadeDTO, ByVal contador As Integer) As ParcelaViabilidadeDTO
        Try
            Dim retorno As New ParcelaViabilidadeDTO
            If oParcela.listaGeral.Count > 0 Then
                ' Find returns the element type's default when no parcel has this counter. The new
                ' empty object is returned only when the list is empty.
                retorno = oParcela.listaGeral.Find(Function(o) o.Contador = contador)
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function RetornaQtdeParcelasGeradas(ByVal oParcela As ParcelaViabilidadeDTO) As Integer
        Try
            Return oParcela.listaGeral.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava a distribuição de receita na tabela periodo set 
    ''' </summary>
    ''' <param name="parcelasDTO">Contém as parcelas que serão utilizadas como base para realizar a distribuição</param>
    ''' <param name="oSetViab">Contém informação de qual set de viabilidade está sendo usada</param>
    ''' <returns>Resultado de Execução indicando se a gravação dos valores ocorreu com sucesso</returns>
    ''' <remarks></remarks>
    Public Function GravaValoresReceitaViabilidade(ByVal parcelasDTO As ParcelaViabilidadeDTO, ByVal oSetViab As SetViabilidadeInfo) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Dim listaPeriodoAux As New List(Of PeriodoSetInfo)
        Try

            resultadoExec = New ResultadoExecucao
            If parcelasDTO.listaGeral.Count > 0 Then
                ' With the revenue base, no permuta category and a percentage set, the permuta is
                ' netted out of each revenue period below instead of being written to its own
                ' category.
                Dim usarPermuta As Boolean = oSetViab.BasCalcPermuta_Set = 2 AndAlso oSetViab.IsColumnNull("CategPermuta_Set") _
                   AndAlso oSetViab.PorcPerm_set > 0

                ' Only the first parcel's category and block are cleared, so the list must hold a
                ' single category and block, as GeraReceitasViabilidade builds it.
                gerCenario.LimpaValoresPeriodo(parcelasDTO.listaGeral.First.CategoriaReceita,
                                               parcelasDTO.listaGeral.First.NumBloco)
                listaPeriodoAux = parcelasDTO.listaGeral.GroupBy(Function(o) New With {
                                           Key .Mes = o.VencimentoParcela,
                                           Key .Bloco = o.NumBloco,
                                           Key .Categ = o.CategoriaReceita
                                       }) _
                                   .Select(Function(x) New PeriodoSetInfo With {
                                           .Mes_Per = x.Key.Mes,
                                           .NumBloco_Per = x.Key.Bloco,
                                           .NumCatSet_Per = x.Key.Categ,
                                           .Valor_Per = x.Sum(Function(y) y.ValorParcela),
                                           .Porc_Per = .Valor_Per / ValorTotalCategoria(parcelaGeral, .NumCatSet_Per, .NumBloco_Per)
                                   }).ToList()

                ' PorcPerm_set is used as a fraction in the deduction below, so a value of 0.1
                ' reduces a 50,000 period to 45,000.
                For Each oPeriodoAux In listaPeriodoAux
                    'Aqui no caso tem algo que não está de acorde. Isso porque o periodo está sendo atrelado a um bloco
                    'E o sequencial eu não estou levando em consideração. Justamente pelo fato de que se eu insiro um valor com base no VGV
                    'Os valores padronizados irão somar duas vezes. Pois estou considerando os blocos individualmente pelo seu sequencial
                    'Mas se eu estou gerando um valor padronizado ele não está individualizado por bloco. A solução óbvia seria zerar o sequencial de blocos ao gerar 
                    'Ou inserir valores nesse campo que indique padronização.
                    If usarPermuta Then oPeriodoAux.Valor_Per = oPeriodoAux.Valor_Per - (oPeriodoAux.Valor_Per * oSetViab.PorcPerm_set)

                    ' Only the last write's outcome is returned.
                    resultadoExec = gerCenario.GravarValorPeriodoSet(oPeriodoAux)
                Next
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Utilizado para o giro, que faz uma GROUP BY por Categoria e Bloco
    Private Function ValorTotalCategoria(ByVal oParcela As ParcelaViabilidadeDTO, ByVal NumCategoria As Integer, ByVal NumBloco As Integer) As Double
        Try
            Dim oBlocoAux As New BlocoEmpreendInfo
            Dim listaPeriodoAux As New List(Of PeriodoSetInfo)
            Dim valorSoma As Double = 0
            If oParcela.listaGeral.Count > 0 Then
                listaPeriodoAux = oParcela.listaGeral.GroupBy(Function(x) New With {Key .Categ = x.CategoriaReceita, Key .Bloco = x.NumBloco}) _
                                     .Select(Function(y) New PeriodoSetInfo With {
                                             .Valor_Per = y.Sum(Function(z) z.ValorParcela)
                                             }).ToList
                ' This returns the sum of the first category-and-block group. With the single
                ' category and block that GravaValoresReceitaViabilidade works with, that is the
                ' whole list.
                valorSoma = listaPeriodoAux.First.Valor_Per
            End If
            Return valorSoma
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Gera as receitas do viabilidade
    ''' </summary>
    ''' <param name="categoriaFilha">Categoria da filha</param>
    ''' <param name="categoriaPai">Categoria do pai</param>
    ''' <param name="numBloco">Número do bloco que está sendo executado</param>
    ''' <param name="porcentagem">Porcentagem entre a filha e a mãe</param>
    ''' <returns>Retorna sucesso caso tenha conseguido gerar os valores</returns>
    Public Function GerarReceitasCategViabDep(ByVal categoriaFilha As Integer, ByVal categoriaPai As Integer, ByVal numBloco As Integer,
                                            ByVal porcentagem As Double) As ResultadoExecucao
        Try
            Dim oPer As New PeriodoSet
            Dim listaValoresFilha As New List(Of PeriodoSetInfo)()
            Dim somaValorTotal As Double
            Dim oPeriodoAux As PeriodoSetInfo
            Dim resultadoExec As New ResultadoExecucao
            Dim oCategoriaViab As New CategoriasViabilidadeInfo
            Dim fatorCategoria As Integer
            Dim gerCategorias As New GerCategoriasViabilidade

            oCategoriaViab = gerCategorias.RetornarCategoriaViabilidadePorCodigo(gerCategorias.RetornarCategoriaSetPorCodigo(categoriaFilha).CodCatViab_CatSet)
            ' Category type 1 keeps the sign; every other type makes the child values negative.
            fatorCategoria = IIf(oCategoriaViab.Tipo_cviab = 1, 1, -1)

            ' This is preset to success, so a parent with no periods reports success without
            ' writing anything.
            resultadoExec.Sucesso = True

            ' Only the parent's periods for this block are read.
            oPer = gerCenario.ConsultarPeriodoSet(categoriaPai, numBloco, Date.MinValue)

            If oPer.RowCount > 0 Then
                listaValoresFilha = gerCenario.RetornaListaPeriodos(oPer, False)

                'Aqui repassa os valores da categoria pra baixo
                somaValorTotal = listaValoresFilha.Sum(Function(o) o.Valor_Per)

                For Each oPerAux In listaValoresFilha

                    oPeriodoAux = New PeriodoSetInfo
                    oPeriodoAux.Mes_Per = oPerAux.Mes_Per
                    oPeriodoAux.NumBloco_Per = numBloco
                    oPeriodoAux.NumCatSet_Per = categoriaFilha
                    oPeriodoAux.Valor_Per = (oPerAux.Valor_Per * porcentagem) * fatorCategoria
                    ' porcentagem cancels out, so Porc_Per is the parent month's share of the
                    ' parent total, without sign. Example: 20,000 of 100,000 with 0.3 on a
                    ' negative-type child gives a Valor_Per of -6,000 and a Porc_Per of 0.2.
                    oPeriodoAux.Porc_Per = (oPerAux.Valor_Per * porcentagem) / (somaValorTotal * porcentagem)

                    resultadoExec = gerCenario.GravarValorPeriodoSet(oPeriodoAux)
                Next
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Struct que criei apenas para padronizar o retorno do método
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure ValorPermuta
        ''' <summary>
        ''' ValorPermuta is a Structure, so reading an element from a List, through First, or as a
        ''' For Each variable gives a copy. A change only takes effect once the copy is stored back
        ''' or added to another list.
        ''' </summary>
        Public Property valor As Double
        Public Property periodo As Date
    End Structure

End Class
