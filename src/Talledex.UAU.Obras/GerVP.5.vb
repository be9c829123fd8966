' Reads sales-planning records by composite key and simulates the installment schedule of a
' planned sale. Each Consultar method fills the Where fields of a new repository object with the
' given key, loads the matching rows and returns that object. SimularParcelasVP first reads the
' active due-date types, the holiday setting, the rate precision and the used indices, once each.
' It then turns every sale model into installments, computing interest and index correction
' through one shared RotinasCalcParcela instance. Finally it sorts the installments by date and
' may put the rounding remainder on the earliest one.
Partial Public Class GerVP

    ''' <summary>
    ''' Consultar os dados do PlanVenProd
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="produto"></param>
    ''' <param name="contrato"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanVenProd(ByVal empresa As Int16,
    ByVal obra As String, ByVal mes As String, ByVal produto As Integer, ByVal contrato As Int32,
    ByVal plano As String, ByVal nvenda As String, ByVal dtvenda As String) As Repositorio.PlanVenProd
        ' Every key part becomes a filter before Load is called with "AND", so a row has to match
        ' all eight values to be loaded.
        Dim planVenProd As New Repositorio.PlanVenProd

        Try
            With planVenProd
                .Where.Empresa_pv.Value = empresa
                .Where.Obra_pv.Value = obra
                ' CDate converts mes using the current culture, so a text that is not a date
                ' raises InvalidCastException, which reaches the caller through the rethrow below.
                .Where.Mes_pv.Value = CDate(mes)
                .Where.Prod_pv.Value = produto
                .Where.Contrato_pv.Value = contrato
                .Where.Plano_pv.Value = plano
                .Where.NVen_pv.Value = nvenda
                .Where.DtVen_pv.Value = dtvenda
                .Query.Load("AND")
            End With
            Return planVenProd
        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its stack trace intact, so the handler
            ' adds no behavior.
            Throw

        End Try
    End Function

    Public Function ConsultarVendaPlanejParametro(ByVal empresa As Int16,
    ByVal obra As String, ByVal mes As String, ByVal produto As Integer, ByVal contrato As Int32,
    ByVal plano As String, ByVal nvenda As String, ByVal dtvenda As String) As Repositorio.VendaPlanejParametro
        ' Uses the same eight-part key as ConsultarPlanVenProd, applied to the
        ' VendaPlanejParametro fields.
        Dim vendaPlanejParametro As New Repositorio.VendaPlanejParametro
        Try
            With vendaPlanejParametro
                .Where.Empresa_vpp.Value = empresa
                .Where.Obra_vpp.Value = obra
                .Where.Mes_vpp.Value = CDate(mes)
                .Where.Prod_vpp.Value = produto
                .Where.Contrato_vpp.Value = contrato
                .Where.Plano_vpp.Value = plano
                .Where.Nven_vpp.Value = nvenda
                .Where.DataVen_vpp.Value = dtvenda
                .Query.Load("AND")
            End With
            Return vendaPlanejParametro
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPlanVen(ByVal empresa As Int16,
    ByVal obra As String, ByVal mes As String, ByVal produto As Integer, ByVal contrato As Int32) As Repositorio.PlanVen
        ' Only five key parts are filtered here: plan, sale number and sale date are not used.
        Dim planVen As New Repositorio.PlanVen
        Try
            With planVen
                .Where.Empresa_plv.Value = empresa
                .Where.Obra_plv.Value = obra
                .Where.Mes_plv.Value = CDate(mes)
                .Where.Prod_plv.Value = produto
                .Where.Contrato_plv.Value = contrato
                .Query.Load("AND")
            End With
            Return planVen
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPlanProd(ByVal empresa As Int16,
    ByVal obra As String, ByVal produto As Integer, ByVal contrato As Int32) As Repositorio.PlanProd
        ' No month filter is set, so rows for every month of this company, job, product and
        ' contract match.
        Dim planProd As New Repositorio.PlanProd
        Try
            With planProd
                .Where.Empresa_ppl.Value = empresa
                .Where.Obra_ppl.Value = obra
                .Where.Prod_ppl.Value = produto
                .Where.Contrato_ppl.Value = contrato
                .Query.Load("AND")
            End With
            Return planProd
        Catch ex As Exception
            Throw
        End Try
    End Function


    Private Function ConsultarIndices() As Repositorio.Indices
        Dim indices As New Repositorio.Indices
        Try
            ' DISTINCT collapses the repeated rows the ValIdx join yields for an index with
            ' several values, and ordering by code keeps the view sorted for the Find calls in
            ' SimularParcelasVP.
            Dim sql As String
            'Não mostrar zerados
            'Buscar somente idx utilizados
            sql = "SELECT DISTINCT(cod_idx) AS cod_idx," & _
            "descr_idx, Tipo_idx  " & _
            " FROM   Indices " & _
            "          INNER JOIN ValIdx " & _
            "               ON  Idx_vi = Indices.Cod_idx  " & _
            "  WHERE  AtInat_idx = 0  " & _
            "  ORDER BY  cod_idx  "
            indices.loadDefaultView(sql)
            Return indices
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Simular Parcelas para Cronograma VP
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>

    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function SimularParcelasVP(ByVal empresa As Int16, ByVal obra As String,
    listaModeloVenda As List(Of ModeloVendaPlanej),
    ByVal mesP As Date, ByVal qtde As Double, ByVal totalVenda As Double
    ) As List(Of ParcelaVp)

        Try
            Dim gerModeloVenda As New Comp.GerModeloVenda
            Dim gerTipoVenc As New Comp.GerTipoVencimento
            Dim tipoVenc As New Repositorio.TipoVenc
            Dim tipoVencInfo As New Repositorio.TipoVencInfo
            Dim dataVFeriado As Byte
            Dim Indices As New Repositorio.Indices
            Dim pVenc As Integer
            Dim pOldVenc As Integer
            Dim objRotinas As CalculoParcelas.RotinasCalcParcela
            Dim listParcelas As New List(Of ParcelaVp)
            Dim parcela As ParcelaVp
            Dim DtAuxV As Date
            Dim dtvDtAux As Date
            Dim prJur As Double = 0
            Dim dtSegTxJ As Date
            Dim pcSegTxJ As Double = 0
            Dim prestAux As Double = 0
            Dim difAux As Double
            Dim dif As Double
            Dim gerConfg As New Comp.GerConfiguracoesUAU
            Dim D51 As Double, TxJuros As Integer
            Dim nrFracao As Integer
            Dim vlrPrinc As Double, vlrVatu As Double
            Dim nrFardos As Integer
            Dim vlrCorrecao As Single
            Dim diasBaseAcumulador As Integer

            Dim lc_IdxAnterior As String = ""
            Dim lc_flagIdxWorkWith As String = ""


            Dim gerFer As New CalculoParcelas.GerFeriados
            'parte 1 -> saber qual o tipo de dataVencimento aplico no modelo
            tipoVenc = gerTipoVenc.ConsultarTipoVencimentoAtivoPorStatus(Comp.enumStatusTipoVenc.Ativo)


            '----> saber qual o tipo de configuração o sistema deve usar para um dia que cai feriado
            dataVFeriado = gerModeloVenda.RetornarConfiguracaoFeriado(empresa, obra)

            ' The configured value, 7 when the setting is absent, is the number of decimals used
            ' to round the interest rates below.
            TxJuros = CInt(gerConfg.ConsultarConfigGerais("ConfGeral", "WTaxaJuros", CStr(7)))

            Indices = Me.ConsultarIndices

            ' One routine instance serves every installment, so the date and interest helpers all
            ' work in the same calculation context.
            objRotinas = New CalculoParcelas.AmbienteCalcVendas().GetNewRotinasCalculoParcelas()

            For Each ModeloVenda As ModeloVendaPlanej In listaModeloVenda
                pOldVenc = listParcelas.Count - 1
                If ModeloVenda.ValorTotal > 0 Then
                    difAux += ModeloVenda.ValorTotal
                End If

                nrFardos += ModeloVenda.NumParcela

                For I As Integer = pOldVenc + 1 To nrFardos - 1


                    parcela = New ParcelaVp()
                    parcela.tipoParcela = ModeloVenda.Tipo
                    parcela.numParcela = I - pOldVenc

                    pVenc = parcela.numParcela


                    ' A fresh empty info object is used when no due-date type has the model's
                    ' frequency code.
                    tipoVencInfo = New Repositorio.TipoVencInfo()

                    tipoVenc.Filter = "cod_tv = '" & ModeloVenda.Frequencia & "'"

                    If tipoVenc.RowCount > 0 Then
                        tipoVencInfo = tipoVenc.GetInfoData()
                    End If
                    ' Clearing the filter restores all active types so the next frequency lookup
                    ' searches the full set.
                    tipoVenc.Filter = ""



                    ' The first installment of each model falls on the later of the reference
                    ' month and the model start date.
                    If I = pOldVenc + 1 Then 'verificação para somar a primeira parcela no caso de contratos com parcelas nos meses iniciais
                        If mesP <= ModeloVenda.DataInicio Then
                            parcela.dataVencimento = ModeloVenda.DataInicio
                        Else
                            parcela.dataVencimento = mesP
                        End If
                    Else
                        parcela.dataVencimento = objRotinas.DataDeReajuste(listParcelas(I - 1).dataVencimento, listParcelas(I - 1).dataVencimento, ModeloVenda.Frequencia, False, empresa, obra)
                    End If


                    ' Example: 1000 over 3 installments gives 333.33 each, so the three add up to
                    ' 999.99.
                    parcela.valorParcela = Comp.MetodosGerais.ArredN(ModeloVenda.ValorTotal / ModeloVenda.NumParcela, 2)

                    If parcela.valorParcela < 0 Then parcela.valorParcela = 0
                    ' Leaving early returns the installments built so far, unsorted and without
                    ' the remainder adjustment.
                    If Not EstaNoIntervaloDeValores(parcela.valorParcela) Then
                        Return listParcelas
                    End If
                    dif += parcela.valorParcela

                    prJur = CDbl(ModeloVenda.PorcPrimTaxaJuros / 100)
                    DtAuxV = parcela.dataVencimento
                    dtvDtAux = ModeloVenda.DataInicioPrimTaxJuros
                    prJur = ModeloVenda.PorcPrimTaxaJuros / 100
                    dtSegTxJ = ModeloVenda.DataSegundaTaxJuros
                    pcSegTxJ = ModeloVenda.PorcSegTaxaJuros / 100

                    ' When no second rate applies, its start date is set to this due date.
                    If dtSegTxJ <> Nothing And (pcSegTxJ > 0) Then
                        If DtAuxV >= dtSegTxJ Then
                        End If
                    Else
                        dtSegTxJ = DtAuxV
                    End If

                    ' The value TestaPeriodo returns replaces the model's first rate as prJur and,
                    ' when positive, is rounded to TxJuros decimals.
                    prestAux = objRotinas.TestaPeriodo(dtvDtAux, DtAuxV, ModeloVenda.Frequencia, prJur, pVenc, nrFracao, ModeloVenda.Amortizacao, False, DtAuxV, (ModeloVenda.DtJurosComJuros = 1), pcSegTxJ, dtSegTxJ, diasBaseAcumulador, Nothing, False, False, #12/30/1899#)


                    If prestAux > 0 Then
                        prestAux = Comp.MetodosGerais.ArredN(prestAux, TxJuros)
                    End If

                    prJur = prestAux

                    If pcSegTxJ > 0 Then
                        pcSegTxJ = Comp.MetodosGerais.ArredN(pcSegTxJ, TxJuros)
                    End If
                    If prJur > 0 Then
                        prJur = Comp.MetodosGerais.ArredN(prJur, TxJuros)
                    End If

                    Dim nTermosAmort As Integer = 0
                    ' The interest amount for this installment is computed from the adjusted rate
                    ' and the plain installment value, then rounded to cents.
                    prestAux = objRotinas.CalcDeJuros(prJur, ModeloVenda.NumParcela, parcela.valorParcela, ModeloVenda.Amortizacao, pVenc, nrFracao, nTermosAmort, (ModeloVenda.DtJurosComJuros = 1), dtvDtAux, ModeloVenda.DataInicio, D51, 0, CByte(If(ModeloVenda.Amortizacao = 1, 0, 1)), dataVFeriado, empresa, obra, pcSegTxJ, dtSegTxJ, diasBaseAcumulador, tipoVencInfo, True, False, 0, 0, 0, 0)


                    prestAux = Comp.MetodosGerais.ArredN(prestAux, 2)

                    ' By default the principal is the plain installment value and the interest is
                    ' the computed amount.
                    vlrPrinc = parcela.valorParcela
                    vlrVatu = prestAux


                    ' For amortization type 1 both parts are reset, and VlrPrincJurosPrice splits
                    ' installment plus interest into principal and interest. It uses the second
                    ' rate, offset by diasBaseAcumulador, when that rate is positive, and the
                    ' first rate otherwise.
                    If ModeloVenda.Amortizacao = 1 Then
                        vlrPrinc = 0
                        vlrVatu = 0


                        If pcSegTxJ > 0 Then
                            objRotinas.VlrPrincJurosPrice(parcela.valorParcela + prestAux, pcSegTxJ, D51, ModeloVenda.NumParcela, dtvDtAux, DtAuxV, pVenc + diasBaseAcumulador, ModeloVenda.DataInicio, vlrPrinc, vlrVatu, 0, nTermosAmort, nrFracao, False, Nothing, False)
                        Else
                            objRotinas.VlrPrincJurosPrice(parcela.valorParcela + prestAux, prJur, D51, ModeloVenda.NumParcela, dtvDtAux, DtAuxV, pVenc, ModeloVenda.DataInicio, vlrPrinc, vlrVatu, 0, nTermosAmort, nrFracao, False, Nothing, False)

                        End If
                    End If


                    ' The index is looked up again only when the code changes from the previous
                    ' installment. An unknown code sets the flag to "1", while a found one uses
                    ' its trimmed Tipo_idx.
                    If (lc_IdxAnterior <> ModeloVenda.IdxReajuste) Then
                        Indices.DefaultView.Find("cod_idx = '" & ModeloVenda.IdxReajuste & "'", 0, UAUADODB.SearchDirectionEnum.adSearchForward, UAUADODB.BookmarkEnum.adBookmarkFirst)
                        If Indices.DefaultView.EOF Then
                            lc_flagIdxWorkWith = "1"
                        Else
                            lc_flagIdxWorkWith = Trim(Indices.Tipo_idx)
                        End If
                    End If

                    lc_IdxAnterior = ModeloVenda.IdxReajuste

                    ' The correction is calculated against the current date on principal plus
                    ' interest and is narrowed to Single.
                    vlrCorrecao = CSng(objRotinas.ValorAtualVetor(Date.Now, "C", DtAuxV, vlrPrinc + vlrVatu, 0, 0, ModeloVenda.DataReajuste, ModeloVenda.IdxReajuste, lc_flagIdxWorkWith, Nothing, gerFer, 0, False, Nothing, 0, 0, 0, 0, "", False, False, 0, 0, "", False, False, Nothing, False, False, 1, 0, #12/30/1899#))

                    ' The adjusted value adds principal, interest and correction, rounded to
                    ' cents, and it is range-checked like the plain value.
                    parcela.valorReajustado = Comp.MetodosGerais.ArredN(vlrPrinc + vlrVatu + vlrCorrecao, 2)
                    If Not EstaNoIntervaloDeValores(parcela.valorReajustado) Then
                        Return listParcelas
                    End If

                    parcela.dataOrdenacao = CDate(DtAuxV)
                    listParcelas.Add(parcela)

                Next

            Next

            If listParcelas.Count > 0 Then
                ' OrderBy is stable, so installments sharing a due date keep the order in which
                ' they were created.
                listParcelas = listParcelas.OrderBy(Function(o) o.dataOrdenacao).ToList()
                ' dif changes from the running sum of installments to the cents still missing,
                ' e.g. 1000 - 999.99 = 0.01.
                dif = Comp.MetodosGerais.ArredN(totalVenda - dif, 2)
                difAux = CDbl(FormatNumber(difAux, 2))


                ' The remainder is applied only when the positive model totals, rounded to cents,
                ' equal totalVenda; otherwise the sorted list is returned as is.
                If difAux <> totalVenda Then
                    Return listParcelas
                End If
                'primeira parcela tem que ser acresentada com o centavo "que falta" da ultima parcela
                'ultima parcela sera sempre aquela que por ventura esteja com mais centavos
                listParcelas.First().valorParcela += dif
                ' The earliest installment also carries the sale number 1, the sale month and the
                ' product quantity.
                listParcelas.First().numVenda = 1
                listParcelas.First().dataVenda = mesP
                listParcelas.First().qtdeProduto = qtde

            End If

            Return listParcelas

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
