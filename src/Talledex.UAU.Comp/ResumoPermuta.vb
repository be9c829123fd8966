Imports Talledex.UAU.Repositorio
''' <summary>
''' Exposed to COM. State is kept between calls, so AtualizarDadosPermuta must run before the query
''' methods return data.
''' </summary>
<ComClass()> _
Public Class ResumoPermuta

    Private listaGeralDadosResumo As New List(Of DadosResumoPermuta)
    ''' <summary>
    ''' Elsewhere this is written as Coluna. Visual Basic names ignore case, so it is the same
    ''' field. While building, it holds the next column number; afterwards it holds the last column
    ''' used.
    ''' </summary>
    Private coluna As Int16 = 0

    ''' <summary>
    ''' Preenche a lista geral que contém os dados do resume da permuta
    ''' </summary>
    ''' <param name="oSetViab">Informações do set</param>
    ''' <param name="tipoVisao">Tipo de indicador selecionado: 0 - VGV, 1 - AVP, 2 - IR</param>
    Private Sub PreparaValoresPermuta(ByVal oSetViab As SetViabilidadeInfo, ByVal tipoVisao As Byte)
        Try
            Dim mCenarioViab As New GerCenarioViabilidade
            Dim listaVelVenda As New List(Of VelocidadeVendaInfo)
            Dim ListaPeriodo As New List(Of DadosResumoPermuta)
            Dim ListaSaldoAgrupada As New List(Of DadosResumoPermuta)
            Dim ListaSaldo As New List(Of DadosResumoPermuta)
            Dim ListaSaldoAcumulado As New List(Of DadosResumoPermuta)
            Dim mGerCategoriasViab As New GerCategoriasViabilidade
            Dim mRepCategSet As New CategSet
            Dim saldoAcumulado As Double
            'Limpando a lista
            listaGeralDadosResumo.Clear()
            ' Column numbering starts at 1, and every category with values takes the next number.
            Coluna = 1

            If tipoVisao = 0 Then 'monitoramento permuta
                ' In the monitoring view financial permuta is prepared first, so its columns come
                ' before the physical ones.
                If oSetViab.IsColumnNull("CategPermuta_Set") = False Then
                    If mCenarioViab.ConsultarPeriodoSetPorCategoria(oSetViab.CategPermuta_Set).RowCount > 0 Then
                        PreparaCamposResumoPermutaFinanceira(oSetViab, ListaPeriodo)
                    End If
                End If

                If oSetViab.IsColumnNull("CategPerFisica_Set") = False Then
                    If mCenarioViab.ConsultarPeriodoSetPorCategoria(oSetViab.CategPerFisica_Set).RowCount > 0 Then 'Se tiver informação do permuta física
                        PreparaCamposResumoPermutaFisica(oSetViab, ListaPeriodo, False)
                    End If
                End If
            Else
                'resultado
                If oSetViab.IsColumnNull("CategPerFisica_Set") = False Then
                    ' The result view shows only physical permuta, with its values negated.
                    If mCenarioViab.ConsultarPeriodoSetPorCategoria(oSetViab.CategPerFisica_Set).RowCount > 0 Then 'Se tiver informação do permuta física
                        PreparaCamposResumoPermutaFisica(oSetViab, ListaPeriodo, True)
                    End If
                End If
            End If

            ' A month shows up in the balance only if at least one category has a value in it.
            ' Each month's sum covers all categories.
            If ListaPeriodo.Count > 0 Then
                'Agrupando os valores por mês
                ListaSaldoAgrupada = (From s In ListaPeriodo Group s By s.MesPer Into g = Group
                                      Select New DadosResumoPermuta With {.MesPer = MesPer, .ValorPer = g.Sum(Function(o) o.ValorPer)}).ToList

                'Calculando Saldo
                For Each oSaldo As DadosResumoPermuta In ListaSaldoAgrupada.OrderBy(Function(o) o.MesPer)
                    ' Balance rows use NumCat -1 and running-balance rows use -2.
                    ' RetornaNomeColunas turns these codes into the "Saldo" and "Saldo Acumulado"
                    ' headers.
                    ListaSaldo.Add(New DadosResumoPermuta(oSaldo.ValorPer, -1, oSaldo.MesPer, Coluna, -1))
                    saldoAcumulado += oSaldo.ValorPer
                    ' Running balance over the months in ascending order. Monthly sums of 100, -30
                    ' and 50 give 100, 70 and 120. It goes one column after the balance.
                    ListaSaldoAcumulado.Add(New DadosResumoPermuta(saldoAcumulado, -2, oSaldo.MesPer, Coluna + 1, -2))
                Next

                ListaPeriodo.AddRange(ListaSaldo)
                ListaPeriodo.AddRange(ListaSaldoAcumulado)
                ' After this step Coluna equals the running-balance column. Numbering starts at 1,
                ' so this is the column count that RetornaQuantidadeColuna returns.
                Coluna += 1
            End If
            ' When no values were found the list stays empty, and later AtualizarDadosPermuta
            ' calls then recompute only when atualizar is True.
            listaGeralDadosResumo = ListaPeriodo
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Function RetornaListaValoresPorCategoria(ByVal repCategSet As CategSet, ByRef coluna As Int16, Optional ByVal desconsidarCategoria As Integer = 0, Optional ByVal blnInverterValores As Boolean = False) As List(Of DadosResumoPermuta)
        Try
            Dim mCenarioViab As New GerCenarioViabilidade
            Dim listaDadosResumo As New List(Of DadosResumoPermuta)
            Dim listaValor As New List(Of PeriodoSetInfo)
            Dim listaSomada As New List(Of PeriodoSetInfo)
            Dim numRow As Integer
            Dim mesPer As Date
            If repCategSet.RowCount > 0 Then
                numRow = repCategSet.RowCount

                For i As Integer = 1 To numRow
                    ' Rows are read from the record set's current position with MoveNext, so the
                    ' set must be on its first row when it is passed in. The category equal to
                    ' desconsidarCategoria is left out. The default of 0 leaves none out unless a
                    ' category is numbered 0.
                    If repCategSet.Num_CatSet <> desconsidarCategoria Then
                        listaValor = mCenarioViab.RetornaListaPeriodos(mCenarioViab.ConsultarPeriodoSetPorCategoria(repCategSet.Num_CatSet), True)
                        If listaValor.Count > 0 Then
                            'Agrupando os valores por mês
                            listaSomada = (From s In listaValor Group s By s.Mes_Per Into g = Group
                                      Select New PeriodoSetInfo With _
                                                 {.Mes_Per = Mes_Per, .Valor_Per = g.Sum(Function(o) o.Valor_Per) * IIf(blnInverterValores, -1, 1)}).ToList

                            Dim mesMin As Date = listaSomada.Min(Function(o) o.Mes_Per)
                            mesPer = mesMin.Date
                            For Each valorPer As PeriodoSetInfo In listaSomada.OrderBy(Function(o) o.Mes_Per).ToList
                                If valorPer.Mes_Per <> mesPer Then
                                    ' Each month missing between two present months gets a zero
                                    ' row, so a category's column runs without gaps from its first
                                    ' month to its last. For example, values in January and April
                                    ' add zero rows for February and March.
                                    Do While valorPer.Mes_Per <> mesPer
                                        listaDadosResumo.Add(New DadosResumoPermuta(0, repCategSet.Num_CatSet, mesPer, coluna, 1))
                                        mesPer = DateAdd(DateInterval.Month, 1, mesPer)
                                    Loop
                                End If
                                listaDadosResumo.Add(New DadosResumoPermuta(valorPer.Valor_Per, repCategSet.Num_CatSet, valorPer.Mes_Per, coluna, 1))
                                mesPer = DateAdd(DateInterval.Month, 1, mesPer)
                            Next
                            ' A column is used only by a category that has periods. The coluna
                            ' argument is ByRef, so the caller's counter ends at the next free
                            ' column.
                            coluna += 1
                        End If
                    End If
                    repCategSet.MoveNext()
                Next
            End If
            Return listaDadosResumo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Busca o objeto preenchido com os dados do resumo para que esse possa ser renderizado
    ''' </summary>
    ''' <param name="mesPer">Mês do permuta a ser buscado</param>
    ''' <param name="posicaoColuna">Qual coluna a ser buscado</param>
    ''' <returns>Dados para demonstrar na tela</returns>
    Public Function BuscaDadoPermuta(ByVal mesPer As Date, ByVal posicaoColuna As Integer) As DadosResumoPermuta
        Try
            Dim dadoResumo As New DadosResumoPermuta

            If IsListNotEmpty() Then
                'linq utilizado para buscar a informação da coluna e do mês solicitado
                dadoResumo = listaGeralDadosResumo.Find(Function(o) o.ColunaTabela = posicaoColuna And o.MesPer = mesPer)
            End If
            Return dadoResumo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Responsável pela limpeza da variável e pelo preenchimento dos dados referentes a visão do padrão mercado
    ''' </summary>
    ''' <param name="setViab">Informações do set selecionado</param>
    ''' <param name="tipoVisao">Tipo da visão a ser exposta a visão: 0 - VGV, 1 - AVP, 2 - IR</param>
    Public Sub AtualizarDadosPermuta(ByVal setViab As SetViabilidadeInfo, ByVal tipoVisao As Byte, Optional ByVal atualizar As Boolean = False)
        Try
            ' Data is recalculated only once it is already loaded or when atualizar is True, so
            ' the first load must pass True.
            If IsListNotEmpty() Or atualizar Then 'Atualizando os dados de permuta
                PreparaValoresPermuta(setViab, tipoVisao)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Busca data inicial e final do permuta para que o usuário possa se localizar temporalmente
    ''' </summary>
    ''' <param name="bytOpcao">Inicial ou final</param>
    ''' <returns>Data </returns>
    Public Function BuscaDataInicialFinal(ByVal bytOpcao As Byte) As Date
        Try
            Dim dataGeral As Date = Nothing
            If IsListNotEmpty() Then
                'Se o indicador for zero é a primeira data se for um é a última data
                If bytOpcao = 0 Then
                    ' A value of 0 gives the first month and any other value gives the last. With
                    ' an empty list the result is Date's default value, 1/1/0001.
                    dataGeral = listaGeralDadosResumo.Min(Function(o) o.MesPer).Date
                Else
                    dataGeral = listaGeralDadosResumo.Max(Function(o) o.MesPer).Date
                End If
            End If
            Return dataGeral
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Busca o nome das colunas que serão visualizadas no resumo da permuta
    ''' </summary>
    ''' <returns>Nome das colunas separado por ';'</returns>
    Public Function RetornaNomeColunas() As String
        Try
            Dim mGerCategoriaViab As New GerCategoriasViabilidade
            Dim ListaViabilidade As New List(Of DadosResumoPermuta)
            Dim nomesColunas As String = String.Empty

            If IsListNotEmpty() Then
                'Varrendo a lista para eliminar duplicidades de categorias e buscando o nome.
                ListaViabilidade = (From x In listaGeralDadosResumo Group x By x.NumCat Into g = Group _
                                                                Select New DadosResumoPermuta With {.NumCat = NumCat, .ColunaTabela = g.First.ColunaTabela}).OrderBy(Function(i) i).ToList

                For Each oDados As DadosResumoPermuta In ListaViabilidade
                    If oDados.NumCat = 0 Then
                        nomesColunas &= "VGV;"
                    ElseIf oDados.NumCat = -1 Then
                        nomesColunas &= "Saldo;"
                    ElseIf oDados.NumCat = -2 Then
                        nomesColunas &= "Saldo Acumulado"
                    Else
                        nomesColunas &= mGerCategoriaViab.BuscaDescricaoCategSet(oDados.NumCat) & ";"
                    End If
                Next
            End If
            Return nomesColunas
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna a quantidade de coluna disponíveis para que a tela seja renderizada
    ''' </summary>
    ''' <returns>Quantidade de coluna referente ao resumo da permuta</returns>
    Public Function RetornaQuantidadeColuna() As Integer
        Return Coluna
    End Function
    Public Function IsListNotEmpty() As Boolean
        Return listaGeralDadosResumo.Count > 0
    End Function
    ''' <summary>
    ''' Função responsável por devolver qual a menor data do objeto (permuta física ou financeiro)
    ''' </summary>
    ''' <returns>Menor data do mês do recebimento </returns>
    Public Function BuscaDataInicialPermuta(ByVal setViab As SetViabilidadeInfo) As Date
        Try
            Dim mCenarioViab As New GerCenarioViabilidade
            Dim listaPeriodos As List(Of PeriodoSetInfo)
            Dim repMin As Date = Nothing
            If setViab.IsColumnNull("CategPermuta_Set") = False Then
                listaPeriodos = mCenarioViab.RetornaListaPeriodos(mCenarioViab.ConsultarPeriodoSetPorCategoria(setViab.CategPermuta_Set), False)
                ' Enumerable.Min throws on an empty list, so a permuta category with no periods
                ' skips it and keeps the default date. Only the financial permuta category is read.
                If listaPeriodos.Count > 0 Then
                    repMin = listaPeriodos.Min(Function(o) o.Mes_Per)
                End If
            End If
            Return repMin
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub PreparaCamposResumoPermutaFinanceira(ByVal oSetViab As SetViabilidadeInfo, ByRef listaDadosResumo As List(Of DadosResumoPermuta))
        Try
            Dim mCenarioViab As New GerCenarioViabilidade
            Dim valoresGeraisVelVenda As New List(Of VelocidadeVendaInfo)
            Dim mGerCategoriasViab As New GerCategoriasViabilidade
            Dim repCatSet As New CategSet
            Select Case oSetViab.BasCalcPermuta_Set
                Case EnBaseCalcPermuta.VGV 'Velocidade de venda
                    valoresGeraisVelVenda = mCenarioViab.RetornarListaValoresVelVenda(oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, oSetViab.Num_Set, 0)
                    If valoresGeraisVelVenda.Count > 0 Then
                        For Each oVelVendas As VelocidadeVendaInfo In valoresGeraisVelVenda
                            ' All sales-speed values share one column with NumCat 0, which is
                            ' shown as "VGV". That column is used up even when there are no
                            ' values.
                            listaDadosResumo.Add(New DadosResumoPermuta(oVelVendas.Valor_VV, 0, oVelVendas.Mes_VV, Coluna, 0))
                        Next
                    End If
                    Coluna += 1 'incrementando uma coluna do resumo
                Case EnBaseCalcPermuta.Receita
                    'Buscando a receita financeira
                    repCatSet = mGerCategoriasViab.ConsultarCategoriasPorSet(oSetViab.Num_Set, oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, "", 1, EnTipoCagetoriasViab.Receita)
                    If repCatSet.RowCount > 0 Then
                        listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna))
                    End If
                    'Buscando VGV finaceiro
                    repCatSet = mGerCategoriasViab.ConsultarCategoriasPorSet(oSetViab.Num_Set, oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, "", 1, EnTipoCagetoriasViab.VGV)
                    If repCatSet.RowCount > 0 Then
                        listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna))
                    End If

                    'Valores de desembolso financeiro
                    repCatSet = mGerCategoriasViab.ConsultarCategoriasPorSet(oSetViab.Num_Set, oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, "", 1, EnTipoCagetoriasViab.Desembolso)
                    If repCatSet.RowCount > 0 Then
                        listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna, oSetViab.CategPermuta_Set))
                    End If
                Case EnBaseCalcPermuta.CategoriasPermuta
                    repCatSet = mCenarioViab.RetornaCatsReceitaUnidadesSet(oSetViab.Num_Set, oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set)
                    ' Moves to the first row because RetornaListaValoresPorCategoria starts
                    ' reading at the current row.
                    repCatSet.DefaultView.MoveFirst()
                    If repCatSet.RowCount > 0 Then
                        listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna))
                    End If
            End Select
            repCatSet = mGerCategoriasViab.ConsultarCategoriaSetPorCodigo(oSetViab.CategPermuta_Set)
            ' The permuta category always takes the last columns, after whichever calculation base
            ' was chosen. This is why the disbursement query above leaves it out.
            listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub PreparaCamposResumoPermutaFisica(ByVal oSetViab As SetViabilidadeInfo, ByRef listaDadosResumo As List(Of DadosResumoPermuta), ByVal blnInverterValores As Boolean)
        Try
            Dim mCenarioViab As New GerCenarioViabilidade
            Dim valoresGeraisVelVenda As New List(Of VelocidadeVendaInfo)
            Dim mGerCategoriasViab As New GerCategoriasViabilidade
            Dim repCatSet As New CategSet
            repCatSet = mGerCategoriasViab.ConsultarCategoriaSetPorCodigo(oSetViab.CategPerFisica_Set)
            ' Physical permuta and its administration category each get their own column. In the
            ' result view their values come in negated.
            listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna, , blnInverterValores))

            'Buscando a categoria de administração do set
            repCatSet = mGerCategoriasViab.ConsultarCategoriaSetPorCodigo(oSetViab.CategAdmPerFisica_Set)
            listaDadosResumo.AddRange(RetornaListaValoresPorCategoria(repCatSet, Coluna, , blnInverterValores))
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
