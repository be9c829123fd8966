Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca
Imports System.Globalization
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Namespace DescontoAntecipado

    ''' <summary>
    ''' DescontoAntecipadoPorFaixa calcula o valor de desconto de antecipação de parcelas utilizando campanhas de desconto.
    ''' </summary>
    <ComClass()>
    Public Class DescontoAntecipadoPorFaixa
        Implements IDisposable

#Region "Properties"

        ''' <summary>
        ''' Coleção de coeficientes calculados por faixa.
        ''' </summary>
        Private _coeficientes As HashSet(Of CoeficientePorFaixa) = New HashSet(Of CoeficientePorFaixa)

        ''' <summary>
        ''' Coleção de parcelas que receberão desconto por antecipação.
        ''' </summary>
        Private _parcelasComDesconto As HashSet(Of ParcelaComDesconto) = New HashSet(Of ParcelaComDesconto)

        ''' <summary>
        ''' Recordset com as parcelas que receberão desconto por antecipação.
        ''' </summary>
        Private _recordSetParcelasComDesconto As UAUADODB.Recordset

        ''' <summary>
        ''' Sql com o comando para atualizar os valores totais e o percentual dos desconto dos itens da base.
        ''' </summary>
        Private _sqlAtualizarValoresDeDesconto As String

        ''' <summary>
        ''' Coleção de campanhas de desconto de antecipação econtradas por parcela.
        ''' </summary>
        Private _descontosAntecipacao As List(Of DTODescontoAntecipacao)

        ''' <summary>
        ''' Quantidade mínima de parcelas na tela
        ''' </summary>
        Private _QuatidadeMinimaParcelas As Short

        ''' <summary>
        ''' Valor mínimo de parcelas na tela
        ''' </summary>
        Private _ValorMinimoRecebido As Double

        ''' <summary>
        ''' Todos os códigos de campanhas ativas e que o usuário possui permissão.
        ''' </summary>
        Private _codigoTodasCampanhasAtivas As String

        Public Property coeficientes As HashSet(Of CoeficientePorFaixa)
            Get
                Return _coeficientes
            End Get
            Private Set(value As HashSet(Of CoeficientePorFaixa))
                _coeficientes = value
            End Set
        End Property

        Public Property parcelasComDesconto As HashSet(Of ParcelaComDesconto)
            Get
                Return _parcelasComDesconto
            End Get
            Private Set(value As HashSet(Of ParcelaComDesconto))
                _parcelasComDesconto = value
            End Set
        End Property

        <DispId(5)>
        Public Property DescontosAntecipacao As List(Of DTODescontoAntecipacao)
            Get
                Return _descontosAntecipacao
            End Get
            Set(value As List(Of DTODescontoAntecipacao))
                _descontosAntecipacao = value
            End Set
        End Property

        <DispId(6)>
        Public Property recordSetParcelasComDesconto As UAUADODB.Recordset
            Get
                Return _recordSetParcelasComDesconto
            End Get
            Set(value As UAUADODB.Recordset)
                _recordSetParcelasComDesconto = value
            End Set
        End Property

        ''' <summary>
        ''' Sql com o comando para atualizar os valores totais e o percentual dos desconto dos itens da base.
        ''' </summary>
        ''' <value>Sql Update</value>
        ''' <returns>String</returns>
        <DispId(7)>
        Public Property sqlAtualizarValoresDeDesconto As String
            Get
                Return _sqlAtualizarValoresDeDesconto
            End Get
            Set(value As String)
                _sqlAtualizarValoresDeDesconto = value
            End Set
        End Property

        Private Property QuatidadeMinimaParcelas As Short
            Get
                Return _QuatidadeMinimaParcelas
            End Get
            Set(value As Short)
                _QuatidadeMinimaParcelas = value
            End Set
        End Property

        Private Property ValorMinimoRecebido As Double
            Get
                Return _ValorMinimoRecebido
            End Get
            Set(value As Double)
                _ValorMinimoRecebido = value
            End Set
        End Property

        Private Property codigoTodasCampanhasAtivas As String
            Get
                Return _codigoTodasCampanhasAtivas
            End Get
            Set(value As String)
                _codigoTodasCampanhasAtivas = value
            End Set
        End Property

#End Region
#Region "Construtores"

        ''' <summary>
        ''' Construtor da regra de desconto por antecipação.
        ''' </summary>
        Public Sub New()
            ' _descontosAntecipacao has no initializer, so this line is what makes the list usable
            ' before CalcularDescontosParcelas fills it.
            parcelasComDesconto = New HashSet(Of ParcelaComDesconto)
            DescontosAntecipacao = New List(Of DTODescontoAntecipacao)
        End Sub

#End Region
#Region "Métodos Públicos"

        ''' <summary>
        ''' Calcula o desconto por antecipação de parcela utilizando um conjunto de campanhas de desconto.
        ''' </summary>
        ''' <param name="faixas">Recordset com as faixas para fazer a calculo das parcelas</param>
        ''' <param name="parcelas">Recordset com as parcelas.</param>
        ''' <param name="dataDeCorte">Data que será utilizada como início do intervalo de cálculo de parcelas.</param>
        ''' <param name="dataDeCalculo">Data que será utilizada como final da data de cálculo de parcelas.</param>
        ''' <returns>Recordset com as parcelas com seus valores de desconto calculados.</returns>
        <DispId(1)>
        Public Function CalcularDescontoPorAntecipacaoDeParcela(ByVal faixas As UAUADODB.Recordset,
                                                                ByVal parcelas As UAUADODB.Recordset,
                                                                ByVal dataDeCorte As Date, ByVal dataDeCalculo As Date) As UAUADODB.Recordset
            ' The order matters because installments look up the coefficients built in the first
            ' step. Neither set is cleared, so another call on the same instance adds to the
            ' earlier results.
            PreencherConjuntoDeCoeficientes(faixas, dataDeCorte)
            PreencherConjuntoDeParcelasComDesconto(parcelas, dataDeCalculo)
            PreencherRecordSetParcelas(parcelasComDesconto)
            Return recordSetParcelasComDesconto
        End Function

        ''' <summary>
        ''' Calcula o desconto por antecipação de parcela utilizando um conjunto de campanhas de desconto.
        ''' </summary>
        ''' <param name="faixas">Recordset com as faixas para fazer a calculo das parcelas</param>
        ''' <param name="parcelas">Recordset com as parcelas.</param>
        ''' <param name="dataDeCorte">Data que será utilizada como início do intervalo de cálculo de parcelas.</param>
        ''' <returns>Sql com o comando para atualizar os valores totais e o percentual dos desconto dos itens da base.</returns>
        <DispId(2)>
        Public Function CalcularDescontoPorAntecipacaoDeParcela(ByVal faixas As UAUADODB.Recordset,
                                                                ByVal parcelas As UAUADODB.Recordset,
                                                                ByVal dataDeCorte As Date,
                                                                ByVal tabela As String, ByVal dataDeCalculo As Date) As String
            ' This uses the same order as the recordset overload, and the SQL is built from the
            ' whole accumulated installment set.
            PreencherConjuntoDeCoeficientes(faixas, dataDeCorte)
            PreencherConjuntoDeParcelasComDesconto(parcelas, dataDeCalculo)
            MontaSqlDeAtualizacaoDosDescontos(parcelasComDesconto, tabela)
            Return sqlAtualizarValoresDeDesconto
        End Function

#End Region
#Region "Métodos Privados"

        ''' <summary>
        ''' Totaliza a quantidade de parcelas que estão sendo calculadas.
        ''' </summary>
        ''' <param name="faixas">Recordset com as faixas para calcular as parcelas.</param>
        ''' <param name="dataDeCorte">Data que será utilizada como início do intervalo de cálculo de parcelas.</param>
        Private Sub PreencherConjuntoDeCoeficientes(ByVal faixas As UAUADODB.Recordset, ByVal dataDeCorte As Date)

            ' Each range row is expanded into one coefficient per calendar month. The reference
            ' values remembered for the last period ending by dataDeCorte carry over from one row
            ' to the next, so the row order of faixas matters.
            Try
                Dim porcentagemDeDesconto As Double
                Dim dataInicialFaixa As Date
                Dim dataFinalFaixa As Date
                Dim datainterna As Date
                Dim nextDataInicial As Date
                Dim meses As Integer
                Dim alc As CoeficientePorFaixa
                Dim periodoDaUltimaParcelaDeDesconto As Integer
                Dim coeficienteDaUltimaParcelaDeDesconto As Double

                faixas.MoveFirst()
                Do Until faixas.EOF
                    porcentagemDeDesconto = faixas.Fields("PorcDesconto_Dpf").Value
                    dataInicialFaixa = faixas.Fields("DataInicialFaixa_dpf").Value
                    dataFinalFaixa = faixas.Fields("DataFinalFaixa_dpf").Value

                    Dim diferencaEmMeses As Integer
                    ' DateDiff counts the month boundaries crossed. 15 January to 2 March gives 2,
                    ' so the loop builds 3 months.
                    diferencaEmMeses = DateDiff(DateInterval.Month, dataInicialFaixa, dataFinalFaixa)
                    datainterna = dataInicialFaixa

                    For f As Integer = 1 To diferencaEmMeses + 1

                        If f > 1 Then
                            ' After the first month each period starts on day 1. DateSerial turns
                            ' month 13 into January of the next year.
                            datainterna = DateSerial(datainterna.Year, datainterna.Month + 1, 1)
                        End If

                        ' Day − 1 of the next month ends the period one day before the same day of
                        ' the next month. 15 January gives 14 February, and 1 March gives
                        ' DateSerial(year, 4, 0), which is 31 March.
                        nextDataInicial = DateSerial(datainterna.Year, datainterna.Month + 1, datainterna.Day - 1)

                        ' Months ahead are counted from the current clock, not from dataDeCorte. A
                        ' Dias360 result of 45 gives Int(1.5) + 1 = 2. Periods that have already
                        ' started get 0.
                        If datainterna >= Date.Now Then
                            meses = CInt(Int(Funcoes.Dias360(Date.Now, datainterna, 0) / 30) + 1)
                        Else
                            meses = 0
                        End If

                        ' A month with no lead time, or without a positive percentage, still gets
                        ' an entry, but with no rate.
                        If meses <= 0 OrElse porcentagemDeDesconto <= 0 Then
                            alc = New CoeficientePorFaixa(datainterna, nextDataInicial, meses)
                        Else
                            ' Periods ending by dataDeCorte get their own coefficient and become
                            ' the reference. Later periods receive the last reference period and
                            ' coefficient, which are 0 until some period has qualified.
                            If nextDataInicial <= dataDeCorte Then
                                alc = New CoeficientePorFaixa(porcentagemDeDesconto, datainterna, nextDataInicial, meses)
                                periodoDaUltimaParcelaDeDesconto = meses
                                coeficienteDaUltimaParcelaDeDesconto = alc.coeficiente
                            Else
                                alc = New CoeficientePorFaixa(porcentagemDeDesconto, datainterna, nextDataInicial, meses, periodoDaUltimaParcelaDeDesconto, coeficienteDaUltimaParcelaDeDesconto)
                            End If
                        End If

                        coeficientes.Add(alc)
                    Next

                    faixas.MoveNext()
                Loop
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Cria um conjunto de parcelas que receberão desconto por antecipação.
        ''' </summary>
        ''' <param name="parcelas">Recordset com as parcelas.</param>
        ''' <param name="dataDecalculo">Data que será utilizada como final da data de cálculo de parcelas.</param>
        Private Sub PreencherConjuntoDeParcelasComDesconto(ByVal parcelas As UAUADODB.Recordset, ByVal dataBaseDeCalculo As DateTime)

            Try

                ' Only a positive RecordCount is processed. A recordset that reports -1 skips
                ' every row.
                If parcelas.RecordCount > 0 Then

                    Dim parcela As ParcelaComDesconto

                    parcelas.MoveFirst()

                    Dim meses As Integer
                    Dim empresa As Integer
                    Dim obra As String
                    Dim numVenda As Integer
                    Dim numParcela As Integer
                    Dim numParcelaGeral As Integer
                    Dim tipoDaParcela As String
                    Dim dataDeVencimento As Date
                    Dim valor As Decimal
                    Dim coeficientesDasParcelas As IEnumerable(Of Decimal)
                    ' The time of day is dropped so that an installment due on the calculation
                    ' date itself is compared by date only.
                    Dim dataDeCalculo As DateTime = New DateTime(dataBaseDeCalculo.Year, dataBaseDeCalculo.Month, dataBaseDeCalculo.Day)


                    Do Until parcelas.EOF

                        'Atribui valor para os campos existentes no recordset passado como parâmetro.
                        empresa = CInt(parcelas.Fields("Empresa_prc").Value)
                        obra = CStr(parcelas.Fields("Obra_prc").Value)
                        numVenda = CInt(parcelas.Fields("NumVend_prc").Value)
                        numParcela = CInt(parcelas.Fields("NumParc_prc").Value)
                        numParcelaGeral = CInt(parcelas.Fields("NumParcGer_prc").Value)
                        tipoDaParcela = CStr(parcelas.Fields("Tipo_prc").Value)
                        dataDeVencimento = CDate(parcelas.Fields("Data_Prc").Value)
                        valor = CDec(parcelas.Fields("ValParcelaAntec_crc").Value)

                        'Verifica se a data de calculo é maior que a data base do cálculo
                        If dataDeVencimento >= dataDeCalculo Then
                            ' Unlike the coefficient periods, no 1 is added here: a Dias360 result
                            ' of 59 gives 1.
                            meses = CInt(Int(Funcoes.Dias360(dataDeCalculo, dataDeVencimento, 0) / 30))
                        Else
                            meses = 0
                        End If

                        ' This query is lazy, so it runs again for Count and again for the loop
                        ' below.
                        coeficientesDasParcelas = coeficientes.Where(Function(c) c.periodo = meses).Select(Function(c) c.coeficiente)

                        ' Short-circuiting keeps First and Last from running on an empty set,
                        ' because a non-empty match means coefficients exist. The due date must
                        ' lie between the start of the first coefficient and the end of the last
                        ' one, in the set's enumeration order.
                        If meses <= 0 OrElse coeficientesDasParcelas.Count = 0 OrElse
                           dataDeVencimento < coeficientes.First().dataInicial OrElse dataDeVencimento > coeficientes.Last().dataFinal Then

                            'Parcela sem coeficiente de desconto.
                            parcela = New ParcelaComDesconto(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoDaParcela, dataDeVencimento, valor, dataDeCalculo)
                            parcelasComDesconto.Add(parcela)
                        Else
                            ' One entry is added for each matching coefficient. Several ranges
                            ' with the same period therefore produce several entries for one
                            ' installment.
                            For Each cfc As Double In coeficientesDasParcelas
                                'Atribui valor para as propriedades existentes na classe que possuem informações sobre desconto.
                                parcela = New ParcelaComDesconto(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoDaParcela, dataDeVencimento, valor, cfc, dataDeCalculo)
                                parcelasComDesconto.Add(parcela)

                            Next
                        End If

                        parcelas.MoveNext()

                    Loop

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Cria um recordset com as parcelas com desconto.
        ''' </summary>
        ''' <param name="parcelasComDesconto">Conjunto de parcelas que receberam desconto.</param>
        Private Sub PreencherRecordSetParcelas(ByVal parcelasComDesconto As HashSet(Of ParcelaComDesconto))

            Try
                Dim rstParcelasComDescontoMontado As UAUADODB.Recordset = Nothing
                rstParcelasComDescontoMontado = New UAUADODB.Recordset

                With rstParcelasComDescontoMontado
                    'Monta o recordSet que servirá para modificar os valores da grade de parcelas
                    .Fields.Append("NumParc", UAUADODB.DataTypeEnum.adVarChar, 20)
                    .Fields.Append("TipoParcela", UAUADODB.DataTypeEnum.adVarChar, 10)
                    .Fields.Append("Data_Prc", UAUADODB.DataTypeEnum.adDate)
                    .Fields.Append("ValParcelaAntec_crc", UAUADODB.DataTypeEnum.adCurrency)
                    .Fields.Append("ValorComDesconto", UAUADODB.DataTypeEnum.adCurrency)
                    .Open()

                    ' Rows are written in the reverse of the set's enumeration order.
                    For Each pcd As ParcelaComDesconto In parcelasComDesconto.Reverse()
                        .AddNew()
                        .Fields("NumParc").Value = pcd.NumeroDaParcela
                        .Fields("TipoParcela").Value = pcd.TipoDaParcela
                        .Fields("Data_Prc").Value = pcd.DataDeVencimento
                        .Fields("ValParcelaAntec_crc").Value = pcd.Valor
                        .Fields("ValorComDesconto").Value = pcd.ValorFinalDaParcela
                        .Update()
                    Next

                    ' The recordset is moved back to its first row so the client reads it from the
                    ' start.
                    .MoveFirst()
                    recordSetParcelasComDesconto = rstParcelasComDescontoMontado
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub MontaSqlDeAtualizacaoDosDescontos(ByVal parcelasComDesconto As HashSet(Of ParcelaComDesconto), ByVal tabela As String)

            Dim sql As New StringBuilder
            ' The Object declaration makes these calls late-bound. The pt-BR copy uses "." as the
            ' decimal separator and no grouping, so 1234.5 is written as the SQL numeric literal
            ' "1234.50".
            Dim borlandesfera As Object = New CultureInfo("pt-BR")

            'montando o separador decimal
            borlandesfera.NumberFormat.NumberDecimalDigits = 2
            borlandesfera.NumberFormat.NumberGroupSeparator = ""
            borlandesfera.NumberFormat.NumberDecimalSeparator = "."

            Try
                For Each pcd As ParcelaComDesconto In parcelasComDesconto
                    ' Only positive discounts produce a statement. An empty set, or one with no
                    ' discount, leaves an empty string. Statements are separated by "; " and a
                    ' line break.
                    If pcd.ValorDoDesconto > 0 Then
                        sql.AppendFormat("UPDATE {0}", tabela)
                        sql.AppendFormat(" SET ValDescontoAVPPorFaixa_crc = {0}", pcd.ValorDoDesconto.ToString("n2", borlandesfera))
                        sql.AppendFormat(" WHERE Empresa_crc = {0}", pcd.Empresa)
                        ' Single quotes are doubled so the text value stays inside its SQL
                        ' literal.
                        sql.AppendFormat(" AND Obra_crc = '{0}'", Replace(pcd.Obra, "'", "''"))
                        sql.AppendFormat(" AND NumVend_crc = {0}", pcd.Venda)
                        sql.AppendFormat(" AND Tipo_crc = '{0}'", Replace(pcd.TipoDaParcela, "'", "''"))
                        sql.AppendFormat(" AND NumParc_crc = {0}", pcd.NumeroDaParcela)
                        sql.AppendFormat(" AND NumParcGer_crc = {0}", pcd.NumeroGeralDaParcela)
                        sql.AppendLine("; ")
                    End If
                Next

                sqlAtualizarValoresDeDesconto = sql.ToString
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region
#Region "Novo fluxo de vendas"

        <DispId(9)>
        Public Function RetornaQuantidadeParcelasCalculadas() As Integer
            Try
                ' This returns the last index for a COM loop starting at 0; an empty set gives -1.
                Return parcelasComDesconto.Count - 1
            Catch ex As Exception
                Return -1
            End Try
        End Function

        <DispId(10)>
        Public Function VerificarPermissaoDesconto(usuario As String) As String
            Try
                ' With no installments there is nothing to check.
                If parcelasComDesconto.Count <= 0 Then
                    Return String.Empty
                End If

                Dim strBuilderMens As New StringBuilder
                Dim validador As New ValidadePermissao
                Dim gerPermissoes As New GerPermissoes

                ' Permission is asked once for each distinct company and project pair, not once
                ' per installment.
                For Each empresa As Short In parcelasComDesconto.Select(Function(p) p.Empresa).Distinct.ToList()
                    For Each obra As String In parcelasComDesconto.Where(Function(p) p.Empresa = empresa).Select(Function(p) p.Obra).Distinct.ToList()
                        validador = gerPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "VEDESCONTOANTEC", EnumPermissaoUAU.Executar)
                        If validador.TemPermissao = False Then
                            strBuilderMens.AppendLine(validador.MensValidacao)
                        End If
                    Next
                Next
                ' An empty string means every pair was allowed. Otherwise there is one message
                ' line for each pair refused.
                Return strBuilderMens.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        <DispId(11)>
        Public Function RetornarLinhaVetorParcelaCalc(ByVal empresa As Short,
                                                      ByVal obra As String,
                                                      ByVal venda As Integer,
                                                      ByVal numParc As Integer,
                                                      ByVal numParcGer As Integer,
                                                      ByVal tipoDaParcela As String,
                                                      ByVal dataDeVencimento As String,
                                                      ByVal valor As String, ByVal grupo As Integer) As Double

            Try
                Dim pcl As ParcelaComDesconto
                Dim datav As Date = Date.MinValue
                Dim value As Decimal
                ' Unparseable text leaves Date.MinValue and 0, which then only match installments
                ' stored with those same values.
                Date.TryParse(dataDeVencimento, datav)
                Decimal.TryParse(valor, value)
                ' When both numbers are set, the installment is matched on them. Otherwise the
                ' numbers are ignored and the first match on the other fields is returned. The
                ' stored value is rounded to 2 places before it is compared with the parsed value.
                If numParc > 0 AndAlso numParcGer <> 0 Then
                    pcl = parcelasComDesconto.Where(Function(p) p.Empresa = empresa AndAlso
                                                                p.Obra = obra.ToUpper AndAlso
                                                                p.Venda = venda AndAlso
                                                                p.NumeroDaParcela = numParc AndAlso
                                                                p.NumeroGeralDaParcela = numParcGer AndAlso
                                                                p.TipoDaParcela = tipoDaParcela.ToUpper AndAlso
                                                                p.GrupoRecebimento = grupo AndAlso
                                                                MetodosGerais.ArredN(p.Valor, 2) = value AndAlso
                                                                p.DataDeVencimento = datav).FirstOrDefault()
                Else
                    pcl = parcelasComDesconto.Where(Function(p) p.Empresa = empresa AndAlso
                                                                p.Obra = obra.ToUpper AndAlso
                                                                p.Venda = venda AndAlso
                                                                p.TipoDaParcela = tipoDaParcela.ToUpper AndAlso
                                                                p.GrupoRecebimento = grupo AndAlso
                                                                MetodosGerais.ArredN(p.Valor, 2) = value AndAlso
                                                                p.DataDeVencimento = datav).FirstOrDefault()

                End If
                Return pcl.ValorDoDesconto
            Catch ex As Exception
                ' With no match, pcl is Nothing and reading its discount throws. The handler
                ' returns Nothing, which becomes 0 as a Double.
                Return Nothing
            End Try
        End Function

        <DispId(12)>
        Public Sub CarregarParcelas(ByVal empresa As Short,
                                    ByVal obra As String,
                                    ByVal venda As Integer,
                                    ByVal numParc As Integer,
                                    ByVal numParcGer As Integer,
                                    ByVal tipoDaParcela As String,
                                    ByVal dataDeVencimento As String,
                                    ByVal valor As String, ByVal grupo As Integer, ByVal dataDeCalculo As String)
            Try


                Dim pcl As ParcelaComDesconto
                Dim dataVencimento As Date = Date.MinValue
                Dim _dataDeCalculo As Date = Date.MinValue
                Dim value As Decimal
                Date.TryParse(dataDeVencimento, dataVencimento)
                Date.TryParse(dataDeCalculo, _dataDeCalculo)
                Decimal.TryParse(valor, value)
                ' Each call adds one installment, and this class never clears the set.
                pcl = New ParcelaComDesconto(empresa, obra, venda, numParc, numParcGer, tipoDaParcela, dataVencimento, value, grupo, _dataDeCalculo)
                parcelasComDesconto.Add(pcl)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The result always starts with "0", so the IN lists built from it are never empty.
        ''' Campaigns 5 and 7 give "0,5,7", and the templates that put their own 0 in front produce
        ''' "IN (00,5,7)". Any exception returns "0", which leaves only code 0.
        ''' </summary>
        Private Function MontarChavesCampanhasValidas(dataCalculo As Date, usuario As String) As String
            Try
                Dim gerCamp As New CampanhaDesconto
                Dim codigosCampanhas As New StringBuilder

                ' Campanhas sem data cadastrada
                codigosCampanhas.Append("0")

                gerCamp.LoadFromSqlRepository(CampanhasAtivasNaDataSQL(dataCalculo))
                ' Undated campaigns are considered only when no campaign is active on the date.
                ' Both queries also require AtInat_cd = 0, TipoFaixa_cd = 1 and TipoDesconto_cd =
                ' 0.
                If gerCamp.DefaultView.EOF Then gerCamp.LoadFromSqlRepository(CampanhasAtivasPorEmpresaSQL())

                If gerCamp.DefaultView.EOF Then Return codigosCampanhas.ToString()
                'Montando a cláusula where para consultar na tabela de relacionamento das faixas, com os seus respectivos usuários para filtrar positivamente
                While Not gerCamp.DefaultView.EOF
                    codigosCampanhas.Append($",{gerCamp.Num_cd}")
                    gerCamp.MoveNext()
                End While

                Dim gerFaixasUsuario As New CampanhaDescontoFaixasUsuarios
                gerFaixasUsuario.LoadFromSqlRepository(CampanhasFaixasUsuariosSQL(codigosCampanhas.ToString()))

                ' When no user rows exist for these campaigns, every active campaign is kept
                ' whoever the user is.
                If gerFaixasUsuario.DefaultView.EOF Then Return codigosCampanhas.ToString()
                'Filtrando as campanhas do tipo faixa , para capturar apenas as que o usuário tem permissão
                gerFaixasUsuario.DefaultView.Filter = $"Usuario_cdfu = '{Replace(usuario, "'", "''")}'"
                ' usuario arrives upper-cased and the query upper-cases Usuario_cdfu, so the match
                ' ignores case. After this reset, only campaigns with a range for this user
                ' remain, and a user with none ends with "0". A code repeats once per range the
                ' user holds, which IN accepts.
                codigosCampanhas.Clear()
                codigosCampanhas.Append("0")

                While Not gerFaixasUsuario.DefaultView.EOF
                    codigosCampanhas.Append($",{gerFaixasUsuario.NumCd_cdfu}")
                    gerFaixasUsuario.MoveNext()
                End While

                Return codigosCampanhas.ToString()
            Catch ex As Exception
                Return "0"
            End Try
        End Function

        <DispId(13)>
        Public Function RetornaQuantidadeFaixaEncontradas() As Integer
            Try
                ' This follows the same index convention as RetornaQuantidadeParcelasCalculadas.
                Return DescontosAntecipacao.Count - 1
            Catch ex As Exception
                Return -1
            End Try
        End Function

        <DispId(14)>
        Public Function RetornarLinhaVetorCampanha(posicao As Integer) As DTODescontoAntecipacao
            Try
                Return DescontosAntecipacao(posicao)
            Catch ex As Exception
                ' An out-of-range position gives an empty DTO instead of an error.
                Return New DTODescontoAntecipacao
            End Try
        End Function

        <DispId(15)>
        Public Function RetornarValorTotalDaVenda(empresa As Short, obra As String, venda As Integer) As Double
            Try
                ' The project is compared upper-cased, and the sum is rounded to 2 places.
                Return MetodosGerais.ArredN(parcelasComDesconto.Where(Function(v) v.Empresa = empresa AndAlso v.Obra = obra.ToUpper AndAlso v.Venda = venda).Select(Function(v) v.Valor).Sum(), 2)
            Catch ex As Exception
                Throw
            End Try
        End Function

        <DispId(16)>
        Public Function RetornarValorDescontoTotalDaVenda(empresa As Short, obra As String, venda As Integer) As Double
            Try
                Return MetodosGerais.ArredN(parcelasComDesconto.Where(Function(v) v.Empresa = empresa AndAlso v.Obra = obra.ToUpper AndAlso v.Venda = venda).Select(Function(v) v.ValorDoDesconto).Sum(), 2)
            Catch ex As Exception
                Throw
            End Try
        End Function

        <DispId(17)>
        Public Function RetornarValorComDescTotalDaVenda(empresa As Short, obra As String, venda As Integer) As Double
            Try
                Return MetodosGerais.ArredN(parcelasComDesconto.Where(Function(v) v.Empresa = empresa AndAlso v.Obra = obra.ToUpper AndAlso v.Venda = venda).Select(Function(v) v.ValorFinalDaParcela).Sum(), 2)
            Catch ex As Exception
                Throw
            End Try
        End Function

        <DispId(18)>
        Public Function RetornaQuantidadeMinima() As Short
            Try
                Return QuatidadeMinimaParcelas
            Catch ex As Exception
                Return 0
            End Try
        End Function

        <DispId(19)>
        Public Function RetornarValorMinimo() As Double
            Try
                Return ValorMinimoRecebido
            Catch ex As Exception
                Return 0
            End Try
        End Function

        <DispId(20)>
        Public Function RetornarFaixasParaSelecionar(usuario As String) As UAUADODB.Recordset
            Try
                Dim campanhaFaixa As New CampanhaDescontoFaixas
                ' This reads the campaign codes stored by CalcularDescontosParcelas.
                campanhaFaixa.LoadFromSqlRepository(FaixasParaSelecionarSQL(codigoTodasCampanhasAtivas, usuario))
                Return campanhaFaixa.DefaultView
            Catch ex As Exception
                Return New UAUADODB.Recordset
            End Try
        End Function

        <DispId(21)>
        Public Function CalcularDescontosParcelas(dataCalculo As String, usuario As String, faixaManual As Integer) As Boolean

            Try

                ' Installments must already be loaded with CarregarParcelas. With none loaded,
                ' nothing is queried and the result is False.
                If String.IsNullOrEmpty(dataCalculo.Trim()) OrElse
                   String.IsNullOrEmpty(usuario.Trim()) OrElse
                   parcelasComDesconto.Count <= 0 Then

                    Return False

                End If

                Dim dataCalc As Date
                Dim campanhas As CampanhaDesconto
                Dim faixaDesconto As Long
                Dim empresa As CampanhaDescontoEmpresas
                Dim obra As CampanhaDescontoObra
                Dim parcelas As CampanhaDescontoParcelas
                Dim parcelasStatusCobranca As CampanhaDescontoStatusCobranca
                Dim categoriaDeProduto As CampanhaDescontoCategoriasDeProduto
                Dim campanhaFaixa As CampanhaDescontoFaixasMesesAntec

                ' TryParse leaves Date.MinValue on failure, so an unparseable date matches no
                ' dated campaign and only undated campaigns can be chosen.
                dataCalc = New Date(Date.MinValue.Year, Date.MinValue.Month, Date.MinValue.Day)
                Date.TryParse(dataCalculo, dataCalc)

                usuario = usuario.Trim().ToUpper()

                ' The codes are kept in the field because RetornarFaixasParaSelecionar reads them.
                ' Before this runs the field is empty, and that query becomes IN (0).
                codigoTodasCampanhasAtivas = MontarChavesCampanhasValidas(dataCalc, usuario)

                campanhas = New CampanhaDesconto()
                campanhas.LoadFromSqlRepository(CampanhasDescontoSQL(codigoTodasCampanhasAtivas))

                If campanhas.DefaultView.EOF Then Return False

                faixaDesconto = faixaManual
                'Configura mas coleções que serão mantidas em memória
                empresa = New CampanhaDescontoEmpresas
                ' The related tables for all selected campaigns are loaded once. Inside the loop
                ' each is narrowed per campaign by Filter, so a filter must be cleared or replaced
                ' before the view is read again.
                empresa.LoadFromSqlRepository(CampanhasPorEmpresa(codigoTodasCampanhasAtivas))

                obra = New CampanhaDescontoObra
                obra.LoadFromSqlRepository(CampanhasPorObra(codigoTodasCampanhasAtivas))

                parcelas = New CampanhaDescontoParcelas
                parcelas.LoadFromSqlRepository(CapanhasParcelasSQL(codigoTodasCampanhasAtivas))

                parcelasStatusCobranca = New CampanhaDescontoStatusCobranca
                parcelasStatusCobranca.LoadFromSqlRepository(CampanhasStatusCobrancaSQL(codigoTodasCampanhasAtivas))

                categoriaDeProduto = New CampanhaDescontoCategoriasDeProduto
                categoriaDeProduto.LoadFromSqlRepository(CampanhasCategoriasDeProdutoSQL(codigoTodasCampanhasAtivas))

                campanhaFaixa = New CampanhaDescontoFaixasMesesAntec
                campanhaFaixa.LoadFromSqlRepository(CampanhasFaixasMesesAntecSQL(codigoTodasCampanhasAtivas, faixaDesconto))

                While Not campanhas.DefaultView.EOF

                    If FiltroQuantidadeReceber(campanhas.QtdeParcelasRec_cd) AndAlso FiltroValorMinimoRecebimento(campanhas.ValMinimoRecebimento_cd) Then

                        ' Each qualifying campaign overwrites these values, so
                        ' RetornaQuantidadeMinima and RetornarValorMinimo report the last campaign
                        ' that passed.
                        ValorMinimoRecebido = campanhas.ValMinimoRecebimento_cd
                        QuatidadeMinimaParcelas = campanhas.QtdeParcelasRec_cd
                        ' Pega a menor faixa da campanha para ser a padrão
                        faixaDesconto = RetornarMenorFaixaCampanha(campanhas.Num_cd, campanhaFaixa)
                        ' Both steps query the database again and rewrite installment data for
                        ' every qualifying campaign. They must run before AplicarDesconto, because
                        ' its checks read DiasMaiorAtrasoVenda, dataCriacaoVenda, StatusCobranca
                        ' and CategoriaProduto.
                        FiltroParcelasMaisAtrasadas(campanhas.InadimplenciaInicial_cd, campanhas.InadimplenciaFinal_cd)
                        FiltroDadosDasVendas()
                        AplicarDesconto(campanhas, parcelasComDesconto, empresa, obra, parcelas, parcelasStatusCobranca, categoriaDeProduto, campanhaFaixa, DescontosAntecipacao, faixaDesconto)
                    End If

                    campanhas.MoveNext()

                End While

                ' True only means the campaigns were processed, not that any installment got a
                ' discount.
                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function

        Private Sub PreencherDTODescontoAntecipacao(descontosAntecipacao As List(Of DTODescontoAntecipacao),
                                                    parc As ParcelaComDesconto,
                                                    idFaixa As Long,
                                                    ByRef gerenciadora As CampanhaDesconto,
                                                    ByRef gerFaixasMesesAntec As CampanhaDescontoFaixasMesesAntec,
                                                    ByRef gerDescontoParcelas As CampanhaDescontoParcelas)
            Try

                'Verifica se o idFaixa está igual a 0, significa que não foi encontrado primeiro Where, mas não significa que não exista faixa.
                If idFaixa <= 0 Then Exit Sub

                ' There is at most one DTO per sale and range, and the project comparison ignores
                ' case.
                If descontosAntecipacao.Where(Function(v) v.CodigoEmpresa = parc.Empresa _
                                              AndAlso v.Obra.ToUpper() = parc.Obra.ToUpper() _
                                              AndAlso v.Venda = parc.Venda _
                                              AndAlso v.IdFaixa = idFaixa).Count = 0 Then

                    ' This moves to the range row that CalcularDesconto matched, so the percentage
                    ' and month bounds below come from that row.
                    gerFaixasMesesAntec.DefaultView.Filter = $" NumCd_cdfm = {gerenciadora.Num_cd} AND Num_cdfm = {idFaixa}"

                    Dim Desconto As New DTODescontoAntecipacao
                    Desconto.CodigoCampanha = gerenciadora.Num_cd
                    Desconto.DescricaoCampanha = gerenciadora.Descr_cd
                    Desconto.PorEmpresa = gerenciadora.ConfiguracaoPorEmpresa_dc
                    Desconto.QuantidadeMinima = gerenciadora.QtdeParcelasRec_cd
                    Desconto.ValorMinimo = gerenciadora.ValMinimoRecebimento_cd
                    Desconto.AtrasoMinimo = gerenciadora.InadimplenciaInicial_cd
                    Desconto.AtrasoMaximo = gerenciadora.InadimplenciaFinal_cd
                    Desconto.DataCadastroVendaInicio = gerenciadora.DataInicioVenda_cd
                    Desconto.DataCadastroVendaFinal = gerenciadora.DataTerminoVenda_cd

                    ' The view is left filtered to this campaign. ValidarFiltroTipoParcela sets
                    ' its own filter before reading, so the filter does not carry over into it.
                    gerDescontoParcelas.DefaultView.Filter = $"NumCd_cdp = {gerenciadora.Num_cd} "
                    While Not gerDescontoParcelas.DefaultView.EOF()
                        Desconto.TiposParcelasPermitidas.Add(gerDescontoParcelas.TipoPar_cdp.ToUpper.Trim())
                        gerDescontoParcelas.MoveNext()
                    End While

                    Desconto.IdFaixa = CInt(idFaixa)
                    Desconto.PercentualDesconto = gerFaixasMesesAntec.Valor_cdfm
                    Desconto.TipoDesconto = DTODescontoAntecipacao.eTipoDesconto.Antecipacao_Faixa
                    Desconto.DescontoAteHabitese = False
                    Desconto.TipoObra = DTODescontoAntecipacao.eTipoObra.Todas
                    Desconto.Quitacao = DTODescontoAntecipacao.eTipoCalculoQuitacao.Antecipam_parcelas
                    Desconto.FaixaInicio = gerFaixasMesesAntec.MesInicio_cdfm
                    Desconto.FaixaFinal = gerFaixasMesesAntec.MesFinal_cdfm
                    Desconto.TipoFaixa = gerenciadora.TipoFaixa_cd
                    Desconto.CodigoEmpresa = parc.Empresa
                    Desconto.Obra = parc.Obra
                    Desconto.Venda = parc.Venda
                    descontosAntecipacao.Add(Desconto)

                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub AplicarDesconto(ByRef gerenciadora As CampanhaDesconto,
                                    ByRef parcelas As HashSet(Of ParcelaComDesconto),
                                    ByRef gerEmpresas As CampanhaDescontoEmpresas,
                                    ByRef gerEmpObra As CampanhaDescontoObra,
                                    ByRef gerDescontoParcelas As CampanhaDescontoParcelas,
                                    ByRef gerStatusCobranca As CampanhaDescontoStatusCobranca,
                                    ByRef gerCategoriaProduto As CampanhaDescontoCategoriasDeProduto,
                                    ByRef gerFaixasMesesAntec As CampanhaDescontoFaixasMesesAntec,
                                    ByRef descontosAntecipacao As List(Of DTODescontoAntecipacao),
                                    faixaManual As Long)

            Try

                Dim empresa As Short
                Dim obra As String = String.Empty

                Dim idFaixa As Long = 0

                ' Carrega as fases
                Dim lstFases As New List(Of Long)

                'Aplica os descontos
                'Se configuraPorEmpresa_dc = 1 -> Utiliza a tabela de vigências CampanhaDescontoEmpresas
                If gerenciadora.ConfiguracaoPorEmpresa_dc Then

                    ' The filter is cleared before it is set, the same pattern used for every
                    ' shared view here.
                    gerEmpresas.DefaultView.Filter = ""
                    gerEmpresas.DefaultView.Filter = $"NumCd_cde = {gerenciadora.Num_cd} "

                    While Not gerEmpresas.DefaultView.EOF()

                        empresa = gerEmpresas.Empresa_cde

                        ' Only installments that are paid ahead and have no discount yet are
                        ' taken. Once a campaign gives an installment a discount, later campaigns
                        ' in the loop skip it, so the first qualifying campaign in recordset order
                        ' wins. ToList fixes the selection before any discount is written.
                        For Each parc As ParcelaComDesconto In parcelas.Where(Function(p) p.Empresa = empresa _
                                                                              AndAlso p.MesesAdiantado > 0 _
                                                                              AndAlso p.ValorDoDesconto = 0).ToList()
                            'verificar data inicio e fim de desconto
                            'verificar a data da venda (cadastro)
                            'quantidade de dias em atraso = ParcelaMaisAtrasada

                            If ValidaDataInicioFimCriacaoVenda(gerenciadora.DataInicioVenda_cd, gerenciadora.DataTerminoVenda_cd, parc.dataCriacaoVenda) AndAlso
                               ValidarMaiorAtraso(gerenciadora.InadimplenciaInicial_cd, gerenciadora.InadimplenciaFinal_cd, parc.DiasMaiorAtrasoVenda) AndAlso
                               ValidarFiltroTipoParcela(gerenciadora.Num_cd, gerDescontoParcelas, parc.TipoDaParcela) AndAlso
                               ValidarFiltroStatusCobranca(gerenciadora.Num_cd, gerStatusCobranca, parc.StatusCobranca) AndAlso
                               ValidarFiltroCategoriaProduto(gerenciadora.Num_cd, gerCategoriaProduto, parc.CategoriaProduto) Then

                                idFaixa = CalcularDesconto(gerenciadora.Num_cd, gerFaixasMesesAntec, parc, faixaManual)

                                PreencherDTODescontoAntecipacao(descontosAntecipacao, parc, idFaixa, gerenciadora, gerFaixasMesesAntec, gerDescontoParcelas)

                            End If

                        Next

                        gerEmpresas.MoveNext()

                    End While

                Else

                    gerEmpObra.DefaultView.Filter = ""
                    gerEmpObra.DefaultView.Filter = $"NumCd_cdo = {gerenciadora.Num_cd}"

                    While Not gerEmpObra.DefaultView.EOF

                        empresa = gerEmpObra.Empresa_cdo
                        obra = gerEmpObra.Obra_cdo.ToUpper()

                        ' This follows the same rule as the company branch, narrowed to the
                        ' campaign's project. The project code is upper-cased above, so it only
                        ' matches installments whose Obra is held in upper case.
                        For Each parc As ParcelaComDesconto In parcelas.Where(Function(p) p.Empresa = empresa AndAlso
                                                                                          p.Obra = obra AndAlso
                                                                                          p.MesesAdiantado > 0 AndAlso
                                                                                          p.ValorDoDesconto = 0).ToList()
                            'Atribui esta condição para garantir que os dados foram devidamente carregados no objeto antes de serem utilizados no calculo de parcela

                            'verificar data inicio e fim de desconto
                            'verificar a data da venda (cadastro)
                            'quantidade de dias em atraso = ParcelaMaisAtrasada

                            If ValidaDataInicioFimCriacaoVenda(gerenciadora.DataInicioVenda_cd, gerenciadora.DataTerminoVenda_cd, parc.dataCriacaoVenda) AndAlso
                               ValidarMaiorAtraso(gerenciadora.InadimplenciaInicial_cd, gerenciadora.InadimplenciaFinal_cd, parc.DiasMaiorAtrasoVenda) AndAlso
                               ValidarFiltroTipoParcela(gerenciadora.Num_cd, gerDescontoParcelas, parc.TipoDaParcela) AndAlso
                               ValidarFiltroStatusCobranca(gerenciadora.Num_cd, gerStatusCobranca, parc.StatusCobranca) AndAlso
                               ValidarFiltroCategoriaProduto(gerenciadora.Num_cd, gerCategoriaProduto, parc.CategoriaProduto) Then

                                idFaixa = CalcularDesconto(gerenciadora.Num_cd, gerFaixasMesesAntec, parc, faixaManual)

                                PreencherDTODescontoAntecipacao(descontosAntecipacao, parc, idFaixa, gerenciadora, gerFaixasMesesAntec, gerDescontoParcelas)

                            End If

                        Next

                        gerEmpObra.MoveNext()

                    End While

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' This returns the smallest NumCdf_cdfm among the campaign's rows. It returns 0 when there
        ''' are none or on error, and 0 then matches no row in CalcularDesconto.
        ''' </summary>
        Private Function RetornarMenorFaixaCampanha(id As Integer, ByRef gerFaixasMesesAntec As CampanhaDescontoFaixasMesesAntec) As Long
            Try
                Dim fz As Long

                gerFaixasMesesAntec.Filter = $" NumCd_cdfm = {id}"

                If gerFaixasMesesAntec.DefaultView.EOF Then Return 0

                fz = gerFaixasMesesAntec.NumCdf_cdfm

                While Not gerFaixasMesesAntec.DefaultView.EOF
                    If fz > gerFaixasMesesAntec.NumCdf_cdfm Then fz = gerFaixasMesesAntec.NumCdf_cdfm
                    gerFaixasMesesAntec.MoveNext()
                End While
                'IMPORTANTE, LIMPAR FILTRO POIS ALTERA RECORDSET BASE
                gerFaixasMesesAntec.Filter = ""
                ' The view is moved back to its first row for the next reader of the shared view.
                gerFaixasMesesAntec.DefaultView.MoveFirst()
                Return fz
            Catch ex As Exception
                Return 0
            End Try
        End Function

        Private Function MontarChaveVendas() As String

            Try
                Dim sep As String = ","

                ' The key format matches Fn_ListEmpObrNum with a "," separator, for example
                ' "1-OBRA/20,1-OBRA/21". An empty set gives "".
                Return String.Join(sep, parcelasComDesconto.Select(Function(p) $"{p.Empresa}-{p.Obra}/{p.Venda}").Distinct().ToArray())

            Catch ex As Exception
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Only groups numbered above zero count. Example: with a minimum of 3, a group 2 holding 3
        ''' installments passes. A minimum of 0 or 1 always passes.
        ''' </summary>
        Private Function FiltroQuantidadeReceber(quatidadeMinima As Integer) As Boolean

            Try

                'A verificação por grupo só deve ser feita se quantidade mínima for maior que 1 parcela
                If quatidadeMinima <= 1 Then Return True

                'Filtra as parcelas por grupo de parcelas e verifica se tem pelo menos x parcelas no grupo, no caso a quantidade mínima passada por parametro
                For Each grupo As Integer In parcelasComDesconto.Where(Function(p) p.GrupoRecebimento > 0).Select(Function(p) p.GrupoRecebimento).Distinct().ToList()
                    If parcelasComDesconto.Where(Function(p) p.GrupoRecebimento = grupo).Count >= quatidadeMinima Then Return True
                Next

                'Caso não encontre um grupo com quantidade mínima igual ou menor que o que está parametrizado, retona falso
                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Unlike the quantity check, group 0 is included here. The check passes when the
        ''' installments of any one group sum to at least the minimum. Example: minimum 500, group 1
        ''' sums to 300 and group 2 to 600, so it passes.
        ''' </summary>
        Private Function FiltroValorMinimoRecebimento(valorMinimo As Decimal) As Boolean

            Try

                If valorMinimo <= 0 Then Return True

                For Each grupo As Integer In parcelasComDesconto.Select(Function(p) p.GrupoRecebimento).Distinct().ToList()
                    If parcelasComDesconto.Where(Function(p) p.GrupoRecebimento = grupo).Select(Function(p) p.Valor).Sum() >= valorMinimo Then Return True
                Next

                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        Private Sub FiltroParcelasMaisAtrasadas(diasMinimo As Integer, diasMaximo As Integer)
            Try


                Dim parcMaisAtrasada As ContasReceber

                ' The query runs only when both bounds are positive and in order; otherwise
                ' DiasMaiorAtrasoVenda is not touched. Only sales inside the range are returned,
                ' so the installments of other sales keep their previous value.
                If diasMinimo > 0 AndAlso diasMaximo > 0 AndAlso diasMaximo >= diasMinimo Then

                    parcMaisAtrasada = New ContasReceber

                    parcMaisAtrasada.CarregarConsulta(DadosParcelasMaisAtrasadas(MontarChaveVendas(), diasMinimo, diasMaximo))

                    While Not parcMaisAtrasada.DefaultView.EOF

                        For Each parc As ParcelaComDesconto In parcelasComDesconto.Where(Function(p) p.Empresa = parcMaisAtrasada.Empresa_prc AndAlso
                                                                                                     p.Obra = parcMaisAtrasada.Obra_Prc.ToUpper AndAlso
                                                                                                     p.Venda = parcMaisAtrasada.NumVend_prc).ToList()
                            parc.DiasMaiorAtrasoVenda = CInt(parcMaisAtrasada.DefaultView.Fields("MaiorAtraso_prc").Value)
                        Next

                        parcMaisAtrasada.MoveNext()
                    End While
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub FiltroDadosDasVendas()

            Try

                Dim gerVendas As New Repositorio.Vendas

                gerVendas.LoadFromSqlRepository(DadosDasVendasDasParcelas(MontarChaveVendas()))

                ' With no sale rows, installments keep the data they already had.
                If gerVendas.RowCount = 0 Then Exit Sub

                For Each parc As ParcelaComDesconto In parcelasComDesconto.ToList()

                    gerVendas.DefaultView.Filter = ""
                    gerVendas.DefaultView.Filter = $"Empresa_ven = {parc.Empresa} AND Obra_Ven = '{Replace(parc.Obra, "'", "''")}' AND Num_Ven = {parc.Venda}"

                    If gerVendas.DefaultView.EOF Then Continue For

                    parc.dataCriacaoVenda = gerVendas.Data_Ven
                    ' "3-7-" gives [3, 7]. Empty pieces are skipped, and a non-numeric piece
                    ' throws.
                    parc.StatusCobranca = gerVendas.StatusCobranca_Ven.Split("-"c).Where(Function(x) Not String.IsNullOrEmpty(x)).Select(Function(x) Convert.ToInt32(x)).ToList()
                    ' The query returns one row per sale item, so every item's category is added
                    ' to the installment.
                    While Not gerVendas.DefaultView.EOF
                        parc.CategoriaProduto.Add(gerVendas.DefaultView.Fields("CodCat_cp").Value.ToString().Trim().ToUpper())
                        gerVendas.MoveNext()
                    End While

                Next

            Catch ex As Exception
                Throw
            End Try

        End Sub

        Private Function ValidaDataInicioFimCriacaoVenda(dataInicio As Date, dataFim As Date, dataCriacao As Date) As Boolean
            Try
                ' Se a data for 0 a condição de filtro é sempre verdaderia.
                'caso contrário, filtra no intervalo
                If dataInicio = Nothing OrElse dataFim = Nothing Then Return True

                ' Both ends of the sale-date range are inclusive.
                Return dataCriacao >= dataInicio AndAlso dataCriacao <= dataFim
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Valida o maior atraso de pagamento,
        ''' Se o maior atraso do grupo de parcelas do cliente estiver entre o minimo e máximo, IGUAL OU MENOR retorna verdadeiro.
        ''' Caso contrário, retornar falso para desconsiderar o cliente.
        ''' </summary>
        ''' <param name="diaInicio">Dias de atraso mínimo</param>
        ''' <param name="diaFim">Dias de atraso máximo</param>
        ''' <param name="maiorAtraso">Dias de atraso do grupo de parcelas do cliente</param>
        ''' <returns>Se o maior atraso do grupo de parcelas do cliente estiver entre o minimo e máximo, IGUAL OU MENOR retorna verdadeiro.</returns>
        Private Function ValidarMaiorAtraso(diaInicio As Short, diaFim As Short, maiorAtraso As Integer) As Boolean
            Try
                ' Zero or negative on both bounds turns the check off. Otherwise both bounds are
                ' inclusive: with 0 and 30, a sale 30 days late passes and one 31 days late fails.
                If diaInicio <= 0 AndAlso diaFim <= 0 Then Return True
                Return maiorAtraso >= diaInicio AndAlso maiorAtraso <= diaFim
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Valida se o tipo de parcela é permitido no cadastro de campanha de desconto.
        ''' </summary>
        ''' <param name="id">Código da campanha de desconto.</param>
        ''' <param name="gerDescontoParcelas">Objeto com os tipos de parcela das campanhas de desconto.</param>
        ''' <param name="tipoParcela">Tipo da parcela.</param>
        ''' <returns>Se o tipo de parcela é permitido.</returns>
        Private Function ValidarFiltroTipoParcela(ByVal id As Integer, ByRef gerDescontoParcelas As CampanhaDescontoParcelas, ByVal tipoParcela As String) As Boolean
            ' Unlike the status and category checks, this one only looks at this campaign's rows.
            ' A campaign with no type rows accepts every type.
            Try
                gerDescontoParcelas.DefaultView.Filter = $"NumCd_cdp = {id}"
                If gerDescontoParcelas.DefaultView.EOF Then Return True ' Se não possuo registros é válido para qualquer TipoParcela

                gerDescontoParcelas.DefaultView.Filter = $"NumCd_cdp = {id} AND TipoPar_cdp = '{tipoParcela}'"
                Return Not gerDescontoParcelas.DefaultView.EOF

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The check passes when the sale has no status, or when no status rows were loaded for any
        ''' campaign. Otherwise the sale fails as soon as one of its statuses is listed for this
        ''' campaign, and passes when none of them is listed.
        ''' </summary>
        Private Function ValidarFiltroStatusCobranca(ByVal id As Integer, ByRef gerStatusCobranca As CampanhaDescontoStatusCobranca, ByVal statusCobrancas As List(Of Integer)) As Boolean
            Try
                ' Clearing the filter makes the EOF test below look at the rows of every loaded
                ' campaign, not only this one.
                gerStatusCobranca.Filter = ""
                'Montar consulta para verificar se para uma determinada campanha existe registro cadastrados na tabela de relacionamento com status de cobranças
                ' verificar se não possui registro e se a coleção de status de cobrança é vazia
                If statusCobrancas.Count = 0 OrElse gerStatusCobranca.DefaultView.EOF Then Return True

                ' verifique se para cada status de cobrança da venda exista um status de cobrança permitido na campanha de desconto
                For Each statusCobranca As Integer In statusCobrancas
                    gerStatusCobranca.DefaultView.Filter = $"NumCd_cds = {id} AND CodigoStc_cds = {statusCobranca}"
                    'Verificar primeiro o se possui um dos statuscobranca existe na coleção de status liberados
                    'retornar status que possui valor
                    If Not gerStatusCobranca.DefaultView.EOF Then Return False
                Next

                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The check passes when no category rows were loaded for any campaign. Otherwise at least
        ''' one of the sale's categories must be listed for this campaign. A sale with no categories
        ''' fails, as does a campaign with no rows while other campaigns have rows. Both sides are
        ''' upper-cased, so the match ignores case.
        ''' </summary>
        Private Function ValidarFiltroCategoriaProduto(ByVal id As Integer, ByRef gerCategoriaProduto As CampanhaDescontoCategoriasDeProduto, ByVal categoriaProduto As List(Of String)) As Boolean
            Try
                gerCategoriaProduto.DefaultView.Filter = ""

                'se não possuir registro na tabela de relacionamento de categoria ou se todos registros estão no estado EOF, retornar válido para forçar o calculo
                If gerCategoriaProduto.DefaultView.EOF Then Return True

                For Each catProduto As String In categoriaProduto
                    gerCategoriaProduto.DefaultView.Filter = $" NumCd_cdc = {id} AND CodigoCdp_cdc ='{catProduto}' "
                    'Verificar primeiro o se possui um dos catProduto existe na coleção de status liberados
                    'retornar status que possui valor
                    If Not gerCategoriaProduto.DefaultView.EOF Then Return True
                Next

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function CalcularCoeficiente(valor As Double, periodos As Long, tipoCalculo As Byte) As Double
            Try
                If tipoCalculo = 0 Then
                    ' calculo percentual
                    valor = valor / 100
                    ' The percentage type compounds the monthly rate over the months paid ahead:
                    ' 2% for 6 months gives 1.02^6 ≈ 1.1262. Any other type uses Valor_cdfm
                    ' directly as the coefficient and ignores the periods.
                    Return CDbl((1 + valor) ^ periodos)
                Else
                    'Seria o calculo VPL
                    'Retornando o valor da parcela (Coeficiente)
                    Return valor
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function CalcularDesconto(id As Integer,
                                          ByRef gerFaixasMesesAntec As CampanhaDescontoFaixasMesesAntec,
                                          ByRef parc As ParcelaComDesconto, faixaManual As Long) As Long
            ' This writes the rate, discount and final value onto the installment. It returns the
            ' matched row's Num_cdfm, or -1 when no window fits.
            Try
                Dim coeficiente As Double

                ' The flag is set before the lookup. It stays True even when no window matches and
                ' -1 is returned; only an exception resets it.
                parc.DescontoCalculado = True

                gerFaixasMesesAntec.DefaultView.Filter = ""
                ' The row must match the campaign, the chosen range number and a month window that
                ' holds MesesAdiantado, with both window bounds inclusive. The filter is cleared
                ' first so that nothing left by an earlier call narrows the view.
                gerFaixasMesesAntec.DefaultView.Filter = $"NumCd_cdfm = {id} AND NumCdf_cdfm = {faixaManual} AND MesInicio_cdfm <= {parc.MesesAdiantado} AND MesFinal_cdfm  >= {parc.MesesAdiantado} "

                ' -1 makes PreencherDTODescontoAntecipacao add nothing, since it exits on any id
                ' of zero or less.
                If gerFaixasMesesAntec.DefaultView.EOF Then Return -1

                coeficiente = CalcularCoeficiente(gerFaixasMesesAntec.Valor_cdfm, parc.MesesAdiantado, gerFaixasMesesAntec.TipoDesconto_cdfm)

                ' The rate is the share of the installment removed when it is divided by the
                ' coefficient, because value × (c − 1) / c equals value − value / c. Example:
                ' Valor_cdfm 1, 3 months ahead, percentage type: c = 1.01³ = 1.030301, so the rate
                ' is about 2.941% and an installment of 1000.00 gets a discount of 29.41.
                parc.TaxaDeDesconto = (coeficiente - 1) / coeficiente * 100
                parc.ValorDoDesconto = Math.Round(CDbl(parc.TaxaDeDesconto * (parc.Valor / 100)), 2)

                ' A discount that would reach or exceed the installment drops to zero, so the
                ' final value here is never below zero and equals the full value in that case.
                ' Because the discount stays 0, later campaigns in CalcularDescontosParcelas still
                ' select this installment.
                If parc.ValorDoDesconto >= parc.Valor Then parc.ValorDoDesconto = 0

                parc.ValorFinalDaParcela = parc.Valor - parc.ValorDoDesconto

                ' This returns the row's own Num_cdfm, not the range number.
                ' PreencherDTODescontoAntecipacao filters on it to reach this same row again and
                ' stores it as IdFaixa.
                Return gerFaixasMesesAntec.Num_cdfm

            Catch ex As Exception
                parc.DescontoCalculado = False
                Throw
            End Try
        End Function


#End Region

        Private disposedValue As Boolean

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Nothing is released here; Dispose only records that it was called.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        <DispId(8)>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#Region "Metodos Privados"
        ''' <summary>
        ''' Sql das campanhas ativas em determinada data informada no parametro
        ''' </summary>
        ''' <param name="dataCalculo">Data de calculo das campanhas que estão entre inicio e termino para a data calculo</param>
        ''' <returns>Sql das campanhas</returns>
        Private Function CampanhasAtivasNaDataSQL(dataCalculo As Date) As String
            Try
                ' BETWEEN includes both the start and the end date.
                Return $"
 SELECT DISTINCT CampanhaDesconto.*
 FROM  CampanhaDesconto 
 WHERE  CampanhaDesconto.AtInat_cd       = 0 
    AND CampanhaDesconto.TipoFaixa_cd    = 1 
    AND CampanhaDesconto.TipoDesconto_cd = 0 
    AND {MetodosGerais.FormatarDataBD(dataCalculo, False)} BETWEEN CampanhaDesconto.DataInicio_cd AND CampanhaDesconto.DataTermino_cd;"

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql das campanhas que não possuem datas de ativação cadastradas
        ''' </summary>
        ''' <returns>Sql das campanhas</returns>
        Private Function CampanhasAtivasPorEmpresaSQL() As String
            Try
                Return "
 SELECT DISTINCT CampanhaDesconto.*
 FROM  CampanhaDesconto 
 WHERE  CampanhaDesconto.AtInat_cd       = 0 
    AND CampanhaDesconto.TipoFaixa_cd    = 1 
    AND CampanhaDesconto.TipoDesconto_cd = 0 
    AND (CampanhaDesconto.DataInicio_cd IS NULL
    AND CampanhaDesconto.DataTermino_cd IS NULL);"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql com as campanhas desejadas
        ''' </summary>
        ''' <param name="numCampanhas">Ids das campanhas</param>
        ''' <returns>Sql das campanhas</returns>
        Private Function CampanhasDescontoSQL(numCampanhas As String) As String
            Try
                Return $"
SELECT CampanhaDesconto.*
FROM  CampanhaDesconto 
WHERE CampanhaDesconto.Num_cd IN (0{numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql das parcelas da campanha
        ''' </summary>
        ''' <param name="numCampanhas">Ids das campanhas</param>
        ''' <returns>Sql das campanhas</returns>
        Private Function CapanhasParcelasSQL(numCampanhas As String) As String
            Try
                Return $"
 SELECT * 
 FROM  CampanhaDescontoParcelas
 WHERE CampanhaDescontoParcelas.NumCd_cdp IN (0{numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql das Status Cobrança da campanha
        ''' </summary>
        ''' <param name="numCampanhas">Ids das campanhas</param>
        ''' <returns>Sql das campanhas</returns>
        Private Function CampanhasStatusCobrancaSQL(numCampanhas As String) As String
            Try
                Return $"
 SELECT * 
 FROM  CampanhaDescontoStatusCobranca
 WHERE CampanhaDescontoStatusCobranca.NumCd_cds IN (0{numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql das Categorias de Produtos da campanha
        ''' </summary>
        ''' <param name="numCampanhas">Ids das campanhas</param>
        ''' <returns>Sql das campanhas</returns>
        Private Function CampanhasCategoriasDeProdutoSQL(numCampanhas As String) As String
            Try
                Return $"
 SELECT Num_cdc
	  , NumCd_cdc
	  , UPPER(CodigoCdp_cdc) AS CodigoCdp_cdc
FROM   CampanhaDescontoCategoriasDeProduto
 WHERE CampanhaDescontoCategoriasDeProduto.NumCd_cdc IN (0{numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql das faixas da campanha
        ''' </summary>
        ''' <param name="numCampanhas">Ids das campanhas</param>
        ''' <param name="faixaManual">Faixa selecionada pelo usuário</param>
        ''' <returns>Sql das campanhas</returns>
        Private Function CampanhasFaixasMesesAntecSQL(numCampanhas As String, faixaManual As Integer) As String
            Try
                ' With a manual range, only that range's rows are loaded. Otherwise every range is
                ' loaded, ordered by range number.
                If faixaManual > 0 Then
                    Return $"
 SELECT * 
 FROM  CampanhaDescontoFaixasMesesAntec 
 WHERE  CampanhaDescontoFaixasMesesAntec.NumCd_cdfm IN (0{numCampanhas})
    AND CampanhaDescontoFaixasMesesAntec.NumCdf_cdfm = {faixaManual};"
                Else
                    Return $"
 SELECT * 
 FROM  CampanhaDescontoFaixasMesesAntec 
 WHERE CampanhaDescontoFaixasMesesAntec.NumCd_cdfm IN (0{numCampanhas})
 ORDER BY CampanhaDescontoFaixasMesesAntec.NumCdf_cdfm ;"
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql das faixas e seus usuários nas campanhas
        ''' </summary>
        ''' <param name="numCampanhas">Ids de campanha válida para o cálculo</param>
        ''' <returns>Sql das faixas e usuários das campanhas</returns>
        Private Function CampanhasFaixasUsuariosSQL(numCampanhas As String) As String
            Try
                ' There is no leading 0 here, because the key already starts with it.
                Return $"
  SELECT CampanhaDescontoFaixasUsuarios.NumCd_cdfu
	  , CampanhaDescontoFaixasUsuarios.NumCdf_cdfu
	  , UPPER(CampanhaDescontoFaixasUsuarios.Usuario_cdfu) AS Usuario_cdfu
  FROM CampanhaDescontoFaixasUsuarios
  WHERE  CampanhaDescontoFaixasUsuarios.NumCd_cdfu IN({numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql com as empresas da campanha de desconto.
        ''' </summary>
        ''' <param name="numCampanhas">Ids da(s) campanha(s) informadas pelo usuário SEPARADAS POR VÍRGULA.</param>
        ''' <returns>Sql com as empresas da campanha de desconto.</returns>
        Private Function CampanhasPorEmpresa(numCampanhas As String) As String
            Try
                Return $"
SELECT CampanhaDescontoEmpresas.*
FROM CampanhaDescontoEmpresas
WHERE CampanhaDescontoEmpresas.numcd_cde IN (0{numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql com as obras da campanha de desconto.
        ''' </summary>
        ''' <param name="numCampanhas">Ids da(s) campanha(s) informadas pelo usuário SEPARADAS POR VÍRGULA.</param>
        ''' <returns>Sql com as obras da campanha de desconto.</returns>
        Private Function CampanhasPorObra(numCampanhas As String) As String
            Try
                Return $"
 SELECT * 
 FROM CampanhaDescontoObra 
 WHERE CampanhaDescontoObra.NumCd_cdo IN (0{numCampanhas});"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sql com os dados das vendas.
        ''' </summary>
        ''' <param name="chaveVendas">Lista de empresa-obra/venda SEPARADAS POR VÍRGULA, ex: 1-OBRA/20, 1-OBRA/21, 1-OB/2</param>
        ''' <returns>Sql com os dados das vendas.</returns>
        Private Function DadosDasVendasDasParcelas(chaveVendas As String) As String
            ' ISNULL turns a missing status or category into ''. A missing status then splits into
            ' an empty list, and a missing category is added as an empty code.
            Return $"
 SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven, ISNULL(Vendas.StatusCobranca_Ven, '') AS StatusCobranca_Ven,  ISNULL(PrdSrvCat.CodCat_cp, '') AS CodCat_cp
 FROM Vendas 
 INNER JOIN   ItensVenda 
    ON  ItensVenda.Empresa_itv = Vendas.Empresa_ven 
    AND ItensVenda.Obra_Itv    = Vendas.Obra_Ven 
    AND ItensVenda.NumVend_Itv = Vendas.Num_Ven 
 LEFT JOIN PrdSrvCat 
    ON  PrdSrvCat.CodProd_cp = ItensVenda.Produto_Itv 
 INNER JOIN dbo.Fn_ListEmpObrNum('{Replace(chaveVendas, "'", "''")}',',') AS EmpObrNum
    ON  EmpObrNum.Empresa = Vendas.Empresa_ven
    AND EmpObrNum.obra    = Vendas.Obra_Ven
    AND EmpObrNum.numero  = Vendas.Num_Ven;"
        End Function

        ''' <summary>
        ''' Sql com as dados das parcelas mais atrasadas por vendas.
        ''' </summary>
        ''' <param name="chaveVendas">Lista de empresa-obra/venda SEPARADAS POR VÍRGULA, ex: 1-OBRA/20, 1-OBRA/21, 1-OB/2</param>
        ''' <param name="diasMinimo">Dias mínimo de atraso para efetuar o filtro</param>
        ''' <param name="diasMaximo">Dias máximo de atraso para efetuar o filtro</param>
        ''' <returns>Sql com as dados das parcelas mais atrasadas por vendas.</returns>
        Private Function DadosParcelasMaisAtrasadas(chaveVendas As String, diasMinimo As Integer, diasMaximo As Integer) As String
            Try
                Return $"
SELECT * 
 FROM ( 
       SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc 
           , DATEDIFF(dd , MIN(ContasReceber.Data_prc) , {MetodosGerais.FormatarDataBD(Date.Now, False)}) AS MaiorAtraso_prc
       FROM   ContasReceber WITH(NOLOCK) 
       WHERE  ContasReceber.Data_Prc < {MetodosGerais.FormatarDataBD(Date.Now, False)}
       GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc 
      ) AS ParcelaMaisAtrasada
 INNER JOIN dbo.Fn_ListEmpObrNum('{Replace(chaveVendas, "'", "''")}',',') AS EmpObrNum
    ON  EmpObrNum.Empresa = ParcelaMaisAtrasada.Empresa_prc
    AND EmpObrNum.obra    = ParcelaMaisAtrasada.Obra_Prc
    AND EmpObrNum.numero  = ParcelaMaisAtrasada.NumVend_prc
WHERE  ParcelaMaisAtrasada.MaiorAtraso_prc >= {diasMinimo}
   AND ParcelaMaisAtrasada.MaiorAtraso_prc <= {diasMaximo};"
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Sql com as faixas para montar cboxFaixa.
        ''' </summary>
        ''' <param name="numCampanhas">Ids da(s) campanha(s) informadas pelo usuário SEPARADAS POR VÍRGULA.</param>
        ''' <param name="usuario">Login do usuário que está efetuando o cálculo.</param>
        ''' <returns>Sql com as faixas que o usuário pode selecionar.</returns>
        Private Function FaixasParaSelecionarSQL(numCampanhas As String, usuario As String) As String
            Try
                ' Only ranges linked to the user are listed.
                Return $"
SELECT DISTINCT CampanhaDescontoFaixas.NumCd_cdf, CampanhaDescontoFaixas.Num_cdf, CampanhaDescontoFaixas.Descricao_cdf              
FROM CampanhaDescontoFaixas              
INNER JOIN CampanhaDescontoFaixasUsuarios      
   ON  CampanhaDescontoFaixas.Num_cdf = CampanhaDescontoFaixasUsuarios.NumCdf_cdfu
WHERE  CampanhaDescontoFaixas.NumCd_cdf IN (0{numCampanhas})
   AND CampanhaDescontoFaixasUsuarios.Usuario_cdfu = '{Replace(usuario, "'", "''")}';
"
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class
End Namespace
