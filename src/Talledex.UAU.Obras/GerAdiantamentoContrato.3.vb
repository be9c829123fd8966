' Works out and checks the limits on advance payments for a contract. It checks a proposed limit
' against the contract value and against advances already recorded. It computes what is left of
' that limit and checks a requested advance amount against it. Contract value, limit and limit
' type come from SQL over the contract items and contract tables, and advances come from summing
' AdiantamentoContrato. When the general setting "wconsideradescretsaldcont" equals "Sim", the
' contract value is reduced by retention discounts net of additions, either through
' ConsultarValorRealContrato or by the same subtraction inline. Validators return
' UAU.Comp.ResultadoExecucao with Sucesso and messages, query methods return numbers or
' recordsets, and every caught exception is rethrown as is.
Imports System.Data.SqlClient
Imports Talledex.UAU.Obras.MedicaoContrato
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal.Classes

Partial Public Class GerAdiantamentoContrato

    ''' <summary>
    ''' Checks a proposed advance limit against its rules one at a time and returns at the first
    ''' rule that fails, with messages and without setting Sucesso. On failure, valorMinimo is given
    ''' the nearest value that would have been accepted: 0 for a negative limit, 100 for a
    ''' percentage above 100, the contract value when the limit exceeds it, or the amount already
    ''' advanced (as a value or as a percentage).
    ''' </summary>
    Public Function ValidarValorLimiteAdiantamentoContrato(ByVal limite As Double,
                                                           ByVal tipoPercentual As Boolean,
                                                           ByVal valorContrato As Double,
                                                           ByVal empresa As Int16,
                                                           ByVal contrato As Int32,
                                                           Optional ByRef valorMinimo As Double = 0) As UAU.Comp.ResultadoExecucao
        Dim valorLimite As Double
        Dim resultado As New UAU.Comp.ResultadoExecucao
        Dim configuracao As New UAU.Comp.GerConfiguracoesUAU
        Dim totalAdiantamentos, limiteDoContrato As Double
        Dim Casa As UAU.Comp.CasaDecimal
        Dim contratoCmp As New UAU.Comp.GerContratos

        Try

            If limite < 0 Then
                resultado.Mensagem = "O limite não deve ser negativo."
                valorMinimo = UAU.Comp.MetodosGerais.Round(0, 2, MidpointRounding.AwayFromZero)
                Return resultado
            End If

            If tipoPercentual AndAlso limite > 100 Then
                resultado.Mensagem = "Para o tipo de limite percentual o valor não deve ser maior que 100%"
                valorMinimo = UAU.Comp.MetodosGerais.Round(100, 2, MidpointRounding.AwayFromZero)
                Return resultado
            End If

            ' With a zero contract value, only a positive fixed limit is rejected. A percentage or
            ' zero limit succeeds here at once, and the check against existing advances is
            ' skipped.
            If valorContrato = 0 Then
                If tipoPercentual = False AndAlso limite > 0 Then
                    resultado.Mensagem = "O valor limite de adiantamento deve ser menor ou igual ao valor total do contrato."
                    resultado.Mensagem = " "
                    resultado.Mensagem = String.Format("Valor total do contrato: {0}", valorContrato.ToString("N2"))
                    valorMinimo = UAU.Comp.MetodosGerais.Round(0, 2, MidpointRounding.AwayFromZero)
                    Return resultado
                Else
                    resultado.Sucesso = True
                    Return resultado
                End If
            End If

            ' A percentage is turned into money before the comparisons, rounded to 2 places away
            ' from zero. Example: contract 10,000.00 with limite 15 gives 1,500.00. The comparison
            ' below uses the nominal contract value, before any discounts.
            If tipoPercentual Then
                valorLimite = UAU.Comp.MetodosGerais.Round(valorContrato * limite / 100, 2, MidpointRounding.AwayFromZero)
            Else
                valorLimite = limite
            End If

            If valorLimite > valorContrato Then
                resultado.Mensagem = "O valor limite de adiantamento deve ser menor ou igual ao valor total do contrato."
                resultado.Mensagem = " "
                resultado.Mensagem = String.Format("Valor total do contrato: {0}", valorContrato.ToString("N2"))
                valorMinimo = UAU.Comp.MetodosGerais.Round(valorContrato, 2, MidpointRounding.AwayFromZero)
                Return resultado
            End If


            ' The new limit may not drop below what has already been advanced. This step only runs
            ' when advances exist.
            totalAdiantamentos = ConsultarTotalAdiantamentoContrato(empresa, contrato)

            If totalAdiantamentos > 0 Then

                ' Allows a tolerance of one cent. With 1,000.00 advanced, a limit of 999.99 gives
                ' a difference of 0.01, which is not greater than 0.01, so it passes. A limit of
                ' 999.98 gives 0.02 and is rejected.
                If UAU.Comp.MetodosGerais.Round(totalAdiantamentos - valorLimite, 2, MidpointRounding.AwayFromZero) > 0.01 Then
                    resultado.Mensagem = "O contrato já possui adiantamentos, não será possível alterar o limite para um valor menor que o total já adiantado."
                    resultado.Mensagem = " "

                    If tipoPercentual Then

                        ' For a percentage limit, the minimum is given as a percentage of the real
                        ' contract value (discount-adjusted when the setting is on). It is rounded
                        ' to the price decimals of the measurement configuration. Example: 1,500
                        ' advanced on a real value of 12,000 gives 12.5%.
                        valorContrato = ConsultarValorRealContrato(empresa, contrato, valorContrato)
                        Casa = contratoCmp.ObterCasasDecimaisDoContrato(UAU.Comp.GerContratos.TipoConfigCasasDecimais.TipoMedicao, empresa, contrato)
                        valorMinimo = UAU.Comp.MetodosGerais.Round(totalAdiantamentos * 100 / valorContrato, Casa.Preco, MidpointRounding.AwayFromZero)

                        resultado.Mensagem = String.Format("Percentual total adiantado: {0}%", valorMinimo)
                    Else

                        valorMinimo = UAU.Comp.MetodosGerais.Round(totalAdiantamentos, 2, MidpointRounding.AwayFromZero)
                        resultado.Mensagem = String.Format("Valor total adiantado: {0}", valorMinimo.ToString("N2"))
                    End If


                    Return resultado
                End If

            End If

            ' Values above the nominal contract value were already rejected above. This branch can
            ' therefore only be reached when the real value is lower than the nominal one, that
            ' is, when discounts are being subtracted. It only adds warning messages: execution
            ' falls through and Sucesso is still set to True.
            If tipoPercentual = False Then
                valorContrato = ConsultarValorRealContrato(empresa, contrato, valorContrato)

                If valorLimite > valorContrato Then
                    limiteDoContrato = ConsultarValorDescontosContrato(empresa, contrato)
                    resultado.Mensagem = "O sistema está configurado para considerar os descontos de retenção. O valor limite informado é maior que o saldo do contrato considerando os descontos de retenção."
                    resultado.Mensagem = " "
                    resultado.Mensagem = String.Format("Valor limite informado: {0}", valorLimite.ToString("N2"))
                    ' Adding the discount total back to the real value rebuilds the nominal total
                    ' shown to the user.
                    resultado.Mensagem = String.Format("Valor total do contrato: {0}", (valorContrato + limiteDoContrato).ToString("N2"))
                    resultado.Mensagem = String.Format("Valor total de descontos do contrato: {0}", limiteDoContrato.ToString("N2"))
                    resultado.Mensagem = String.Format("Saldo: {0}", valorContrato.ToString("N2"))
                    resultado.Mensagem = " "
                    resultado.Mensagem = "Ao realizar adiantamentos será considerado o saldo do contrato."
                End If
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the sum of Total_AdCont for one contract. Because of the GROUP BY, a contract with
    ''' no advances yields no row at all rather than a NULL sum, so EOF maps to 0.
    ''' </summary>
    Public Function ConsultarTotalAdiantamentoContrato(ByVal empresa As Int16, ByVal contrato As Int32) As Double
        Dim totalCtz As New UAU.DAL.SqlClientEntity
        Dim sblTotal As New Text.StringBuilder
        Dim resultado As UAUADODB.Recordset
        Try
            With sblTotal

                .Append(String.Format("   SELECT
                                SUM(Total_AdCont) TotalAdiantContrato
                            FROM AdiantamentoContrato
                            WHERE Empresa_AdCont = {0}
                            AND Contrato_AdCont = {1}
                            GROUP BY Empresa_AdCont,
                                     Contrato_AdCont", empresa, contrato))
                resultado = totalCtz.LoadSqlRecordset(.ToString)

                If resultado.EOF Then Return 0

                Return UAU.Comp.MetodosGerais.Dbl(resultado.Fields("TotalAdiantContrato").Value)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always yields exactly one row, because the aggregates have no GROUP BY. It holds the items
    ''' total (quantity times price, rounded to 2 places), the limit type as an integer and the
    ''' stored limit. COALESCE turns a contract without items into zeros in every column.
    ''' </summary>
    Public Function ConsultarDadosValorLimiteDeAdiantamentoDoContrato(ByVal empresa As Int16, ByVal contrato As Int32) As UAUADODB.Recordset
        Dim totalCtz As New UAU.DAL.SqlClientEntity
        Dim sblTotal As New Text.StringBuilder
        Dim resultado As UAUADODB.Recordset
        Try
            With sblTotal

                .Append(String.Format("   SELECT
                                ROUND(COALESCE(SUM(ic.Qtde_itens * ic.Preco_itens), 0),2) valorContrato,
                                COALESCE(MAX(CAST(c.TipoValorLimiteAdiant_cont AS int)), 0) tipoValorLimite,
                                COALESCE(MAX(c.ValorLimiteAdiant_cont), 0) valorLimite
                            FROM ItensContrato ic
                            INNER JOIN contratos c
                                ON c.Empresa_cont = ic.Empresa_itens
                                AND c.Cod_cont = ic.Contrato_itens
                            WHERE Empresa_itens = {0}
                              AND Contrato_itens = {1}", empresa, contrato))
                resultado = totalCtz.LoadSqlRecordset(.ToString)

                Return resultado
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the unused part of the advance limit. A percentage applies to the discount-adjusted
    ''' contract value, while a fixed limit is capped at that value. Advances already made are then
    ''' subtracted and the result is clamped at zero. Example: real value 20,000, a 10% limit and
    ''' 500 advanced give 2,000 - 500 = 1,500.00.
    ''' </summary>
    Public Function ConsultarSaldoLimiteAdiantamentoContrato(ByVal empresa As Int16,
                                                         ByVal contrato As Int32,
                                                         ByVal valorLimite As Double,
                                                         ByVal tipoLimitePercentual As Boolean,
                                                         ByVal valorTotalContrato As Double) As Double

        Dim ctz As New UAU.Comp.GerContratos
        Dim formatar As New UAU.Comp.FormatarUtil
        Dim configuracao As New UAU.Comp.GerConfiguracoesUAU
        Dim saldoLimiteAdiantamento, totalAdiantamentos As Double
        Try
            ' A zero limit means no balance at all, not an unlimited one. This also covers
            ' contracts with no stored limit, since the query defaults it to 0.
            If valorLimite = 0 Then Return 0

            valorTotalContrato = ConsultarValorRealContrato(empresa, contrato, valorTotalContrato)

            If tipoLimitePercentual = False AndAlso valorLimite > valorTotalContrato Then
                valorLimite = valorTotalContrato
            End If

            totalAdiantamentos = ConsultarTotalAdiantamentoContrato(empresa, contrato)
            If tipoLimitePercentual Then
                saldoLimiteAdiantamento = ((valorTotalContrato * valorLimite) / 100) - totalAdiantamentos
            Else
                saldoLimiteAdiantamento = valorLimite - totalAdiantamentos
            End If

            saldoLimiteAdiantamento = If(saldoLimiteAdiantamento < 0, 0, saldoLimiteAdiantamento)

            ' Formatting with "F2" and parsing back rounds the result to two decimal places.
            Return Double.Parse(saldoLimiteAdiantamento.ToString("F2"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when nothing is left of the advance limit. The contract value is reduced by the
    ''' discounts inline rather than through ConsultarValorRealContrato, and the limit is capped at
    ''' that value. Example: total 10,000, discounts 1,000 and a 50% limit give 4,500; with 4,500
    ''' already advanced the balance is 0 and the check fails.
    ''' </summary>
    Public Function ValidarSeHaSaldoParaRealizarAdiantamentos(ByVal empresa As Int16, ByVal contrato As Int32, ByVal valorLimite As Double, ByVal tipoLimitePercentual As Boolean, ByVal valorTotalContrato As Double) As UAU.Comp.ResultadoExecucao
        Dim ctz As New UAU.Comp.GerContratos
        Dim formatar As New UAU.Comp.FormatarUtil
        Dim configuracao As New UAU.Comp.GerConfiguracoesUAU
        Dim saldoLimiteAdiantamento, totalAdiantamentos, valorLimiteCalculado As Double
        Dim resultado As New UAU.Comp.ResultadoExecucao
        Dim sql As New Text.StringBuilder
        Dim consideraDescontos As Boolean
        Dim totalDescontos As Double

        Try
            consideraDescontos = (configuracao.ConsultarConfigGerais("ConfGeral", "wconsideradescretsaldcont", -1) = "Sim")

            If consideraDescontos Then
                totalDescontos = ConsultarValorDescontosContrato(empresa, contrato)
                valorTotalContrato -= totalDescontos
            End If

            ' A percentage applies to the value after discounts. The cap on the next line keeps a
            ' fixed limit from going above it.
            valorLimiteCalculado = If(tipoLimitePercentual, ((valorTotalContrato * valorLimite) / 100), valorLimite)
            valorLimiteCalculado = If(valorLimiteCalculado > valorTotalContrato, valorTotalContrato, valorLimiteCalculado)

            totalAdiantamentos = ConsultarTotalAdiantamentoContrato(empresa, contrato)
            saldoLimiteAdiantamento = (valorLimiteCalculado - totalAdiantamentos)

            saldoLimiteAdiantamento = If(saldoLimiteAdiantamento < 0, 0, saldoLimiteAdiantamento)
            ' The balance is compared after rounding to 2 places, so a positive remainder below
            ' half a cent counts as no balance.
            If UAU.Comp.MetodosGerais.Round(saldoLimiteAdiantamento, 2, MidpointRounding.AwayFromZero) <= 0 Then

                resultado.Mensagem = "Não há saldo limite para realizar adiantamentos."
                resultado.Mensagem = " "
                resultado.Mensagem = String.Format("Valor limite: {0}", valorLimiteCalculado.ToString("N2"))
                If consideraDescontos Then
                    resultado.Mensagem = String.Format("Valor total de descontos do contrato: {0}", totalDescontos.ToString("N2"))
                End If
                resultado.Mensagem = String.Format("Valor total de adiantamentos: {0}", totalAdiantamentos.ToString("N2"))
                resultado.Mensagem = String.Format("Saldo: {0}", saldoLimiteAdiantamento.ToString("N2"))
            End If

            ' Success is derived from the message count, so any message added above makes the
            ' result a failure.
            resultado.Sucesso = resultado.QuantidadeMensagens = 0

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the contract linked to a quotation by checking both the product and the service
    ''' quotation temp tables. Only the first returned row is read. Its column is named after the
    ''' first SELECT, so a match from either table is read as NumContServico_temp. No rows gives 0.
    ''' </summary>
    Public Function ConsultarContratoDaCotacao(ByVal empresa As Int16, ByVal cotacao As Int32) As Int32
        Dim ctzCmp As New UAU.DAL.SqlClientEntity

        Dim sblTotal As New Text.StringBuilder
        Dim Resultado As UAUADODB.Recordset
        Try
            With sblTotal

                .Append(String.Format("   SELECT DISTINCT
                              NumContServico_temp
                            FROM ItensCot_temp
                              WHERE Empresa_temp = {0}
                                 AND Cotacao_temp = {1}
                                 AND NumContServico_temp IS NOT NULL
                            UNION ALL
                            SELECT DISTINCT Contrato_ServTemp 
                                  FROM ItensCotServ_temp
		                              WHERE Empresa_ServTemp = {2}
			                              AND Cotacao_ServTemp = {3}
			                              AND Contrato_ServTemp IS NOT NULL", empresa, cotacao, empresa, cotacao))

                Resultado = ctzCmp.LoadSqlRecordset(.ToString)

                If Resultado.RecordCount = 0 Then Return 0

                Return Resultado.Fields("NumContServico_temp").Value
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that a requested advance fits within the remaining limit of the contract. When no
    ''' contract is passed, it is resolved from the quotation. The result of the permission check
    ''' from GerContratos is reused as the object returned from then on.
    ''' </summary>
    Public Function ValidarValorComSaldoLimiteAdiantamento(ByVal empresa As Int16, ByVal cotacao As Int32, ByVal valor As Double, Optional ByVal contrato As Int32 = 0) As UAU.Comp.ResultadoExecucao
        Dim cmpCtz As New UAU.Comp.GerContratos
        Dim resultado As UAU.Comp.ResultadoExecucao
        Dim recsContLimite As UAUADODB.Recordset
        Dim saldo, limite, valorTotalContrato As Double
        Dim tipoLimitePercentual, naoFaturaDireto As Boolean

        Try

            If contrato = 0 Then contrato = ConsultarContratoDaCotacao(empresa, cotacao)

            resultado = cmpCtz.ValidarContratoPermiteVinculoAdiantamento(empresa, contrato)

            If resultado.Sucesso = False Then
                Return resultado
            End If

            ' A value of -1 means no contract type row was found for the contract. In that case
            ' the amount is accepted without any limit check.
            If (TipoFaturamentoContrato(empresa, contrato) = -1) Then
                resultado.Sucesso = True
                Return resultado
            End If

            recsContLimite = ConsultarDadosValorLimiteDeAdiantamentoDoContrato(empresa, contrato)

            limite = UAU.Comp.MetodosGerais.ValC(recsContLimite.Fields("valorLimite").Value)
            valorTotalContrato = UAU.Comp.MetodosGerais.ValC(recsContLimite.Fields("valorContrato").Value)
            tipoLimitePercentual = (Trim(recsContLimite.Fields("tipoValorLimite").Value & "") = "1")
            saldo = ConsultarSaldoLimiteAdiantamentoContrato(empresa, contrato, limite, tipoLimitePercentual, valorTotalContrato)
            ' The requested value is rounded to 2 places so that it is compared on the same scale
            ' as the balance, which is already rounded.
            valor = UAU.Comp.MetodosGerais.Round(valor, 2, MidpointRounding.AwayFromZero)
            If valor > saldo Then
                ' The limit is only shown to the user. A fixed limit is shown as stored, without
                ' the cap applied in the balance calculation, while a percentage is applied to the
                ' real contract value.
                Dim limiteDeAdiantamento As Double = If(tipoLimitePercentual = False, limite, (ConsultarValorRealContrato(empresa, contrato, valorTotalContrato) * limite) / 100)

                resultado.Mensagem = "O valor limite de adiantamento foi excedido."
                resultado.Mensagem = " "
                resultado.Mensagem = String.Format("Valor limite de adiantamento: {0}", limiteDeAdiantamento.ToString("N2"))
                resultado.Mensagem = String.Format("Saldo do limite de adiantamento: {0}", saldo.ToString("N2"))
                ' Shows how far the request goes over. Example: a balance of 1,500.00 and a
                ' request of 1,800.25 give 300.25.
                resultado.Mensagem = String.Format("Valor excedido: {0}", Math.Abs(saldo - valor).ToString("N2"))
                resultado.Sucesso = False
                Return resultado
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the contract of a purchase requisition by matching its order number to the product and
    ''' service quotation temp tables. COALESCE prefers the product match, then the service match,
    ''' then 0. The obra value is the only string placed in the SQL: Nothing becomes empty and
    ''' single quotes are doubled.
    ''' </summary>
    Public Function ConsultarNumeroContratoDaRequisicao(ByVal empresa As Int16, ByVal obra As String, ByVal requisicao As Int32) As Int32
        Dim ctzCmp As New UAU.DAL.SqlClientEntity

        Dim sblTotal As New Text.StringBuilder
        Dim Resultado As UAUADODB.Recordset
        Try
            With sblTotal

                .Append(String.Format("SELECT TOP 1
                              COALESCE(NumContServico_temp, Contrato_ServTemp, 0) Contrato
                            FROM RequisicaoCompra
                            LEFT JOIN ItensCot_temp
                              ON ItensCot_temp.Empresa_temp = RequisicaoCompra.Empresa_ReqComp
                              AND ItensCot_temp.Obra_temp = RequisicaoCompra.Obra_ReqComp
                              AND ItensCot_temp.NumPedido_temp = RequisicaoCompra.NumPed_ReqComp
                            LEFT JOIN ItensCotServ_temp
                              ON ItensCotServ_temp.Empresa_ServTemp = RequisicaoCompra.Empresa_ReqComp
                              AND ItensCotServ_temp.Obra_ServTemp = RequisicaoCompra.Obra_ReqComp
                              AND ItensCotServ_temp.NumPedido_ServTemp = RequisicaoCompra.NumPed_ReqComp
                            WHERE Empresa_ReqComp = {0}
                            AND RequisicaoCompra.Obra_ReqComp = '{1}'
                            AND RequisicaoCompra.Num_ReqComp = {2}", empresa, If(obra, "").Replace("'", "''"), requisicao))

                Resultado = ctzCmp.LoadSqlRecordset(.ToString)

                If Resultado.RecordCount = 0 Then Return 0

                Return Resultado.Fields("Contrato").Value
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Consultar Saldo do contrato considerando os descontos de retenção"

    ''' <summary>
    ''' Returns retention discounts minus contract additions. When additions are larger, the result
    ''' is negative, and subtracting it in ConsultarValorRealContrato then raises the real contract
    ''' value.
    ''' </summary>
    Public Function ConsultarValorDescontosContrato(ByVal empresa As Short, ByVal contrato As Integer) As Double
        Dim cmpGerContratos As New UAU.Comp.GerContratos
        Dim repContratos As New UAU.Repositorio.Contratos

        Dim effDesconto As Double = 0
        Dim totalCapaDesconto As Double = 0
        Dim dblValorTotalCapa As Double = 0
        Dim krs As UAUADODB.Recordset

        Try
            ' RECUPERANDO O VALOR DA RETENCAO CSF
            ' PARA CONSIDERAR DESCONTOS DE RETENCAO NO SALDO DO CONTRATO
            totalCapaDesconto = RetornarValorRetencaoCSFPorContrato(empresa, contrato)
            effDesconto += totalCapaDesconto

            ' RECUPERANDO O VALOR DOS ACRESCIMOS DO CONTRATO
            effDesconto -= RetornarValorAcrescimoPorContrato(empresa, contrato, "")

            Return effDesconto

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds up the retention discounts of every contract item. Each filtered discount contributes
    ''' item value times Taxa/100 plus its ValorFixo. Example: an item of 2 × 500 = 1,000 with Taxa
    ''' 5 and ValorFixo 10 adds 60. Returns 0 when the setting is not "Sim" or the contract does not
    ''' exist.
    ''' </summary>
    Private Function RetornarValorRetencaoCSFPorContrato(ByVal empresa As Short, ByVal contrato As Integer) As Double
        Dim gerConfiguracoesUau As New UAU.Comp.GerConfiguracoesUAU
        Dim sqlDAL As New UAU.DAL.SqlClientEntity

        Dim Retorno As Double
        Dim krs As UAUADODB.Recordset
        Dim descontosContrato As UAU.Fiscal.DescontosContrato
        Dim itemContrato As UAU.Fiscal.Classes.DescontosContratoInfo
        Dim listaDescontosFiltrados As List(Of UAU.Fiscal.Classes.DescontosContratoInfo)
        Dim valorItem As Double
        Dim descontoCSF As Boolean = (gerConfiguracoesUau.ConsultarConfigGerais("ConfGeral", "WConsideraDescRetSaldCont", -1) = "Sim")

        Try
            ' EXIT DA PROCEDURE PARA NAO CALCULAR CASO NA SOMA DE 
            ' TOTAIS DE DESCONTO NA ABA "descontos" NÃO PREVALEÇA AS OPÇÕES
            ' MARCADAS NA TELA DE CONFIGURAÇÕES GERAIS DA UAU
            If Not descontoCSF Then
                Return Retorno
            End If

            Using contratosComp As New UAU.Comp.GerContratos
                If contratosComp.ConsultarContratoPorChave(empresa, contrato).RowCount = 0 Then
                    Return Retorno
                End If

                krs = contratosComp.ConsultarItensContratoPorEmpresaEContrato(CInt(empresa), contrato.ToString)

                descontosContrato = New UAU.Fiscal.DescontosContrato
                ' The discount list is built once for the whole contract. For each item it is then
                ' filtered by item and value, and the filtered list is read again after every
                ' filter call.
                descontosContrato.GerarListaDeDescontos(CInt(empresa), contrato, 0, True)

                While Not krs.EOF
                    valorItem = UAU.Comp.MetodosGerais.Dbl(krs.Fields("Qtde_Itens").Value) * UAU.Comp.MetodosGerais.Dbl(krs.Fields("Preco_Itens").Value)
                    descontosContrato.FiltrarListaDeDescontosPorItem(CInt(krs.Fields("Item_Itens").Value), valorItem)
                    listaDescontosFiltrados = descontosContrato.ListaFiltradaDescontosContrato.ToList()

                    For Each itemContrato In listaDescontosFiltrados
                        Retorno += valorItem * (itemContrato.Taxa / 100) + itemContrato.ValorFixo
                    Next
                    krs.MoveNext()
                End While
            End Using

            Return Retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds up the additions of every item row returned by the MedicaoContrato balance query. Each
    ''' row passes its ReajItens as reajuste and its TOTAL_BRUTO as subTotal, evaluated at the
    ''' current date and time. Price decimals come from the measurement configuration of the
    ''' contract.
    ''' </summary>
    Private Function RetornarValorAcrescimoPorContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal obra As String) As Double
        Dim sqlDAL As New UAU.DAL.SqlClientEntity
        Dim krs As UAUADODB.Recordset
        Dim ctzRep As UAU.Repositorio.Contratos
        Dim resultado As Double = 0

        Dim contratosCmp As New UAU.Comp.GerContratos
        Dim casaDecimal As UAU.Comp.CasaDecimal

        Try
            casaDecimal = contratosCmp.ObterCasasDecimaisDoContrato(UAU.Comp.GerContratos.TipoConfigCasasDecimais.TipoMedicao, empresa, contrato)

            ' The only caller passes an empty obra, so the obra is always read from the contract
            ' record. A missing contract returns 0 before any item is read.
            If String.IsNullOrEmpty(obra) Then
                ctzRep = contratosCmp.ConsultarContratoPorChave(empresa, contrato)

                If ctzRep.RowCount = 0 Then Return 0

                obra = ctzRep.Obra_cont
            End If

            Using objMedicaoContrato As New MedicaoContrato(False, casaDecimal.Preco)
                krs = sqlDAL.LoadSqlRecordset(objMedicaoContrato.RetornarConsultaItensContratoParaValidacaoSaldo(empresa, contrato, 0))

                While Not krs.EOF
                    resultado += objMedicaoContrato.RetornarValorAcrescimoContrato(New ItemContrato() With {.reajuste = UAU.Comp.MetodosGerais.Dbl(krs.Fields("ReajItens").Value), .subTotal = UAU.Comp.MetodosGerais.Dbl(krs.Fields("TOTAL_BRUTO").Value)}, empresa, contrato, obra, Now, True, "", 0)
                    krs.MoveNext()
                End While
            End Using

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region
    ''' <summary>
    ''' MÉTODO QUE RETORNA LOGICA DE CONTRATOS DE MEDIÇÃO E DIRETO
    ''' (-1) - NÃO ENCONTRA TIPO DE CONTRATO
    ''' </summary>
    Public Function TipoFaturamentoContrato(ByVal empresa As Int16, ByVal contrato As Int32) As Int16
        ' Reads TipoFaturamentoDireto_TipCon from the contract's type, joined through Tipo_Cont.
        ' The callers treat 0 as no advance balance and -1 as the not-found case.
        Dim tipoContrato As New UAU.Repositorio.TipoContrato
        Dim sql As New Text.StringBuilder

        With sql
            .Append(String.Format("SELECT TipoFaturamentoDireto_TipCon
                        FROM TipoContrato
                        INNER JOIN contratos ON Cod_TipCon = Tipo_Cont
                        WHERE Empresa_cont = {0}
                            AND Cod_cont = {1}", empresa, contrato))


            tipoContrato.LoadFromSqlRepository(.ToString)

            If tipoContrato.RowCount = 0 Then Return -1

            Return tipoContrato.TipoFaturamentoDireto_TipCon
        End With
    End Function

    Public Function TipoFaturamentoDireto(ByVal codigoTipo As String) As Boolean
        Dim cmpCtz As New UAU.Comp.GerContratos

        Dim recTipoCtz As UAU.Repositorio.TipoContrato

        Try
            ' Looks up a contract type by its code and returns its direct-billing flag, or False
            ' when no such type exists.
            recTipoCtz = cmpCtz.ConsultarTipoContratoPorChave(codigoTipo)

            If recTipoCtz.RowCount = 0 Then Return False

            Return recTipoCtz.TipoFaturamentoDireto_TipCon
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the contract exists, its Status_cont is not 1, and it has no
    ''' advances. Note that LoadByPrimaryKey receives the contract before the company.
    ''' </summary>
    Public Function VerificarSePodeLimparTipoContrato(ByVal empresa As Int16, ByVal contrato As Int32) As Boolean
        Dim ctzRep As New UAU.Repositorio.Contratos
        Try
            ctzRep.LoadByPrimaryKey(contrato, empresa)

            If ctzRep.RowCount = 0 Then Return False

            If ctzRep.Status_cont <> 1 Then
                Dim totalAdiantamentos = ConsultarTotalAdiantamentoContrato(empresa, contrato)
                If totalAdiantamentos = 0 Then Return True
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the contract value minus the net discounts when the setting is "Sim"; otherwise the
    ''' value passed in is returned unchanged. Example: 50,000 gross with 2,000 of retention and 500
    ''' of additions gives 48,500.
    ''' </summary>
    Public Function ConsultarValorRealContrato(ByVal empresa As Int16, ByVal contrato As Int32, ByVal valorTotalContrato As Double) As Double
        Dim configuracao As New UAU.Comp.GerConfiguracoesUAU
        Try
            If configuracao.ConsultarConfigGerais("ConfGeral", "wconsideradescretsaldcont", -1) = "Sim" Then
                valorTotalContrato -= ConsultarValorDescontosContrato(empresa, contrato)
            End If

            Return valorTotalContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the advance balance of a contract based on its billing type. Type 0 gives no balance.
    ''' Type -1 uses a 100% percentage limit, so the balance is the real contract value minus
    ''' advances. Any other type uses the limit stored on the contract.
    ''' </summary>
    Public Function ConsultarSaldoAdiantamentoContrato(ByVal empresa As Short, ByVal contrato As Integer) As Double
        Dim resultadoLimite As UAUADODB.Recordset, valorLimite, valorTotalContrato As Double
        Dim tipoValorPercentual As Boolean

        Try

            Dim tipoFaturamento As Int16 = TipoFaturamentoContrato(empresa, contrato)

            If tipoFaturamento = 0 Then Return 0

            resultadoLimite = ConsultarDadosValorLimiteDeAdiantamentoDoContrato(empresa, contrato)


            If tipoFaturamento = -1 Then
                valorTotalContrato = UAU.Comp.MetodosGerais.ValC(resultadoLimite.Fields("valorContrato").Value)
                Return ConsultarSaldoLimiteAdiantamentoContrato(empresa, contrato, 100, True, valorTotalContrato)
            End If


            valorTotalContrato = UAU.Comp.MetodosGerais.ValC(resultadoLimite.Fields("valorContrato").Value)
            valorLimite = UAU.Comp.MetodosGerais.ValC(resultadoLimite.Fields("valorLimite").Value)
            tipoValorPercentual = (Trim(resultadoLimite.Fields("tipoValorLimite").Value & "") = "1")

            Return ConsultarSaldoLimiteAdiantamentoContrato(empresa, contrato, valorLimite, tipoValorPercentual, valorTotalContrato)

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
