' Collects requested planning amounts as SiPendInfo entries, each keyed by company, work, item,
' contract, product, service, input and month, then checks them against the pending planning
' balance and reports the shortfalls. Requests enter through the AdicionarSIGerar overloads into
' _listaSIGerar. Validar walks them in key and month order, loads the pending balance per key
' through CarregarListaSIPendente and consumes it with AbaterSiPendDoValorSolicitado. It then
' fills a Comp.ValidacaoPlanejamento and MensagemValidacao with the missing amounts. When
' transfers between inputs of one service are allowed, Validar records them in
' _listaSiPendenteTransfVerba, and a later TransfVerbaEntreInsumosMesmoServico call or its
' AcrescDesc variant writes them and clears the list. Other helpers spread linked discounts and
' measurement additions proportionally over parcel values, keeping running totals in instance
' state, and build the SQL that several checks run.
Imports Talledex.UAU.Obras.Planejamento
Imports System.Text


Namespace SiPendente
    ''' <summary>
    ''' AutoDual makes the runtime generate a dual COM interface from the public members, so COM
    ''' clients bind to their order and signatures; adding, removing or reordering public members
    ''' changes what those clients see.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class SiPendenteValidacao

        Public valorAcrescMedicaoOriginal As Double
        ''' <summary>
        ''' Running sum of the rounded shares handed out by CalcularValorSIAcrescMedicaoProporcional
        ''' since the last call made with ultimaSI True. That call uses it to correct the rounding
        ''' and resets it to 0, so a sequence that never ends with ultimaSI leaves it growing into
        ''' the next sequence.
        ''' </summary>
        Public valorAcrescMedicaoDistribuido As Double
        ''' <summary>
        ''' Requests to validate, with at most one entry per full key when added through
        ''' AdicionarSIGerar: a repeated key adds to Qdade_si or Preco_si instead of creating a new
        ''' entry. Validar, ValorParaValidar and ValidarStatusInsumos read it, and
        ''' ValidarStatusInsumos and EliminarListaSIPorInsumoMes remove entries from it.
        ''' </summary>
        Private _listaSIGerar As New List(Of Repositorio.SiPendInfo)
        ''' <summary>
        ''' Records, per request key and month, which process input code (insumoProc) led to the
        ''' request; it only feeds the list of related items at the end of
        ''' MontaMensagemPlanejamento.
        ''' </summary>
        Private _listaPorInsumoProc As New List(Of SiPendenteInfo)
        ''' <summary>
        ''' Holds the ValidacaoPlanejamento produced by GerarDadosSolicAprovPlDeContrato, so callers
        ''' can read the shortfalls after that method returns.
        ''' </summary>
        Private _solicitacaoPlanejamento As New Comp.ValidacaoPlanejamento
        Private _origemAltPreco As Byte
        Private _usuario As String
        ''' <summary>
        ''' Budget transfers from other inputs of the same service, found during Validar by
        ''' RetornaSaldoSiPendAposTransfVerba. They stay here until one of the
        ''' TransfVerbaEntreInsumosMesmoServico methods applies and clears them, and
        ''' MontaMensagemPlanejamento reads them to show transfer history.
        ''' </summary>
        Private _listaSiPendenteTransfVerba As New List(Of SiPendenteTransfVerba)
        ''' <summary>
        ''' When True, Validar asks PlanTotal for each request's service whether transfers are
        ''' enabled; when False the transfer path in Validar is never taken.
        ''' </summary>
        Private _permiteTransfVerbaEntreInsumos As Boolean
        ''' <summary>
        ''' Linked discounts grouped by the exact date string, filled by
        ''' AdicionarDescontoVinculadoAgrupData and consumed by
        ''' CalcularValorSIDescontoVinculadoProporcional; two spellings of the same date form two
        ''' separate groups.
        ''' </summary>
        Private _listaDescVinculadosAgrupPorData As New List(Of DescontoVinculado)
        ''' <summary>
        ''' Overwritten by every Validar run: the inactive-input report when Validar leaves early,
        ''' otherwise the concatenated shortfall blocks, or empty when no request had a shortfall.
        ''' </summary>
        Private MensagemValidacaoValue As String = ""
        Private MensagemErroArredondamentoValue As String = ""

        ''' <summary>
        ''' One group per date. valorDescMesmaData is the total discount for the date,
        ''' valorFaltaUsar is the part not yet assigned to a computed value, and valorTotalData is
        ''' the running sum of the values already returned for that date, which the last share is
        ''' corrected against.
        ''' </summary>
        Private Class DescontoVinculado
            Public Property data As String
            Public Property valorDescMesmaData As Double
            Public Property valorFaltaUsar As Double
            Public Property valorTotalData As Double
        End Class

        Public Property MensagemValidacao As String
            Get
                Return MensagemValidacaoValue
            End Get
            Set(value As String)
                MensagemValidacaoValue = value
            End Set
        End Property

        Public Property OrigemAltPreco As Byte
            Set(value As Byte)
                _origemAltPreco = value
            End Set
            Get
                Return _origemAltPreco
            End Get
        End Property

        Public Property Usuario As String
            Set(value As String)
                _usuario = value
            End Set
            Get
                Return _usuario
            End Get
        End Property

        Public Property PermiteTransfVerbaEntreInsumos As Boolean
            Set(value As Boolean)
                _permiteTransfVerbaEntreInsumos = value
            End Set
            Get
                Return _permiteTransfVerbaEntreInsumos
            End Get
        End Property

        Public Property MensagemErroArredondamento As String
            Get
                Return MensagemErroArredondamentoValue
            End Get
            Set(value As String)
                MensagemErroArredondamentoValue = value
            End Set
        End Property

        ''' <summary>
        ''' Balance scope used by Validar. mes is the requested month only, geral is all months, and
        ''' antecipado is the requested month and later. transferirSemVerificarVerbaNoDestino skips
        ''' loading the balance.
        ''' obra (-1), like Indefinido, leaves the scope to the work's own setting, as Validar does for any negative value.
        ''' </summary>
        Public Enum EnUtilizacaoVerba
            mes = 0
            geral = 1
            antecipado = 2
            transferirSemVerificarVerbaNoDestino = 3
            obra = -1
            Indefinido = -1
        End Enum

        ''' <summary>
        ''' Values passed or inferred as G1G2: 1 means the request is a quantity kept in Qdade_si, 2
        ''' means it is a money amount (verba) kept in Preco_si. Validar infers verba only when an
        ''' entry has Preco_si above 0 and Qdade_si equal to 0.
        ''' </summary>
        Private Enum EnG1G2
            quantidade = 1
            verba = 2
        End Enum

        ''' <summary>
        ''' Row indexes of the two-dimensional itens array taken by the process overload of
        ''' AdicionarSIGerar; each column of that array is one process item, and the
        ''' anterior/solicitado pairs are compared to find the items that changed.
        ''' </summary>
        Public Enum EnumItemProc
            insumo = 0
            valorSolicitado = 1
            qtdeAnterior = 2
            precoAnterior = 3
            qtdeSolicitada = 4
            precoSolicitado = 5
        End Enum

        Public Property solicitacaoPlanejamento() As Comp.ValidacaoPlanejamento
            Get
                Return _solicitacaoPlanejamento
            End Get
            Set(ByVal value As Comp.ValidacaoPlanejamento)
                _solicitacaoPlanejamento = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live list, not a copy; RetornaSaldoSiPendAposTransfVerba reads First() of a
        ''' fresh instance's list right after adding its single request.
        ''' </summary>
        Public ReadOnly Property ListaSIGerar() As List(Of Repositorio.SiPendInfo)
            Get
                Return _listaSIGerar
            End Get
        End Property

        ''' <summary>
        ''' Live transfer list; this class clears it only at the end of a successful
        ''' TransfVerbaEntreInsumosMesmoServico or TransfVerbaEntreInsumosMesmoServicoAcrescDesc
        ''' run.
        ''' </summary>
        Public ReadOnly Property listaSiPendenteTransfVerba() As List(Of SiPendenteTransfVerba)
            Get
                Return _listaSiPendenteTransfVerba
            End Get
        End Property

        ''' <summary>
        ''' Adds a discount to the group for its date. An existing group grows in both
        ''' valorDescMesmaData and valorFaltaUsar; a new one starts with both equal to the discount
        ''' and valorTotalData at 0. For example, calls with 30 and then 20 for the same date leave
        ''' one group with 50 in total and 50 still to use. These calls must come before the
        ''' CalcularValorSIDescontoVinculadoProporcional calls that spread the discounts.
        ''' </summary>
        Public Sub AdicionarDescontoVinculadoAgrupData(ByVal dataProrrogacao As String, ByVal valorDesconto As Double)
            Dim descontoVinculadoDeUmaData As New DescontoVinculado
            Dim novoDescontoVinculado As New DescontoVinculado
            Try
                ' Only the first group with an identical string is updated, and this method never
                ' adds a second group for a date already present.
                descontoVinculadoDeUmaData = _listaDescVinculadosAgrupPorData.Where(Function(d) d.data = dataProrrogacao).FirstOrDefault
                If descontoVinculadoDeUmaData IsNot Nothing Then
                    descontoVinculadoDeUmaData.valorDescMesmaData += valorDesconto
                    descontoVinculadoDeUmaData.valorFaltaUsar += valorDesconto
                Else
                    novoDescontoVinculado.data = dataProrrogacao
                    novoDescontoVinculado.valorDescMesmaData = valorDesconto
                    novoDescontoVinculado.valorFaltaUsar = valorDesconto
                    novoDescontoVinculado.valorTotalData = 0
                    _listaDescVinculadosAgrupPorData.Add(novoDescontoVinculado)
                End If
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace; most Try
                ' blocks in this class do nothing but rethrow this way.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Sum of the discounts of every date; 0 when no discount was added.
        ''' </summary>
        Private Function RetornarValorDescontoTotalVinculado() As Double
            Try
                Return _listaDescVinculadosAgrupPorData.Sum(Function(d) d.valorDescMesmaData)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function RetornarValorDescontoPorData(ByVal data As String) As Double
            Try
                ' FirstOrDefault over a Double projection returns 0 when no group has this date,
                ' so a missing date reads as no discount.
                Return _listaDescVinculadosAgrupPorData.Where(Function(d) d.data = data).Select(Function(v) v.valorDescMesmaData).FirstOrDefault
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function RetornarValorDescontoFaltaPorData(ByVal data As String) As Double
            Try
                ' As above, a date with no group reads as 0 still to use.
                Return _listaDescVinculadosAgrupPorData.Where(Function(d) d.data = data).Select(Function(v) v.valorFaltaUsar).FirstOrDefault
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function RetornarValorTotalSIComDescVinculado(ByVal data As String) As Double
            Try
                ' A date with no group reads as 0 already distributed.
                Return _listaDescVinculadosAgrupPorData.Where(Function(d) d.data = data).Select(Function(v) v.valorTotalData).FirstOrDefault
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' True when at least one group has exactly this date string; it decides which of the two
        ''' formulas CalcularValorSIDescontoVinculadoProporcional applies.
        ''' </summary>
        Private Function PossuiDescontoNaData(ByVal data As String) As Boolean
            Try
                Return _listaDescVinculadosAgrupPorData.Where(Function(d) d.data = data).ToList.Count > 0
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Lowers the remaining discount of a date by the share just assigned; a date without a
        ''' group is ignored, so no group is created here.
        ''' </summary>
        Private Sub AtualizarValorFaltaUsarDesconto(ByVal data As String, ByVal valorUsado As Double)
            Try
                Dim indiceDesconto As Integer = _listaDescVinculadosAgrupPorData.FindIndex(Function(d) d.data = data)
                If indiceDesconto = -1 Then
                    Exit Sub
                End If
                _listaDescVinculadosAgrupPorData(indiceDesconto).valorFaltaUsar -= valorUsado
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adds a returned value to the date's running total, which the last-share correction
        ''' compares with the expected total; a date without a group is ignored.
        ''' </summary>
        Private Sub AtualizarValorUsadoSI(ByVal data As String, ByVal valorUsado As Double)
            Try
                Dim indiceDesconto As Integer = _listaDescVinculadosAgrupPorData.FindIndex(Function(d) d.data = data)
                If indiceDesconto = -1 Then
                    Exit Sub
                End If
                _listaDescVinculadosAgrupPorData(indiceDesconto).valorTotalData += valorUsado
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Spreads the linked discounts over the SI values of a parcel in proportion to valorSi /
        ''' valorTotalParc and returns the value rounded through the frmtTotal mask. Each SI is
        ''' reduced by its share of every discount. When its own date has a discount, it gets back
        ''' its share of that date's discount, so that discount is not deducted from it. The group
        ''' state changed by each call makes the order of calls matter.
        ''' </summary>
        Public Function CalcularValorSIDescontoVinculadoProporcional(ByVal empresa As Short, ByVal obra As String, ByVal data As String, ByVal valorSi As Double, ByVal G1G2 As Byte, ByVal valorTotalParc As Double, ByVal frmtTotal As String) As Double
            Try
                Using GerObras As New Comp.GerObras
                    ' Any planning-use type other than 0 for this G1G2 returns valorSi untouched,
                    ' so the discounts apply only to works whose type is 0.
                    If GerObras.ConsultarTipoUtilizacaoPlanejamentoObra(G1G2, empresa, obra) <> 0 Then
                        Return valorSi 'O parâmetro vale para qualquer tipo de G1G2. Porém, estamos aplicando somente para clientes que utilizarão verba como financeiro!
                    End If
                End Using

                ' Guards the divisions by valorTotalParc below; a zero parcel leaves the value as
                ' given and changes no group.
                If valorTotalParc = 0 Then
                    Return valorSi
                End If

                If Not PossuiDescontoNaData(data) Then
                    ' With no discount on this date, the whole linked discount is spread by share:
                    ' valorSi 300 of a parcel of 1000 with 100 of discounts returns 300 − 0.3 ×
                    ' 100 = 270. No group state changes on this path.
                    valorSi -= ((valorSi / valorTotalParc) * RetornarValorDescontoTotalVinculado())
                    Return Comp.MetodosGerais.Dbl(Format(valorSi, frmtTotal))
                End If

                Dim valorDescontoVinculado As Double = RetornarValorDescontoTotalVinculado()
                Dim valorDescontoNoMes As Double = RetornarValorDescontoPorData(data)
                ' The same-date share is rounded to the frmtTotal mask before it is capped and
                ' subtracted from the remaining amount, so the groups track the rounded figures
                ' actually used.
                Dim valorSIDescontoNoMesMinusculoProporcional As Double = Comp.MetodosGerais.Dbl(Format(((valorSi / valorTotalParc) * valorDescontoNoMes), frmtTotal))
                ' The share of the total discount is left unrounded here; rounding happens once on
                ' the combined value below.
                Dim valorSIDescontoProporcional As Double = ((valorSi / valorTotalParc) * valorDescontoVinculado)

                Dim descontoFaltaUsar As Double = RetornarValorDescontoFaltaPorData(data)
                ' Caps the same-date share at what is still unused for the date, so the shares
                ' handed back never add up to more than that date's discount.
                If valorSIDescontoNoMesMinusculoProporcional > descontoFaltaUsar Then
                    valorSIDescontoNoMesMinusculoProporcional = descontoFaltaUsar
                End If
                descontoFaltaUsar -= valorSIDescontoNoMesMinusculoProporcional
                AtualizarValorFaltaUsarDesconto(data, valorSIDescontoNoMesMinusculoProporcional)

                ' Worked example: valorSi 300, parcel 1000, total discounts 100 of which 40 are on
                ' this date with 40 still unused. The same-date share is 12 and the total share
                ' 30, so the result is 300 − 30 + 12 = 282. The date's unused amount drops to 28
                ' and its running total grows by 282.
                Dim valorSICalculado As Double = Comp.MetodosGerais.Dbl(Format(valorSi - valorSIDescontoProporcional + valorSIDescontoNoMesMinusculoProporcional, frmtTotal))
                AtualizarValorUsadoSI(data, valorSICalculado)

                ' Once the date's discount is fully used, the expected total for the date is
                ' parcel − all discounts + this date's discount (1000 − 100 + 40 = 940 in the
                ' example), and any gap from the rounded running total is added to this value. The
                ' group's running total was updated before this correction and does not include
                ' the gap.
                If descontoFaltaUsar = 0 Then 'Regulagem para corrigir valor do primeiro registro que é o último a falta sair.
                    Dim valorTotalSiComDesconto As Double = valorTotalParc - valorDescontoVinculado + valorDescontoNoMes
                    Dim valorTotalSiDistr As Double = RetornarValorTotalSIComDescVinculado(data)
                    If valorTotalSiComDesconto <> valorTotalSiDistr Then
                        Dim diferenca As Double = valorTotalSiComDesconto - valorTotalSiDistr
                        valorSICalculado += diferenca
                    End If
                End If

                Return Comp.MetodosGerais.Dbl(Format(valorSICalculado, frmtTotal))
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Spreads a measurement addition over the SI values of a parcel in proportion to valorSi /
        ''' valorTotalParc, rounding each share and each result with frmtTotal. Shares accumulate in
        ''' valorAcrescMedicaoDistribuido. The call with ultimaSI True adds the rounding gap to its
        ''' own result and resets that field, so the values of one parcel must be passed in sequence
        ''' with ultimaSI set only on the last. The correction is exact only when the valorSi values
        ''' passed in the sequence add up to valorTotalParc.
        ''' </summary>
        Public Function CalcularValorSIAcrescMedicaoProporcional(ByVal empresa As Short, ByVal obra As String, ByVal valorSi As Double,
                                                                 ByVal valorTotalParc As Double, ByVal valorAcrescMedicao As Double,
                                                                 ByVal frmtTotal As String, ByVal ultimaSI As Boolean) As Double
            Try
                ' A zero parcel returns the value unchanged and leaves the running share total as
                ' it was, even when ultimaSI is True.
                If valorTotalParc = 0 Then
                    Return valorSi
                End If

                ' Example: a parcel of 1000 split into 333.33, 333.33 and 333.34 with an addition
                ' of 10 gives shares of 3.33, 3.33 and 3.33, so 9.99 has been distributed when the
                ' last call arrives.
                Dim valorSIAcrescMedicaoProporcional As Double = Comp.MetodosGerais.Dbl(Format((valorSi / valorTotalParc) * valorAcrescMedicao, frmtTotal))
                valorAcrescMedicaoDistribuido += valorSIAcrescMedicaoProporcional
                Dim valorSICalculado As Double = Comp.MetodosGerais.Dbl(Format(valorSi + valorSIAcrescMedicaoProporcional, frmtTotal))
                If ultimaSI Then
                    Dim valorTotalParcComAcrescMedicao As Double = valorTotalParc + valorAcrescMedicao
                    ' Continuing the example, the expected total is 1010 and the distributed total
                    ' is 1000 + 9.99 = 1009.99, so the last result gets 0.01 more and becomes
                    ' 336.68.
                    Dim vlTotalSiDistr As Double = valorTotalParc + valorAcrescMedicaoDistribuido
                    If valorTotalParcComAcrescMedicao <> vlTotalSiDistr Then 'Acerto do ultimo registro
                        valorSICalculado += (valorTotalParcComAcrescMedicao - vlTotalSiDistr)
                    End If
                    valorAcrescMedicaoDistribuido = 0
                End If
                Return Comp.MetodosGerais.Dbl(Format(valorSICalculado, frmtTotal))
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Adds one request, or merges it into the entry with the same empresa, obra, item,
        ''' contrato, produto, servico, insumo and mes. With G1G2 = 1 the value is a quantity, and a
        ''' positive precomaoobra becomes the entry's price; any other G1G2 puts the value in
        ''' Preco_si as a money amount. On a merge only the quantity or price is summed, so
        ''' precomaoobra comes from the first call for a key alone. A non-empty insumoProc also
        ''' records the process input for the message.
        ''' </summary>
        Public Sub AdicionarSIGerar(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal servico As String, ByVal insumo As String, ByVal mes As Date, ByVal valor As Double, ByVal G1G2 As Byte, Optional ByVal precomaoobra As Double = 0, Optional ByVal insumoProc As String = "")
            Try
                Dim indice As Integer = IndiceSIGerar(empresa, obra, item, contrato, produto, servico, insumo, mes)
                If indice = -1 Then
                    Dim infoSiPendente As New Repositorio.SiPendInfo
                    infoSiPendente.Empresa_si = empresa
                    infoSiPendente.Obra_si = obra
                    infoSiPendente.Item_si = item
                    infoSiPendente.Contrato_si = contrato
                    infoSiPendente.Prod_si = produto
                    infoSiPendente.Comp_si = servico
                    infoSiPendente.Ins_si = insumo
                    ' The stored month drops any time of day by round-tripping through the short
                    ' date string of the current culture.
                    infoSiPendente.PlMes_si = Date.Parse(mes.ToShortDateString)
                    If G1G2 = EnG1G2.quantidade Then
                        infoSiPendente.Qdade_si = valor
                        If precomaoobra > 0 Then
                            infoSiPendente.Preco_si = precomaoobra
                        End If
                    Else
                        infoSiPendente.Preco_si = valor
                    End If
                    _listaSIGerar.Add(infoSiPendente)
                Else
                    'Verificar qual é o tipo
                    If G1G2 = EnG1G2.quantidade Then
                        ' Duplicates add up rather than replace: two verba requests of 100 and 50
                        ' for one key leave a single entry with Preco_si 150.
                        _listaSIGerar(indice).Qdade_si = _listaSIGerar(indice).Qdade_si + valor
                    Else
                        _listaSIGerar(indice).Preco_si = _listaSIGerar(indice).Preco_si + valor
                    End If
                End If
                If insumoProc <> "" Then
                    ' The insumoProc list is keyed by the full request key plus the process input,
                    ' and an existing pair is left as is, so each process input is listed once per
                    ' key and month.
                    indice = _listaPorInsumoProc.FindIndex(Function(x) x.sipendente.Empresa_si = empresa And x.sipendente.Obra_si = obra _
                                                                                        And x.sipendente.Item_si = item _
                                                                                        And x.sipendente.Contrato_si = contrato _
                                                                                        And x.sipendente.Prod_si = produto _
                                                                                        And x.sipendente.Comp_si = servico _
                                                                                        And x.sipendente.Ins_si = insumo _
                                                                                        And x.sipendente.PlMes_si = mes _
                                                                                        And x.insumoProc_si = insumoProc)
                    If indice = -1 Then
                        Dim infoSiPendente As New SiPendenteInfo
                        infoSiPendente.sipendente.Empresa_si = empresa
                        infoSiPendente.sipendente.Obra_si = obra
                        infoSiPendente.sipendente.Item_si = item
                        infoSiPendente.sipendente.Contrato_si = contrato
                        infoSiPendente.sipendente.Prod_si = produto
                        infoSiPendente.sipendente.Comp_si = servico
                        infoSiPendente.sipendente.Ins_si = insumo
                        infoSiPendente.sipendente.PlMes_si = Date.Parse(mes.ToShortDateString)
                        infoSiPendente.insumoProc_si = insumoProc
                        _listaPorInsumoProc.Add(infoSiPendente)
                    End If
                End If
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Total of Preco_si over every request, rounded to 2 places away from zero; quantity
        ''' entries contribute only the price taken from precomaoobra, not quantity times price.
        ''' </summary>
        Public Function ValorParaValidar() As Double
            Return Comp.MetodosGerais.Round(_listaSIGerar.[Select](Function(item) item.Preco_si).Sum(), 2, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>
        ''' Turns changed process items into planning requests. itens is read late-bound as a
        ''' two-dimensional array indexed by EnumItemProc rows and item columns, and only columns
        ''' whose quantity or price changed are processed. Each linked ItemProcSI row yields a
        ''' quantity (physical input) or value difference (financial input), added through the first
        ''' overload and summed per input and month. Afterwards every input-month pair whose net
        ''' total is not positive is dropped from _listaSIGerar. A conversion message stops the
        ''' method at once and returns that message.
        ''' </summary>
        Public Function AdicionarSIGerar(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal itens As Object) As Comp.ResultadoExecucao
            Try
                Dim ItensProcSI As New Repositorio.ItemProcSI
                Dim GerItemProcSI As New Comp.GerItemProcSI
                Dim GerPlanejamento As New Comp.GerPlanejamento
                Dim Dicionario As New Generic.Dictionary(Of String, Double)
                Dim GerProcessoPagamento As New Comp.GerProcessoPagamento
                Dim ItensProc As New Repositorio.Itens_ProcInfo
                Dim Insumos As New Repositorio.InsumosInfo
                Dim G1G2PorSolicitacao As Double
                Dim G1G2PorInsumo As Double
                Dim GerConversaoUnid As New Comp.GerConversaoUnid
                Dim ResultadoExecucao As New Comp.ResultadoExecucao
                Dim msgConversao As String = ""

                ' LBound and UBound on dimension 2 walk the item columns; dimension 1 holds the
                ' fields named in EnumItemProc.
                For i As Integer = LBound(itens, 2) To UBound(itens, 2)
                    If itens(EnumItemProc.qtdeSolicitada, i) <> itens(EnumItemProc.qtdeAnterior, i) _
                        Or itens(EnumItemProc.precoSolicitado, i) <> itens(EnumItemProc.precoAnterior, i) Then
                        ' Loads the process item, for its unit, and the SI links of this input;
                        ' each link row carries the planning key, month, percentage, price and
                        ' quantity already linked.
                        ItensProc = GerProcessoPagamento.ConsultarItensProcPorChave(empresa, processo, obra, itens(EnumItemProc.insumo, i)).GetInfoData
                        ItensProcSI = GerItemProcSI.ConsultarSiItemProcessoPorProcesso(empresa, obra, processo, itens(EnumItemProc.insumo, i))

                        Do While ItensProcSI.DefaultView.EOF = False
                            Insumos = GerPlanejamento.ConsultarInsumosPorChave(empresa, obra, ItensProcSI.InsumoPL_itsi).GetInfoData
                            ' G1G2_ins 1 is a physical input: the requested quantity is converted
                            ' into the planning unit when the process unit differs, so the figures
                            ' below are in the input's own unit.
                            If Insumos.G1G2_ins = 1 Then
                                If ItensProc.UnidProc_Item <> Insumos.Unid_ins Then
                                    ' Dessa forma podera haver conversao de m²2 para kg por exemplo. E Obrigatoriamente acrescentar mensagem de conversao.
                                    GerConversaoUnid.Converter(0, itens(EnumItemProc.qtdeSolicitada, i), G1G2PorSolicitacao, ItensProc.UnidProc_Item, Insumos.Unid_ins, 0, True, True, msgConversao, "")
                                Else
                                    G1G2PorSolicitacao = itens(EnumItemProc.qtdeSolicitada, i)
                                End If
                                ' New quantity in planning units minus the quantity already
                                ' linked: with quantity 10, price 5, percentage 0.5, link price
                                ' 2.5 and linked quantity 6, the result is 10 × 5 × 0.5 / 2.5 − 6
                                ' = 4.
                                G1G2PorSolicitacao = ((((G1G2PorSolicitacao * itens(EnumItemProc.precoSolicitado, i)) * ItensProcSI.PorcItem_itsi) / ItensProcSI.Preco_itsi) - ItensProcSI.Qtde_itsi)
                            Else
                                ' For financial inputs the change in total value is taken:
                                ' quantity 10 at price 5 against a previous 8 at 5 gives 50 − 40 =
                                ' 10, which is multiplied by the link percentage below.
                                G1G2PorInsumo = (itens(EnumItemProc.qtdeSolicitada, i) * itens(EnumItemProc.precoSolicitado, i)) - (itens(EnumItemProc.qtdeAnterior, i) * itens(EnumItemProc.precoAnterior, i))
                            End If

                            ' A message from the unit conversion ends the whole method with
                            ' ResultadoExecucao.Mensagem set and Sucesso not set by this method;
                            ' requests already added in this call stay in the list.
                            If msgConversao.Trim <> "" Then
                                ResultadoExecucao.Mensagem = msgConversao
                                Return ResultadoExecucao
                            End If

                            Dim ValorFinalEntreInsumoPL As Double
                            ' Only G1G2_ins 1 and 2 set the value; with a percentage of 0.5, the
                            ' financial example above gives 5.
                            Select Case Insumos.G1G2_ins
                                Case 1
                                    ValorFinalEntreInsumoPL = G1G2PorSolicitacao
                                Case 2
                                    ValorFinalEntreInsumoPL = G1G2PorInsumo * ItensProcSI.PorcItem_itsi
                            End Select

                            ' Adds the value as a quantity or as verba according to the input's
                            ' G1G2; negative values are added too and are removed only as a net
                            ' pair below.
                            AdicionarSIGerar(empresa, obra, ItensProcSI.Item_itsi, ItensProcSI.Contrato_itsi, ItensProcSI.Prod_itsi, ItensProcSI.Comp_itsi, _
                                             ItensProcSI.InsumoPL_itsi, ItensProcSI.PLMes_itsi, ValorFinalEntreInsumoPL, Insumos.G1G2_ins, 0, "")

                            ' The dictionary key joins input code and month with '|'; it is split
                            ' on '|' and the month parsed back below, which requires input codes
                            ' without '|'.
                            If Dicionario.Where(Function(registro) registro.Key = ItensProcSI.InsumoPL_itsi & "|" & ItensProcSI.PLMes_itsi).Count = 0 Then
                                Dicionario.Add(ItensProcSI.InsumoPL_itsi & "|" & ItensProcSI.PLMes_itsi, ValorFinalEntreInsumoPL)
                            Else
                                Dicionario(ItensProcSI.InsumoPL_itsi & "|" & ItensProcSI.PLMes_itsi) += ValorFinalEntreInsumoPL
                            End If
                            ItensProcSI.MoveNext()
                        Loop
                    End If
                Next

                For Each insumoMes As KeyValuePair(Of String, Double) In Dicionario
                    ' A net change that is not positive for an input and month removes every
                    ' request for that input and month through EliminarListaSIPorInsumoMes,
                    ' whatever the other key fields.
                    If Double.Parse(insumoMes.Value) <= 0 Then
                        EliminarListaSIPorInsumoMes(Split(insumoMes.Key, "|")(0), Date.Parse(Split(insumoMes.Key, "|")(1)))
                    End If
                Next

                ResultadoExecucao.Sucesso = True
                Return ResultadoExecucao
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Validates a single verba request for a contract link. The month is the first month of
        ''' the service after the work's monthly closing. Transfers between inputs are allowed, and
        ''' Validar runs with contract verba and committed orders considered. An early Validar
        ''' return with a message and no shortfall counts as success with that message. Shortfalls
        ''' set Origem to Geral and return their message without marking success; otherwise the
        ''' result is plain success.
        ''' </summary>
        Public Function GerarDadosSolicAprovPlDeContrato(ByVal empresa As Short, ByVal obra As String, ByVal Produto As Integer, ByVal contratoPl As Integer, ByVal Item As String, ByVal servico As String, ByVal insumoVinc As String, ByVal valorSi As Double) As Comp.ResultadoExecucao
            Try
                Dim gerPlanejamento As New Comp.GerPlanejamento
                Dim resultadoExecucao As New Comp.ResultadoExecucao
                AdicionarSIGerar(empresa, obra, Item, contratoPl, Produto, servico, insumoVinc, gerPlanejamento.RetornarPrimeiroMesServicoAposFechamentoMesObraPorChave(empresa, obra, Produto, contratoPl, Item, servico), valorSi, EnG1G2.verba, 0, "")
                If _listaSIGerar.Count = 0 Then
                    Return resultadoExecucao
                End If

                ' Set on this instance before Validar, so Validar may draw on other inputs of the
                ' same service and fill the transfer list that a
                ' TransfVerbaEntreInsumosMesmoServico call then applies.
                PermiteTransfVerbaEntreInsumos = True
                solicitacaoPlanejamento = Validar(True, True)

                ' Contador 0 with a message means Validar left early on inactive inputs; that
                ' message is returned with Sucesso True.
                If solicitacaoPlanejamento.Contador = 0 AndAlso Not String.IsNullOrEmpty(MensagemValidacaoValue.Trim) Then
                    resultadoExecucao.Mensagem = MensagemValidacaoValue
                    resultadoExecucao.Sucesso = True
                    Return resultadoExecucao
                End If

                If solicitacaoPlanejamento.Contador > 0 Then
                    solicitacaoPlanejamento.Origem = Comp.ValidacaoPlanejamento.EnOrigem.Geral
                    resultadoExecucao.Mensagem = MensagemValidacao
                    Return resultadoExecucao
                End If

                resultadoExecucao.Sucesso = True
                Return resultadoExecucao
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removes every request whose input and month match, across all companies, works,
        ''' services, items, contracts and products; the month must match exactly, including the
        ''' time of day.
        ''' </summary>
        Public Sub EliminarListaSIPorInsumoMes(ByVal insumo As String, ByVal mes As Date)
            Try
                _listaSIGerar.RemoveAll(Function(x) x.Ins_si = insumo And x.PlMes_si = mes)
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Exact match on all eight key fields; -1 when no entry matches, which tells
        ''' AdicionarSIGerar to add a new entry.
        ''' </summary>
        Private Function IndiceSIGerar(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal servico As String, ByVal insumo As String, ByVal mes As Date) As Integer
            Return _listaSIGerar.FindIndex(Function(x) x.Empresa_si = empresa And x.Obra_si = obra And x.Item_si = item _
                                                        And x.Contrato_si = contrato And x.Prod_si = produto _
                                                        And x.Comp_si = servico And x.Ins_si = insumo And x.PlMes_si = mes)
        End Function

        ''' <summary>
        ''' Checks every request against its pending planning balance and returns the shortfalls.
        ''' Requests are sorted so that all months of one key come together in ascending order. The
        ''' pending list, planning-use type and contract verba are loaded once per key and reused,
        ''' so balance consumed by one month is gone for the later months of that key. A positive
        ''' remaining amount becomes a ValidacaoPlanejamento entry and a message block. A
        ''' tipoUtilizacaoPlanejObra of 0 or more overrides the work's own setting.
        ''' </summary>
        Public Function Validar(Optional ByVal validarVerbaEmContrato As Boolean = True, Optional ByVal considerarComprometidoPedidos As Boolean = False, Optional ByVal porDataPagamento As Boolean = False, Optional ByVal tipoUtilizacaoPlanejObra As EnUtilizacaoVerba = -1) As Comp.ValidacaoPlanejamento
            Try
                Dim listaSIPendente As New List(Of SiPendenteInfo)
                Dim listaAuxSiPend As New List(Of SiPendenteInfo)
                Dim listaSiPend As New List(Of SiPendenteInfo)
                Dim InfoSiPend As SiPendenteInfo
                Dim listaControle As New List(Of String)
                Dim GerObras As New Comp.GerObras
                Dim valorDisponivel, quantidadeDisponivel As Double
                Dim ValidacaoPlanejamento As New Comp.ValidacaoPlanejamento
                Dim G1G2 As Byte
                Dim valorSolicitado As Double = 0
                Dim quantidadeSolicitado As Double = 0
                Dim valorTotalEmContrato As Double = 0
                Dim IndexSiPendCorrigirSaldoVerba As Integer
                Dim auxValorTotalEmContrato As Double = 0
                Dim tipoUtilizacaoPlanejamentoObra As Integer
                Dim mensagem As String = ""
                Dim permiteTransferenciaVerbaDeInsumos As Boolean = False

                ' ValidarStatusInsumos removes requests for inactive inputs from _listaSIGerar;
                ' when it reports any message, that message is stored and the still-empty
                ' ValidacaoPlanejamento is returned before any balance is checked.
                If validarVerbaEmContrato Then
                    mensagem = ValidarStatusInsumos().Mensagem
                    If mensagem.Trim <> "" Then
                        MensagemValidacaoValue = mensagem
                        Return ValidacaoPlanejamento
                    End If
                End If

                ' The order matters: it keeps every month of a key together with the earliest
                ' first, which the once-per-key loading and the month-by-month consumption of the
                ' shared pending list depend on.
                Dim itens As IOrderedEnumerable(Of Repositorio.SiPendInfo) = _listaSIGerar.OrderBy(Function(x) x.Empresa_si) _
                                                                                            .ThenBy(Function(x) x.Obra_si) _
                                                                                            .ThenBy(Function(x) x.Contrato_si) _
                                                                                            .ThenBy(Function(x) x.Prod_si) _
                                                                                            .ThenBy(Function(x) x.Item_si) _
                                                                                            .ThenBy(Function(x) x.Comp_si) _
                                                                                            .ThenBy(Function(x) x.Ins_si) _
                                                                                            .ThenBy(Function(x) x.PlMes_si)

                For Each item As Repositorio.SiPendInfo In itens.ToList
                    ' G1G2 is inferred for each request: a price with no quantity is verba, and
                    ' anything else, including a quantity with a labour price or both fields at
                    ' zero, is checked as a quantity.
                    If item.Preco_si > 0 AndAlso item.Qdade_si = 0 Then
                        G1G2 = EnG1G2.verba
                    Else
                        G1G2 = EnG1G2.quantidade
                    End If

                    ' The balance, type and contract verba are reloaded only when no earlier
                    ' control string contains this key; later months of the same key keep the
                    ' objects from the previous iteration, including Qdade_si values already
                    ' reduced.
                    If listaControle.Count = 0 OrElse listaControle.FindIndex(Function(x) x.Contains(item.Empresa_si & "-" & item.Obra_si & "-" & item.Item_si & "-" & item.Contrato_si & "-" & item.Prod_si & "-" & item.Comp_si & "-" & item.Ins_si)) = -1 Then
                        ' The type is resolved in this order: a non-negative argument; then geral
                        ' for verba when porDataPagamento is set and the work appropriates by
                        ' payment date; then the work's own setting for this G1G2.
                        If tipoUtilizacaoPlanejObra > -1 Then
                            tipoUtilizacaoPlanejamentoObra = tipoUtilizacaoPlanejObra
                        ElseIf porDataPagamento AndAlso (G1G2 = EnG1G2.verba) AndAlso GerObras.ConsultarSeApropriacaoPorDataPagamento(item.Empresa_si, item.Obra_si) Then
                            tipoUtilizacaoPlanejamentoObra = EnUtilizacaoVerba.geral
                        Else
                            tipoUtilizacaoPlanejamentoObra = GerObras.ConsultarTipoUtilizacaoPlanejamentoObra(G1G2, item.Empresa_si, item.Obra_si)
                        End If

                        ' Type 3 skips loading the balance, so on this path the request finds no
                        ' pending amount and is reported in full unless transfers cover it.
                        If tipoUtilizacaoPlanejamentoObra <> 3 Then
                            listaSIPendente = CarregarListaSIPendente(item.Empresa_si, item.Obra_si, item.Item_si, item.Contrato_si, item.Prod_si, item.Comp_si, item.Ins_si, G1G2, considerarComprometidoPedidos)
                        Else
                            listaSIPendente = New List(Of SiPendenteInfo)
                        End If

                        ' Contract verba is fetched only for verba requests with
                        ' validarVerbaEmContrato; otherwise it stays 0 and the contract branch
                        ' below is skipped.
                        valorTotalEmContrato = 0
                        If G1G2 = EnG1G2.verba Then
                            If validarVerbaEmContrato Then
                                valorTotalEmContrato = BuscarTotalEmContrato(item.Empresa_si, item.Obra_si, item.Item_si, item.Contrato_si, item.Prod_si, item.Comp_si, item.Ins_si)
                            End If
                        End If
                    End If

                    quantidadeSolicitado = 0
                    ' Sets which pending months count as the balance in scope: mes counts only the
                    ' request's month, geral every month, and antecipado the request's month and
                    ' later. Any other type leaves listaAuxSiPend as it was.
                    If listaSIPendente.Count > 0 Then
                        Select Case tipoUtilizacaoPlanejamentoObra
                            Case EnUtilizacaoVerba.mes
                                listaAuxSiPend = listaSIPendente.Where(Function(si) si.sipendente.PlMes_si = item.PlMes_si).ToList
                            Case EnUtilizacaoVerba.geral
                                listaAuxSiPend = listaSIPendente.ToList
                            Case EnUtilizacaoVerba.antecipado
                                listaAuxSiPend = listaSIPendente.Where(Function(si) si.sipendente.PlMes_si >= item.PlMes_si).ToList
                        End Select
                        ' Sum of the pending balance in scope; it reaches the message as the
                        ' available amount.
                        quantidadeSolicitado = listaAuxSiPend.Sum(Function(si) si.sipendente.Qdade_si)
                    Else
                        ' With no pending rows the scope list is emptied, so nothing left from a
                        ' previous key is consumed.
                        listaAuxSiPend.Clear()
                    End If

                    ' quantidadeDisponivel starts as the requested amount and is reduced by every
                    ' abatement below, so what remains is the shortfall; verba amounts are rounded
                    ' to 2 places first.
                    If G1G2 = EnG1G2.quantidade Then
                        quantidadeDisponivel = Comp.MetodosGerais.Dbl(item.Qdade_si)
                    Else
                        quantidadeDisponivel = Comp.MetodosGerais.Round(Comp.MetodosGerais.Dbl(item.Preco_si), 2, MidpointRounding.AwayFromZero)
                    End If

                    ' valorDisponivel keeps the requested amount before any reduction. In the
                    ' MontaMensagemPlanejamento calls it fills the parameter named
                    ' valorSolicitado, while valorSolicitado fills valorDisponivel and
                    ' quantidadeDisponivel fills valorFalta.
                    valorDisponivel = quantidadeDisponivel
                    If valorTotalEmContrato = 0 Then
                        valorSolicitado = quantidadeSolicitado
                    Else
                        ' Contract verba is first set against pending measurement months other
                        ' than the requested one, working on copies so listaSIPendente itself is
                        ' not reduced here; the result shapes only the balance figure shown in the
                        ' message.
                        auxValorTotalEmContrato = valorTotalEmContrato
                        listaSiPend.Clear()
                        For Each si In listaSIPendente.ToList
                            InfoSiPend = New SiPendenteInfo(si.sipendente.Empresa_si, si.sipendente.Obra_si, si.sipendente.Item_si, si.sipendente.Contrato_si,
                                                            si.sipendente.Prod_si, si.sipendente.Comp_si, si.sipendente.Ins_si, si.sipendente.PlMes_si,
                                                            si.sipendente.Qdade_si, si.medicao_si, si.g1g2_si)

                            ' Efetuando a baixa nos meses subsequentes que tem "Projeção até fechamento".
                            If InfoSiPend.medicao_si And auxValorTotalEmContrato > 0 And item.PlMes_si <> InfoSiPend.sipendente.PlMes_si Then
                                ' Example: with contract verba of 100 and a measurement month
                                ' other than the requested one holding 60, that copy drops to 0
                                ' and 40 of verba remains; a later such month with 70 would absorb
                                ' the 40 and keep 30.
                                If InfoSiPend.sipendente.Qdade_si >= auxValorTotalEmContrato Then
                                    InfoSiPend.sipendente.Qdade_si = CDec(InfoSiPend.sipendente.Qdade_si) - CDec(auxValorTotalEmContrato)
                                    auxValorTotalEmContrato = 0
                                Else
                                    auxValorTotalEmContrato = CDec(auxValorTotalEmContrato) - CDec(InfoSiPend.sipendente.Qdade_si)
                                    InfoSiPend.sipendente.Qdade_si = 0
                                End If
                            End If
                            listaSiPend.Add(InfoSiPend)
                        Next

                        ' Corrigindo saldo da verba em contrato devido a projeção sem fechamento (apenas verificação se o mês é o mesmo do período pesquisado.).
                        If auxValorTotalEmContrato > 0 Then
                            ' Verba still left after the other months is taken from the copy for
                            ' the requested month, which can go below zero; in the example, a
                            ' requested month with 80 pending would show 40.
                            IndexSiPendCorrigirSaldoVerba = listaSiPend.FindIndex(Function(s) s.sipendente.PlMes_si = item.PlMes_si)
                            If IndexSiPendCorrigirSaldoVerba <> -1 Then
                                listaSiPend(IndexSiPendCorrigirSaldoVerba).sipendente.Qdade_si = CDec(listaSiPend(IndexSiPendCorrigirSaldoVerba).sipendente.Qdade_si) - CDec(auxValorTotalEmContrato)
                            End If
                        End If

                        ' The in-scope total is taken from the adjusted copies with the same month
                        ' rules as the scope list above.
                        Select Case tipoUtilizacaoPlanejamentoObra
                            Case EnUtilizacaoVerba.mes
                                valorSolicitado = listaSiPend.Where(Function(s) s.sipendente.PlMes_si = item.PlMes_si).Sum(Function(s) s.sipendente.Qdade_si)
                            Case EnUtilizacaoVerba.geral
                                valorSolicitado = listaSiPend.Sum(Function(s) s.sipendente.Qdade_si)
                            Case EnUtilizacaoVerba.antecipado
                                valorSolicitado = listaSiPend.Where(Function(s) s.sipendente.PlMes_si >= item.PlMes_si).Sum(Function(s) s.sipendente.Qdade_si)
                        End Select

                        ' When no copy for the requested month was found, the leftover verba comes
                        ' off the total instead, except under mes.
                        If tipoUtilizacaoPlanejamentoObra <> EnUtilizacaoVerba.mes AndAlso IndexSiPendCorrigirSaldoVerba = -1 Then
                            valorSolicitado = CDec(valorSolicitado) - CDec(auxValorTotalEmContrato)
                        End If
                    End If

                    ' Queried for each request while transfers are allowed; when they are not, the
                    ' flag stays False from its initialisation for every request.
                    If PermiteTransfVerbaEntreInsumos Then
                        permiteTransferenciaVerbaDeInsumos = TransferirVerbaEntreInsumosMesmoServico(item.Empresa_si, item.Obra_si, item.Prod_si, item.Contrato_si, item.Comp_si, item.Item_si)
                    End If

                    ' Transfer path, for verba only: the requested month's own balance is consumed
                    ' first, then other inputs of the same service, and only then other months of
                    ' this input under geral or antecipado.
                    If permiteTransferenciaVerbaDeInsumos And G1G2 = EnG1G2.verba Then
                        If tipoUtilizacaoPlanejamentoObra <> EnUtilizacaoVerba.mes Then
                            listaAuxSiPend = listaSIPendente.Where(Function(si) si.sipendente.PlMes_si = item.PlMes_si).ToList
                        End If
                        'Casos em que realmente vamos baixa o valor pendente/vinculado do mesmo insumo/servico/produto/contrato
                        AbaterSiPendDoValorSolicitado(listaAuxSiPend, listaSIPendente, validarVerbaEmContrato, G1G2, item.PlMes_si, quantidadeDisponivel, valorTotalEmContrato)

                        'Caso na transferencia nao abater totalmente o valor, verificar se existem outros insumos do mesmo serviço para abater, sendo a ultima oportunidade antes de gerar um planejamento.
                        If quantidadeDisponivel > 0 Then
                            ' Returns what transfers could not cover; valorSolicitado is passed
                            ' ByRef and grows by every amount transferred, so the message shows
                            ' the balance including transfers.
                            quantidadeDisponivel = RetornaSaldoSiPendAposTransfVerba(item.Empresa_si, item.Obra_si, item.Prod_si, item.Contrato_si, item.Item_si, item.Comp_si,
                                                                                     item.Ins_si, item.PlMes_si, validarVerbaEmContrato, tipoUtilizacaoPlanejamentoObra, quantidadeDisponivel, valorSolicitado)
                        End If

                        If (quantidadeDisponivel > 0) AndAlso (tipoUtilizacaoPlanejamentoObra <> EnUtilizacaoVerba.mes) Then
                            Select Case tipoUtilizacaoPlanejamentoObra
                                Case EnUtilizacaoVerba.geral
                                    ' geral may now consume every other month and antecipado only
                                    ' the later months, since the requested month was already
                                    ' consumed above.
                                    listaAuxSiPend = listaSIPendente.Where(Function(s) s.sipendente.PlMes_si <> item.PlMes_si).ToList
                                Case EnUtilizacaoVerba.antecipado
                                    listaAuxSiPend = listaSIPendente.Where(Function(s) s.sipendente.PlMes_si > item.PlMes_si).ToList ' Posteriores
                            End Select
                            If listaAuxSiPend.Count > 0 Then
                                AbaterSiPendDoValorSolicitado(listaAuxSiPend, listaSIPendente, validarVerbaEmContrato, G1G2, item.PlMes_si, quantidadeDisponivel, valorTotalEmContrato)
                            End If
                        End If
                    Else
                        ' Without transfers, the in-scope pending months are consumed in their
                        ' list order.
                        AbaterSiPendDoValorSolicitado(listaAuxSiPend, listaSIPendente, validarVerbaEmContrato, G1G2, item.PlMes_si, quantidadeDisponivel, valorTotalEmContrato)
                    End If

                    ' Compared after formatting to 6 decimals, so residues smaller than half a
                    ' millionth are not reported.
                    If Comp.MetodosGerais.Dec(FormatNumber(quantidadeDisponivel, 6)) > 0 Then
                        ' The month is passed as the Date's default string, and the amount is the
                        ' shortfall in quantity or money according to G1G2.
                        ValidacaoPlanejamento.Adicionar(item.Empresa_si, item.Obra_si, item.Ins_si, item.PlMes_si.ToString(), item.Comp_si, item.Item_si, item.Contrato_si, item.Prod_si, quantidadeDisponivel)

                        ' A request with both quantity and price passes the price, so the message
                        ' shows the figures multiplied by it instead of bare quantities.
                        If (item.Qdade_si * item.Preco_si) > 0 Then
                            mensagem &= MontaMensagemPlanejamento(item.Empresa_si, item.Obra_si, item.PlMes_si, item.Comp_si, item.Ins_si, item.Item_si, item.Contrato_si, item.Prod_si,
                                                                           tipoUtilizacaoPlanejamentoObra, G1G2, quantidadeDisponivel, valorSolicitado, valorDisponivel, item.Preco_si)
                        Else
                            mensagem &= MontaMensagemPlanejamento(item.Empresa_si, item.Obra_si, item.PlMes_si, item.Comp_si, item.Ins_si, item.Item_si, item.Contrato_si, item.Prod_si,
                                                                           tipoUtilizacaoPlanejamentoObra, G1G2, quantidadeDisponivel, valorSolicitado, valorDisponivel)
                        End If
                    End If

                    ' Added after each request, so the next month of the same key finds it and
                    ' reuses the loaded state.
                    listaControle.Add(item.Empresa_si & "-" & item.Obra_si & "-" & item.Item_si & "-" & item.Contrato_si & "-" & item.Prod_si & "-" & item.Comp_si & "-" & item.Ins_si)
                Next

                ' Replaces any earlier message; empty when no request had a shortfall.
                MensagemValidacaoValue = mensagem

                Return ValidacaoPlanejamento
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' True only when the PlanTotal row for this contract, company, item, work, product and
        ''' service exists and has TransfEntreInsumos_plt 1. LoadByPrimaryKey takes its arguments in
        ''' a different order from this method's parameters.
        ''' </summary>
        Private Function TransferirVerbaEntreInsumosMesmoServico(empresa As Short, obra As String, produto As Integer, contrato As Integer,
                                                       servico As String, item As String) As Boolean
            Dim planTotal As New Repositorio.PlanTotal
            Try
                planTotal.LoadByPrimaryKey(contrato, empresa, item, obra, produto, servico)

                If planTotal.RowCount = 0 Then
                    Return False
                End If

                Return planTotal.TransfEntreInsumos_plt = 1
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consumes pending balance for one request. Each entry of listaAuxSiPend, in order, is
        ''' located in listaSiPend and reduced by valorGerar until valorGerar reaches 0, so entries
        ''' must be the same objects in both lists, as they are when the scope list comes from a
        ''' Where over listaSiPend. Example: valorGerar 100 against 30, 50 and 40 leaves them at 0,
        ''' 0 and 20, and valorGerar at 0. Both ByRef values carry into the caller's next month.
        ''' </summary>
        Private Sub AbaterSiPendDoValorSolicitado(ByVal listaAuxSiPend As List(Of SiPendenteInfo), ByVal listaSiPend As List(Of SiPendenteInfo), ByVal validarVerbaEmContrato As Boolean,
                                                  ByVal G1G2 As Byte, ByVal mesPl As Date, ByRef valorGerar As Double, ByRef valorEmContrato As Double)
            Try
                Dim valorSiPend, auxValorSiPend As Double
                For Each siGerar As SiPendenteInfo In listaAuxSiPend.ToList
                    ' The arithmetic runs in Decimal, so subtracting decimal amounts does not
                    ' leave binary floating-point residues in the balances.
                    If Comp.MetodosGerais.Dec(listaSiPend(listaSiPend.IndexOf(siGerar)).sipendente.Qdade_si) - Comp.MetodosGerais.Dec(valorGerar) < 0 Then
                        valorGerar = Comp.MetodosGerais.Dec(valorGerar) - Comp.MetodosGerais.Dec(listaSiPend(listaSiPend.IndexOf(siGerar)).sipendente.Qdade_si)
                        listaSiPend(listaSiPend.IndexOf(siGerar)).sipendente.Qdade_si = 0
                    Else
                        listaSiPend(listaSiPend.IndexOf(siGerar)).sipendente.Qdade_si = Comp.MetodosGerais.Dec(listaSiPend(listaSiPend.IndexOf(siGerar)).sipendente.Qdade_si) - Comp.MetodosGerais.Dec(valorGerar)
                        valorGerar = 0
                    End If
                    ' Stops as soon as the request is covered, leaving later entries untouched for
                    ' the following months.
                    If valorGerar = 0 Then
                        Exit For
                    End If
                Next

                If validarVerbaEmContrato Then
                    ' With validarVerbaEmContrato, contract verba above the measurement balance
                    ' left in all months is added back to valorGerar; the two sums split at mesPl
                    ' are used only added together.
                    valorSiPend = Comp.MetodosGerais.Dec(listaSiPend.Where(Function(s) s.sipendente.PlMes_si >= mesPl And s.medicao_si = True).Sum(Function(s) s.sipendente.Qdade_si))
                    auxValorSiPend = Comp.MetodosGerais.Dec(listaSiPend.Where(Function(s) s.sipendente.PlMes_si < mesPl And s.medicao_si = True).Sum(Function(s) s.sipendente.Qdade_si))
                    If valorEmContrato > (valorSiPend + auxValorSiPend) Then
                        ' Example: contract verba of 80 against 50 of measurement balance left
                        ' adds 30 to valorGerar and sets valorEmContrato to 50, so the same excess
                        ' is not added again for a later month of this key while that balance
                        ' stays unchanged.
                        valorGerar = Comp.MetodosGerais.Dec(valorGerar + (CDec(valorEmContrato) - CDec(valorSiPend + auxValorSiPend)))
                        valorEmContrato = Comp.MetodosGerais.Dec(CDec(valorEmContrato) - (CDec(valorEmContrato) - CDec(valorSiPend + auxValorSiPend)))
                    End If
                End If
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Tries to cover valorGerar, the shortfall of insumoPLDestino, with balance from the
        ''' inputs returned by ConsultarSiPendInsumosMesmoServico for the same service and month.
        ''' Each candidate input is checked on a fresh SiPendenteValidacao through
        ''' RetornarValorSemPlanejamento. The amount it can spare becomes a SiPendenteTransfVerba in
        ''' this instance's list and is added to valorDisponivel. Returns the uncovered rest rounded
        ''' to 2 places, or valorGerar unchanged when the service has no quantity for the month.
        ''' </summary>
        Private Function RetornaSaldoSiPendAposTransfVerba(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumoPLDestino As String, mesPl As Date, validarVerbaEmContrato As Boolean, tipoUtilizacaoPlanejObra As Integer, valorGerar As Double, ByRef valorDisponivel As Double) As Double
            Try
                Dim listaSiPend As New List(Of Repositorio.SiPendInfo)
                Dim valorTotalSiDestino As Double = 0
                Dim valorTotalDeTransferencia As Double = 0
                Dim SolicPlDeContrato As SiPendenteValidacao
                Dim GerPlanejamento As New Comp.GerPlanejamento()

                Dim ValorTransf As Double = 0
                Dim planServ As New Repositorio.PlanServ
                Dim qtdePlServ As Double = 0
                Dim compins As New Repositorio.CompIns
                Dim coefInsumoDest As Double
                Dim aplicarCoeficienteMedicao As Boolean
                Dim GerConfiguracoesUAU As New Comp.GerConfiguracoesUAU
                Dim qtdeCasasDecimaisGeral As Integer

                listaSiPend = GerPlanejamento.ConsultarSiPendInsumosMesmoServico(empresa, obra, produto, contrato, item, servico, mesPl, insumoPLDestino).GetToList(Of Repositorio.SiPendInfo)()
                planServ = GerPlanejamento.ConsultarPlanServPorChave(empresa, obra, contrato, produto, item, mesPl, servico)
                ' The service's planned quantity for the month is stored with each transfer; a
                ' zero or missing quantity means no transfer is attempted.
                If planServ.RowCount > 0 Then
                    qtdePlServ = Comp.MetodosGerais.Dbl(CType(planServ.GetInfoData(), Repositorio.PlanServInfo).GetValueColumn("Qdade_pls"))
                End If

                If qtdePlServ = 0 Then
                    Return valorGerar
                End If

                ' The destination input's coefficient goes with each transfer: a zero coefficient
                ' is stored as 1 and sets aplicarCoeficienteMedicao, and a missing row gives 1
                ' without the flag.
                compins = GerPlanejamento.ConsultarCompinsPorChave(empresa, obra, mesPl, servico, item, contrato, produto, insumoPLDestino, False)

                If compins.RowCount > 0 Then
                    coefInsumoDest = If(compins.Coef_cins = 0, 1, compins.Coef_cins)
                    aplicarCoeficienteMedicao = If(compins.Coef_cins = 0, True, False)
                Else
                    coefInsumoDest = 1
                    aplicarCoeficienteMedicao = False
                End If

                ' The general decimal-places setting is read from the first row of the
                ' configuration query and stored with every transfer.
                qtdeCasasDecimaisGeral = GerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPreUnitCasasDec").GetDataSet().Tables(0).Rows(0)("Valor_cfg")

                For Each siPend As Repositorio.SiPendInfo In listaSiPend
                    SolicPlDeContrato = New SiPendenteValidacao

                    'valorTotalDeTransferencia é a somatória de valores ja aprovados para o mesmo insumo/produto/contrato, no meio do laço para que seja acumulado ao longo do processo
                    valorTotalDeTransferencia = (valorGerar + _listaSIGerar.Where(Function(x) x.Empresa_si = empresa And x.Obra_si.ToUpper = obra.ToUpper And
                                x.Prod_si = produto And x.Contrato_si = contrato And x.Item_si = item And
                                x.Ins_si.ToUpper = siPend.Ins_si And x.PlMes_si = mesPl).Sum(Function(x) x.Preco_si)) + _listaSiPendenteTransfVerba.Where(Function(x) x.Empresa = empresa And x.Obra.ToUpper = obra.ToUpper And
                                x.Produto = produto And x.Contrato = contrato And x.Item = item And
                                x.InsumoOrigem.ToUpper = siPend.Ins_si And x.MesPL = mesPl).Sum(Function(x) x.ValorTransf)

                    ' The candidate is tested with the full amount it would carry: this shortfall,
                    ' plus what this instance already requests from that input for the month, plus
                    ' what was already transferred out of it. Example: a shortfall of 100, with 20
                    ' already requested and nothing transferred, tests 120.
                    SolicPlDeContrato.AdicionarSIGerar(empresa, obra, item, contrato, produto, servico, siPend.Ins_si, mesPl, valorTotalDeTransferencia, EnG1G2.verba, 0, "")

                    ' Returns the candidate's own shortfall for that amount, using the caller's
                    ' type and ignoring committed orders.
                    valorTotalSiDestino = RetornarValorSemPlanejamento(SolicPlDeContrato.ListaSIGerar.First(), validarVerbaEmContrato, tipoUtilizacaoPlanejObra, False)

                    ValorTransf = 0
                    ' No candidate shortfall means the candidate can give everything, and a
                    ' smaller shortfall s means it gives valorGerar − s and leaves s uncovered. In
                    ' the example, a shortfall of 50 transfers 50 and leaves 50; a shortfall at or
                    ' above valorGerar transfers nothing.
                    If valorTotalSiDestino = 0 Then
                        ValorTransf = valorGerar
                        valorGerar = 0
                    ElseIf valorTotalSiDestino < valorGerar Then
                        ValorTransf = valorGerar - valorTotalSiDestino
                        valorGerar = valorTotalSiDestino
                    End If

                    If ValorTransf <> 0 Then
                        valorDisponivel += ValorTransf

                        ' Recorded on this instance, not on the candidate instance, so the next
                        ' candidate's test and the message both see it.
                        listaSiPendenteTransfVerba.Add(New SiPendenteTransfVerba(empresa, obra, produto, contrato, item, servico, mesPl, siPend.Ins_si, insumoPLDestino, ValorTransf, qtdePlServ, coefInsumoDest, aplicarCoeficienteMedicao, qtdeCasasDecimaisGeral))

                        ' Only the first transfer recorded in this call carries the coefficient
                        ' flag.
                        aplicarCoeficienteMedicao = False
                    End If
                    ' Stops at the first candidate that covers the rest.
                    If valorGerar = 0 Then
                        Exit For
                    End If
                Next

                Return Comp.MetodosGerais.Round(valorGerar, 2, MidpointRounding.AwayFromZero)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Applies the transfers recorded by Validar. Each transfer is first written through
        ''' GerPlanejamento.TransferirVerbaInsumosMesmoServico. Then, per company and work, the
        ''' pending rows of every origin and destination input and month are deleted, queued as
        ''' zeroed entries on a ProjecaoSI and marked as excluded for the history, and GerarSILista
        ''' regenerates them. A failed generation returns at once without writing the history or
        ''' clearing the list. An empty list returns success with nothing done.
        ''' </summary>
        Public Function TransfVerbaEntreInsumosMesmoServico(ByVal origemAlteracaoPreco As Comp.OrigemAlteracaoSI, ByVal usuario As String, ByVal moedaAtiva As String) As Comp.ResultadoExecucao
            Try
                Dim gerPlanejamento As New Comp.GerPlanejamento
                Dim projecao As ProjecaoSI
                Dim gerenciadorSi As New GerSi
                Dim listaPlan As New List(Of SiPendenteTransfVerba)
                Dim listaObras As New List(Of Repositorio.ObrasInfo)
                Dim resultado As New Comp.ResultadoExecucao
                resultado.Sucesso = True
                If listaSiPendenteTransfVerba.Count = 0 Then
                    Return resultado
                End If

                For Each planTransfVerba As SiPendenteTransfVerba In listaSiPendenteTransfVerba
                    gerPlanejamento.TransferirVerbaInsumosMesmoServico(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.MesPL, planTransfVerba.Servico, planTransfVerba.QtdeServicoMes, planTransfVerba.InsumoOrigem, planTransfVerba.CoeficienteDest, planTransfVerba.PrecoSemCoeficiente, planTransfVerba.InsumoDestino, planTransfVerba.ValorTransf, planTransfVerba.QtdeCasasDecimaisGeral)
                Next

                ' Grouping by an (Empresa, Obra) value tuple gives one ProjecaoSI run per company
                ' and work.
                listaObras = listaSiPendenteTransfVerba.GroupBy(Function(x) (x.Empresa, x.Obra)).Select(Function(w) New Repositorio.ObrasInfo With {.Empresa_obr = w.Key.Empresa, .Cod_obr = w.Key.Obra}).ToList
                For Each obra As Repositorio.ObrasInfo In listaObras
                    projecao = New ProjecaoSI

                    ' Eliminando insumos origem.
                    listaPlan = listaSiPendenteTransfVerba.Where(Function(x) x.Empresa = obra.Empresa_obr And x.Obra = obra.Cod_obr).GroupBy(Function(x) (x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico, x.InsumoOrigem, x.MesPL)).Select(Function(w) New SiPendenteTransfVerba With {.Empresa = w.Key.Empresa, .Obra = w.Key.Obra, .Produto = w.Key.Produto, .Contrato = w.Key.Contrato, .Item = w.Key.Item, .Servico = w.Key.Servico, .InsumoOrigem = w.Key.InsumoOrigem, .MesPL = w.Key.MesPL}).ToList
                    ' Origin keys are deduplicated, so an input that gave to several destinations
                    ' is deleted and queued once per month.
                    For Each planTransfVerba As SiPendenteTransfVerba In listaPlan
                        gerenciadorSi.ExcluirSiPendente(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.MesPL, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoOrigem, False, False, True, False, False)
                        projecao.listaSIGerar.Add(New Repositorio.SiPendInfo(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.InsumoOrigem,
                                                                             planTransfVerba.Servico, planTransfVerba.Item, 0, 0, planTransfVerba.MesPL,
                                                                             planTransfVerba.Contrato, planTransfVerba.Produto, 0, 0, 0, 0))
                        gerPlanejamento.AddListaPLAlterado(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoOrigem, planTransfVerba.MesPL, 0, Comp.EnumTipoAlteracaoPlanejamento.Exclusao)
                    Next

                    ' Montando insumos destino.
                    listaPlan = listaSiPendenteTransfVerba.Where(Function(x) x.Empresa = obra.Empresa_obr And x.Obra = obra.Cod_obr).GroupBy(Function(x) (x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico, x.InsumoDestino, x.MesPL)).Select(Function(w) New SiPendenteTransfVerba With {.Empresa = w.Key.Empresa, .Obra = w.Key.Obra, .Produto = w.Key.Produto, .Contrato = w.Key.Contrato, .Item = w.Key.Item, .Servico = w.Key.Servico, .InsumoDestino = w.Key.InsumoDestino, .MesPL = w.Key.MesPL}).ToList
                    ' The projection's own key fields end up holding the last destination of the
                    ' group, while the queued entries carry every key.
                    For Each planTransfVerba As SiPendenteTransfVerba In listaPlan
                        gerenciadorSi.ExcluirSiPendente(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.MesPL, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoDestino, False, False, True, False, False)
                        projecao.empresa = planTransfVerba.Empresa
                        projecao.obra = planTransfVerba.Obra
                        projecao.insumo = planTransfVerba.InsumoDestino
                        projecao.servico = planTransfVerba.Servico
                        projecao.item = planTransfVerba.Item
                        projecao.mes = planTransfVerba.MesPL
                        projecao.contrato = planTransfVerba.Contrato
                        projecao.produto = planTransfVerba.Produto
                        projecao.listaSIGerar.Add(New Repositorio.SiPendInfo(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.InsumoDestino,
                                                                             planTransfVerba.Servico, planTransfVerba.Item, 0, 0, planTransfVerba.MesPL,
                                                                             planTransfVerba.Contrato, planTransfVerba.Produto, 0, 0, 0, 0))
                        gerPlanejamento.AddListaPLAlterado(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoDestino, planTransfVerba.MesPL, 0, Comp.EnumTipoAlteracaoPlanejamento.Exclusao)
                    Next

                    ' ROOT is passed as the user for the generation.
                    resultado = projecao.GerarSILista("ROOT", moedaAtiva)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                Next

                ' Writes the history collected by AddListaPLAlterado on this GerPlanejamento
                ' instance, so it has to follow the loops that fill it.
                gerPlanejamento.GravarHistoricoAlteracaoSIPorLista(origemAlteracaoPreco, 0)
                listaSiPendenteTransfVerba.Clear()
                Return resultado
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Apply step used for additions and discounts. After each transfer is written, a single
        ''' batched IF EXISTS UPDATE … ELSE INSERT script adds each transferred amount to the
        ''' destination's pending price. Origin inputs that the caller's listaSiPend does not
        ''' contain are deleted and regenerated through one ProjecaoSI run with the given user.
        ''' Every origin and destination is then marked for history, the history is written and the
        ''' list cleared.
        ''' </summary>
        Public Function TransfVerbaEntreInsumosMesmoServicoAcrescDesc(ByVal origemAlteracaoPreco As Comp.OrigemAlteracaoSI, ByVal usuario As String, ByVal moedaAtiva As String,
                                                                      ByVal listaSiPend As List(Of Repositorio.SiPendInfo)) As Comp.ResultadoExecucao
            Try
                Dim gerPlanejamento As New Comp.GerPlanejamento
                Dim projecao As ProjecaoSI
                Dim gerenciadorSi As New GerSi
                Dim listaPlan As New List(Of SiPendenteTransfVerba)
                Dim resultado As New Comp.ResultadoExecucao
                Dim deleteCaixa As New System.Text.StringBuilder
                Dim si As New Repositorio.SiPend
                resultado.Sucesso = True

                If listaSiPendenteTransfVerba.Count = 0 Then
                    Return resultado
                End If

                For Each planTransfVerba As SiPendenteTransfVerba In listaSiPendenteTransfVerba
                    gerPlanejamento.TransferirVerbaInsumosMesmoServico(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.MesPL, planTransfVerba.Servico, planTransfVerba.QtdeServicoMes, planTransfVerba.InsumoOrigem, planTransfVerba.CoeficienteDest, planTransfVerba.PrecoSemCoeficiente, planTransfVerba.InsumoDestino, planTransfVerba.ValorTransf, planTransfVerba.QtdeCasasDecimaisGeral)
                    ' Each statement ends with ';', so the scripts can be appended into one batch
                    ' and run by a single ExecuteSql.
                    deleteCaixa.Append(MontarQueryUpdateOuInsertSiPendInsumosVerba(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoDestino, planTransfVerba.MesPL, planTransfVerba.ValorTransf))
                Next

                If deleteCaixa.ToString <> "" Then
                    si.ExecuteSql(deleteCaixa.ToString)
                End If

                projecao = New ProjecaoSI

                ' Montando insumos destino.
                listaPlan = listaSiPendenteTransfVerba.GroupBy(Function(x) (x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico, x.InsumoOrigem, x.MesPL)).Select(
                    Function(w) New SiPendenteTransfVerba With {.Empresa = w.Key.Empresa, .Obra = w.Key.Obra, .Produto = w.Key.Produto, .Contrato = w.Key.Contrato,
                                .Item = w.Key.Item, .Servico = w.Key.Servico, .InsumoOrigem = w.Key.InsumoOrigem, .MesPL = w.Key.MesPL}).ToList

                For Each planTransfVerba As SiPendenteTransfVerba In listaPlan
                    ' The comparison leaves out the month, so an origin present in listaSiPend for
                    ' any month is kept.
                    If listaSiPend.Where(Function(x) x.Empresa_si = planTransfVerba.Empresa And
                                                     x.Obra_si = planTransfVerba.Obra And
                                                     x.Prod_si = planTransfVerba.Produto And
                                                     x.Contrato_si = planTransfVerba.Contrato And
                                                     x.Item_si = planTransfVerba.Item And
                                                     x.Comp_si = planTransfVerba.Servico And
                                                     x.Ins_si = planTransfVerba.InsumoOrigem).Count = 0 Then
                        gerenciadorSi.ExcluirSiPendente(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.MesPL, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoOrigem, False, False, True)
                        projecao.empresa = planTransfVerba.Empresa
                        projecao.obra = planTransfVerba.Obra
                        projecao.insumo = planTransfVerba.InsumoDestino
                        projecao.servico = planTransfVerba.Servico
                        projecao.item = planTransfVerba.Item
                        projecao.mes = planTransfVerba.MesPL
                        projecao.contrato = planTransfVerba.Contrato
                        projecao.produto = planTransfVerba.Produto
                        projecao.listaSIGerar.Add(New Repositorio.SiPendInfo(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.InsumoOrigem, planTransfVerba.Servico, planTransfVerba.Item, 0, 0, planTransfVerba.MesPL, planTransfVerba.Contrato, planTransfVerba.Produto, 0, 0, 0, 0))
                    End If
                    gerPlanejamento.AddListaPLAlterado(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoOrigem, planTransfVerba.MesPL, 0, Comp.EnumTipoAlteracaoPlanejamento.Exclusao)
                Next

                ' Generation runs only when some origin was queued, and a failure returns before
                ' history and clearing.
                If projecao.listaSIGerar.Count <> 0 Then
                    resultado = projecao.GerarSILista(usuario, moedaAtiva)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                End If

                ' o codigo abaixo cria o plan para inserir no historico
                listaPlan = listaSiPendenteTransfVerba.GroupBy(Function(x) (x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico, x.InsumoDestino, x.MesPL)).Select(
                    Function(w) New SiPendenteTransfVerba With {.Empresa = w.Key.Empresa, .Obra = w.Key.Obra, .Produto = w.Key.Produto, .Contrato = w.Key.Contrato,
                                .Item = w.Key.Item, .Servico = w.Key.Servico, .InsumoDestino = w.Key.InsumoDestino, .MesPL = w.Key.MesPL}).ToList

                For Each planTransfVerba As SiPendenteTransfVerba In listaPlan
                    gerPlanejamento.AddListaPLAlterado(planTransfVerba.Empresa, planTransfVerba.Obra, planTransfVerba.Produto, planTransfVerba.Contrato, planTransfVerba.Item, planTransfVerba.Servico, planTransfVerba.InsumoDestino, planTransfVerba.MesPL, 0, Comp.EnumTipoAlteracaoPlanejamento.Exclusao)
                Next

                gerPlanejamento.GravarHistoricoAlteracaoSIPorLista(origemAlteracaoPreco, 0)
                listaSiPendenteTransfVerba.Clear()
                Return resultado
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds an upsert for one destination's pending row. An existing row gets preco added to
        ''' its PrecoPL_si; a missing one is inserted with the input's coefficient and price read
        ''' from ConsultarListaCompInsSI. The lookup key writes the month as day/month/year, while
        ''' the SQL literal writes it as month/day/year.
        ''' </summary>
        Private Function MontarQueryUpdateOuInsertSiPendInsumosVerba(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal insumo As String, ByVal mes As Date, preco As Double) As String
            Dim sqlInsertSiPend As String = ""
            Dim _dados As String = ""
            Dim GerPlanejamento As New Comp.GerPlanejamento
            Dim compins As New Repositorio.CompIns
            Dim gerenciadorSi As New GerSi

            Try
                ' Key fields joined with '|', with the month as dd/MM/yyyy, the format passed to
                ' ConsultarListaCompInsSI.
                _dados &= $"{empresa}|{obra}|{produto}|{contrato}|{item}|{servico}|{insumo}|{mes:dd/MM/yyyy}"
                compins = GerPlanejamento.ConsultarListaCompInsSI(_dados, True, False, True)

                ' Text values pass through EscaparSql before being placed in quoted literals;
                ' company, product and contract are integers placed directly.
                sqlInsertSiPend = $"IF EXISTS(SELECT NULL FROM SiPend 
                        WHERE Empresa_si = {empresa} AND Obra_si = '{EscaparSql(obra)}' AND Prod_si = {produto} AND Contrato_si = {contrato} AND Item_si = '{EscaparSql(item)}' 
                        AND Comp_si = '{EscaparSql(servico)}' AND Ins_si = '{EscaparSql(insumo)}' AND PlMes_si = '{mes:MM/dd/yyyy}')
                        {MontarUpdateSiPend(empresa, obra, produto, contrato, item, servico, insumo, mes, preco)}
                        ELSE
                        {gerenciadorSi.MontaInsertSiPend(empresa, obra, insumo, servico, item, 1, preco, mes, contrato, produto, Str(compins.GetColumn("Coef_inspl")), Str(compins.GetColumn("Preco_inspl")))} ;"

                Return sqlInsertSiPend

            Catch

                Throw

            End Try

        End Function

        Private Function MontarUpdateSiPend(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                       ByVal item As String, ByVal servico As String, ByVal insumo As String, ByVal mes As Date, ByVal preco As Double) As String
            Try
                ' Str writes the price with a period as decimal separator whatever the culture,
                ' and the update adds to the current price rather than replacing it.
                Return $"UPDATE SiPend
                           SET PrecoPL_si = PrecoPL_si + {Str(preco)} 
                         WHERE Empresa_si =  {empresa} 
                           AND Obra_si    = '{EscaparSql(obra)}'
                           AND Prod_si    =  {produto}
                           AND Contrato_si = {contrato}
                           AND Item_si    = '{EscaparSql(item)}' 
                           AND Comp_si    = '{EscaparSql(servico)}' 
                           AND Ins_si     = '{EscaparSql(insumo)}' 
                           AND PlMes_si   = '{mes:MM/dd/yyy}'"
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Doubles each single quote so the text can sit inside a quoted SQL literal; Nothing stays
        ''' Nothing and interpolates as empty text.
        ''' </summary>
        Private Shared Function EscaparSql(ByVal valor As String) As String
            Return valor?.Replace("'", "''")
        End Function

        Public Function ExisteInsumosParaTransfVerba() As Boolean
            Try
                Return listaSiPendenteTransfVerba.Count <> 0
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Single-request form of Validar's check, used to test a transfer candidate. It uses the
        ''' given type without reading the work's setting and consumes only the pending balance of
        ''' the request's own month. It then adds back contract verba above the remaining
        ''' measurement balance and returns what is still uncovered, so a return of 0 means the
        ''' input could carry the whole amount.
        ''' </summary>
        Private Function RetornarValorSemPlanejamento(ByVal item As Repositorio.SiPendInfo, ByVal validarVerbaEmContrato As Boolean, ByVal tipoUtilizacaoPlanejObra As Integer, considerarComprometidoPedidos As Boolean) As Double
            Try
                Dim InfoSiPend As SiPendenteInfo
                Dim listaSIPendente As New List(Of SiPendenteInfo)
                Dim listaAuxSiPend As New List(Of SiPendenteInfo)
                Dim listaSiPend As New List(Of SiPendenteInfo)
                Dim quantidadeDisponivel, auxValorDisponivel As Double
                Dim G1G2 As Byte
                Dim valorSolicitado As Double = 0
                Dim quantidadeSolicitado As Double = 0
                Dim valorTotalEmContrato As Double = 0
                Dim tipoUtilizacaoPlanejamentoObra As Integer

                ' Same G1G2 inference as Validar: verba only for a price with no quantity.
                If item.Preco_si > 0 And item.Qdade_si = 0 Then
                    G1G2 = EnG1G2.verba
                Else
                    G1G2 = EnG1G2.quantidade
                End If

                tipoUtilizacaoPlanejamentoObra = tipoUtilizacaoPlanejObra

                listaSIPendente = CarregarListaSIPendente(item.Empresa_si, item.Obra_si, item.Item_si, item.Contrato_si, item.Prod_si, item.Comp_si, item.Ins_si, G1G2, considerarComprometidoPedidos)
                valorTotalEmContrato = 0
                If (G1G2 = EnG1G2.verba) And validarVerbaEmContrato Then
                    valorTotalEmContrato = BuscarTotalEmContrato(item.Empresa_si, item.Obra_si, item.Item_si, item.Contrato_si, item.Prod_si, item.Comp_si, item.Ins_si)
                End If

                quantidadeSolicitado = 0
                If listaSIPendente.Count > 0 Then
                    ' Only the request's own month is consumed here, whatever the type.
                    listaAuxSiPend = listaSIPendente.Where(Function(y) y.sipendente.PlMes_si = item.PlMes_si).ToList
                    quantidadeSolicitado = listaAuxSiPend.Sum(Function(y) y.sipendente.Qdade_si)
                Else
                    listaAuxSiPend.Clear()
                End If

                If G1G2 = EnG1G2.quantidade Then
                    quantidadeDisponivel = Comp.MetodosGerais.Dbl(item.Qdade_si)
                Else
                    ' Unlike in Validar, the verba amount is not rounded before consumption.
                    quantidadeDisponivel = Comp.MetodosGerais.Dbl(item.Preco_si)
                End If

                If valorTotalEmContrato = 0 Then
                    valorSolicitado = quantidadeSolicitado
                Else
                    auxValorDisponivel = valorTotalEmContrato
                    listaSiPend.Clear()
                    For Each SI In listaSIPendente.ToList
                        InfoSiPend = New SiPendenteInfo(SI.sipendente.Empresa_si, SI.sipendente.Obra_si, SI.sipendente.Item_si, SI.sipendente.Contrato_si, SI.sipendente.Prod_si, SI.sipendente.Comp_si, SI.sipendente.Ins_si, SI.sipendente.PlMes_si, SI.sipendente.Qdade_si, SI.medicao_si, SI.g1g2_si)
                        ' Efetuando a baixa nos meses subsequentes que tem "Projeção até fechamento".
                        If InfoSiPend.medicao_si And auxValorDisponivel > 0 And item.PlMes_si <> InfoSiPend.sipendente.PlMes_si Then
                            If InfoSiPend.sipendente.Qdade_si >= auxValorDisponivel Then
                                InfoSiPend.sipendente.Qdade_si = CDec(InfoSiPend.sipendente.Qdade_si) - CDec(auxValorDisponivel)
                                auxValorDisponivel = 0
                            Else
                                auxValorDisponivel = CDec(auxValorDisponivel) - CDec(InfoSiPend.sipendente.Qdade_si)
                                InfoSiPend.sipendente.Qdade_si = 0
                            End If
                        End If
                        listaSiPend.Add(InfoSiPend)
                    Next

                    ' Corrigindo saldo da verba em contrato devido a projeção sem fechamento (apenas verificação se o mês é o mesmo do período pesquisado.).
                    Dim IndexSiPendCorrigirSaldoVerba As Integer
                    If auxValorDisponivel > 0 Then
                        IndexSiPendCorrigirSaldoVerba = listaSiPend.FindIndex(Function(s) s.sipendente.PlMes_si = item.PlMes_si)
                        If IndexSiPendCorrigirSaldoVerba <> -1 Then
                            listaSiPend(IndexSiPendCorrigirSaldoVerba).sipendente.Qdade_si = CDec(listaSiPend(IndexSiPendCorrigirSaldoVerba).sipendente.Qdade_si) - CDec(auxValorDisponivel)
                        End If
                    End If

                    If tipoUtilizacaoPlanejamentoObra <> EnUtilizacaoVerba.mes Then
                        valorSolicitado = listaSiPend.Where(Function(y) y.sipendente.PlMes_si >= item.PlMes_si).Sum(Function(t) t.sipendente.Qdade_si)
                        If IndexSiPendCorrigirSaldoVerba = -1 Then
                            valorSolicitado = CDec(valorSolicitado) - CDec(auxValorDisponivel)
                        End If
                    Else
                        valorSolicitado = listaSiPend.Where(Function(y) y.sipendente.PlMes_si = item.PlMes_si).Sum(Function(t) t.sipendente.Qdade_si)
                    End If
                End If

                For Each siGerar As SiPendenteInfo In listaAuxSiPend.ToList
                    ' Same consumption as AbaterSiPendDoValorSolicitado, written inline over
                    ' listaSIPendente and stopping once the amount is covered.
                    If Comp.MetodosGerais.Dec(listaSIPendente(listaSIPendente.IndexOf(siGerar)).sipendente.Qdade_si) - Comp.MetodosGerais.Dec(quantidadeDisponivel) < 0 Then
                        quantidadeDisponivel = Comp.MetodosGerais.Dec(quantidadeDisponivel) - Comp.MetodosGerais.Dec(listaSIPendente(listaSIPendente.IndexOf(siGerar)).sipendente.Qdade_si)
                        listaSIPendente(listaSIPendente.IndexOf(siGerar)).sipendente.Qdade_si = 0
                    Else
                        listaSIPendente(listaSIPendente.IndexOf(siGerar)).sipendente.Qdade_si = Comp.MetodosGerais.Dec(listaSIPendente(listaSIPendente.IndexOf(siGerar)).sipendente.Qdade_si) - Comp.MetodosGerais.Dec(quantidadeDisponivel)
                        quantidadeDisponivel = 0
                    End If
                    If quantidadeDisponivel = 0 Then
                        Exit For
                    End If
                Next
                'Fim baixa 1

                If G1G2 = EnG1G2.verba And validarVerbaEmContrato Then
                    ' Contract verba above the measurement balance left in all months is added to
                    ' the shortfall, as in AbaterSiPendDoValorSolicitado.
                    Dim valorPendente As Double = Comp.MetodosGerais.Dec(listaSIPendente.Where(Function(s) s.sipendente.PlMes_si >= item.PlMes_si And s.medicao_si = True).Sum(Function(s) s.sipendente.Qdade_si))
                    Dim valorAuxPendente As Double = Comp.MetodosGerais.Dec(listaSIPendente.Where(Function(s) s.sipendente.PlMes_si < item.PlMes_si And s.medicao_si = True).Sum(Function(s) s.sipendente.Qdade_si))
                    If valorTotalEmContrato > (valorPendente + valorAuxPendente) Then
                        quantidadeDisponivel = Comp.MetodosGerais.Dec(quantidadeDisponivel + (CDec(valorTotalEmContrato) - CDec(valorPendente + valorAuxPendente)))
                        valorTotalEmContrato = Comp.MetodosGerais.Dec(CDec(valorTotalEmContrato) - (CDec(valorTotalEmContrato) - CDec(valorPendente + valorAuxPendente)))
                    End If
                End If

                Return quantidadeDisponivel

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removes requests whose planning input is inactive and reports them. All request keys are
        ''' sent in one call as '|'-joined fields separated by ';', and the returned rows with
        ''' AtInat_pi 1 are the inactive ones. Every request with such a key is removed from
        ''' _listaSIGerar for all months. The report is passed to Mensagem one line per assignment,
        ''' with descriptions looked up for each row, and Sucesso is True only when Mensagem ends up
        ''' blank.
        ''' </summary>
        Public Function ValidarStatusInsumos() As Comp.ResultadoExecucao
            Try
                Dim planejamento As New Comp.GerPlanejamento
                Dim planTotal As New Comp.GerPlanTotal
                Dim siEmConcat As New List(Of String)
                Dim SiInativos As New List(Of Repositorio.PlanInsumoInfo)
                Dim resultadoExecucao As New Comp.ResultadoExecucao
                Dim GerObras As New Comp.GerObras
                Dim GerEmpresas As New Comp.GerEmpresas

                siEmConcat = _listaSIGerar.Select(Function(SI) Trim($"{SI.Empresa_si}|{SI.Obra_si}|{SI.Prod_si}|{SI.Contrato_si}|{SI.Item_si}|{SI.Comp_si}|{SI.Ins_si}")).ToList
                ' One query with every key joined by ';' replaces a lookup per request.
                SiInativos = planejamento.BuscarPlanInsumoPorChavePLConcatenada(String.Join(";", siEmConcat.ToArray)).GetToList(Of Repositorio.PlanInsumoInfo)()
                SiInativos = SiInativos.FindAll(Function(x) x.AtInat_pi = 1)

                If SiInativos.Count <> 0 Then
                    resultadoExecucao.Mensagem = "As SIs abaixo estão inativas e não poderão ser utilizadas."
                    resultadoExecucao.Mensagem = "Dados do planejamento: "
                    resultadoExecucao.Mensagem = " "

                    For Each si In SiInativos
                        ' Removal matches all key fields except the month.
                        _listaSIGerar.RemoveAll(Function(x) x.Empresa_si = si.Empresa_pi AndAlso x.Obra_si = si.Obra_pi AndAlso
                                                x.Prod_si = si.Prod_pi AndAlso x.Contrato_si = si.Contrato_pi AndAlso x.Item_si = si.Item_pi AndAlso
                                                x.Comp_si = si.Serv_pi AndAlso x.Ins_si = si.CodIns_pi)

                        resultadoExecucao.Mensagem = "Empresa:  " & si.Empresa_pi & " - " & GerEmpresas.BuscarDescrDaEmpresa(si.Empresa_pi)
                        resultadoExecucao.Mensagem = "Obra:     " & si.Obra_pi & " - " & GerObras.BuscarDescrDaObra(si.Obra_pi, si.Empresa_pi)
                        ' A product of -3 is shown with the fixed indirect label instead of a
                        ' lookup, on both the product and the contract line.
                        resultadoExecucao.Mensagem = "Produto:  " & si.Prod_pi & " - " & If(si.Prod_pi = -3, "Indireto", planejamento.BuscarDescrProdutoObra(si.Empresa_pi, si.Obra_pi, si.Prod_pi, si.Contrato_pi))
                        resultadoExecucao.Mensagem = "Contrato: " & si.Contrato_pi & " - " & If(si.Prod_pi = -3, "Indireto", planejamento.BuscarClienteProdutoObra(si.Empresa_pi, si.Obra_pi, si.Prod_pi, si.Contrato_pi))
                        resultadoExecucao.Mensagem = "Item:     " & si.Item_pi
                        resultadoExecucao.Mensagem = "Serviço:  " & si.Serv_pi & " - " & planTotal.BuscarDescrServicoObra(si.Empresa_pi, si.Obra_pi, si.Contrato_pi, si.Prod_pi, si.Item_pi, si.Serv_pi)
                        resultadoExecucao.Mensagem = "Insumo:   " & si.CodIns_pi & " - " & planejamento.BuscarDescrInsumosDaObra(si.Empresa_pi, si.Obra_pi, si.CodIns_pi)
                        resultadoExecucao.Mensagem = " "
                    Next
                End If

                ' A blank Mensagem after the loop means no inactive input, which Validar reads as
                ' permission to go on.
                resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = ""
                Return resultadoExecucao
            Catch
                Throw
            End Try
        End Function

#Region "Métodos privados"

        ''' <summary>
        ''' Loads the pending balance of one planning key for every month. In the returned list,
        ''' sipendente.Qdade_si always holds the balance in the unit of G1G2. For verba that is the
        ''' money amount from Preco_si; for quantity it is Qdade_si, minus quantities in quotation
        ''' when considerarPedidos is set. Verba rows are flagged medicao_si when InsumoMes marks
        ''' their month, and quantity rows never are. Key fields come from the parameters; only the
        ''' month comes from each row.
        ''' </summary>
        Private Function CarregarListaSIPendente(empresa As Integer, obra As String, item As String, contrato As Integer, produto As Integer, servico As String, insumo As String, G1G2 As Byte, considerarPedidos As Boolean) As List(Of SiPendenteInfo)
            Try
                Dim GerPlanejamento As New Comp.GerPlanejamento
                Dim cotacao As New Comp.GerCotacao
                Dim listaSIPendente As New List(Of SiPendenteInfo)
                Dim infoSiPend As SiPendenteInfo
                Dim siRs As UAUADODB.Recordset
                Dim mesesConcat As String
                Dim listaMeses As New HashSet(Of String)
                Dim listaMedicao As New HashSet(Of String)

                ' The recordset is read twice, first for the months and then for the rows, so it
                ' has to support MoveFirst.
                siRs = GerPlanejamento.ConsultarSiPend(empresa, obra, contrato, produto, item, "", servico, insumo, 0, "", 3, 0,
                                                     False, False, DAL.WhereParameter.Operand.Equal, "", 0, False, "")

                ' Consultando os meses da SiPend.
                If siRs.EOF Then
                    ' No pending rows gives an empty list, which Validar treats as no balance.
                    Return listaSIPendente
                End If

                Do While Not siRs.EOF
                    ' Months go into a HashSet in the database format, so each appears once in the
                    ' IN list.
                    listaMeses.Add(Comp.MetodosGerais.FormatarDataBD(CDate(siRs.Fields.Item("PLMes_si").Value), False))
                    siRs.MoveNext()
                Loop
                siRs.MoveFirst()

                mesesConcat = String.Join(",", listaMeses)

                If Not String.IsNullOrEmpty(mesesConcat) Then
                    ' Returns 'input|MM/yyyy' strings for the measurement months; the key built
                    ' for each verba row below uses the same format to match them.
                    listaMedicao = ListarInsumoMesPorPeriodo(empresa, obra, insumo, mesesConcat)
                End If

                Do While Not siRs.EOF
                    infoSiPend = New SiPendenteInfo
                    infoSiPend.sipendente.Empresa_si = empresa
                    infoSiPend.sipendente.Obra_si = obra
                    infoSiPend.sipendente.Contrato_si = contrato
                    infoSiPend.sipendente.Prod_si = produto
                    infoSiPend.sipendente.Item_si = item
                    infoSiPend.sipendente.Comp_si = servico
                    infoSiPend.sipendente.Ins_si = insumo
                    infoSiPend.sipendente.PlMes_si = CDate(siRs.Fields.Item("PLMes_si").Value)
                    infoSiPend.g1g2_si = G1G2
                    If G1G2 = EnG1G2.verba Then
                        ' For verba the balance is the money amount, kept in Qdade_si so the rest
                        ' of the class can treat both kinds alike.
                        infoSiPend.sipendente.Qdade_si = CDbl(siRs.Fields.Item("Preco_si").Value)
                        infoSiPend.medicao_si = listaMedicao.Contains($"{insumo}|{siRs.Fields.Item("PLMes_si").Value:MM/yyyy}")
                    Else
                        infoSiPend.sipendente.Qdade_si = CDbl(siRs.Fields.Item("Qdade_si").Value)
                        If considerarPedidos Then
                            ' Committed quotation quantities reduce the pending quantity and can
                            ' take it below zero.
                            infoSiPend.sipendente.Qdade_si -= cotacao.BuscarQtEmCotacaoPorInsumoPL(empresa, obra, CStr(siRs.Fields.Item("PLMes_si").Value), servico, insumo,
                                                                                                   item, contrato, produto, DAL.WhereParameter.Operand.Equal, False)
                        End If
                        infoSiPend.medicao_si = False
                    End If
                    listaSIPendente.Add(infoSiPend)
                    siRs.MoveNext()
                Loop

                Return listaSIPendente

            Catch
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Verba already tied to contracts for this planning key, as returned by GerContratos.
        ''' </summary>
        Private Function BuscarTotalEmContrato(empresa As Integer, obra As String, item As String, contrato As Integer, produto As Integer, servico As String, insumo As String) As Double
            Try
                Dim gerContratos As New Comp.GerContratos
                Return gerContratos.BuscarVerbaEmContrato(empresa, obra, servico, insumo, item, contrato, produto, 0)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' True only when an InsumoMes row exists for the input and month with Tpagto_insm 1; no
        ''' row gives False.
        ''' </summary>
        Private Function VerificaSeInsumoMedicao(empresa As Integer, obra As String, insumo As String, mes As Date) As Boolean
            Try

                Dim ger As New Comp.GerPlanejamento
                Dim imRes As Repositorio.InsumoMes
                imRes = ger.ConsultarInsumoMesPorChave(empresa, obra, insumo, mes)

                If imRes.DefaultView.RecordCount > 0 Then
                    Return imRes.Tpagto_insm = 1
                Else
                    Return False
                End If

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns 'input|MM/yyyy' for every month in strmeses where InsumoMes has Tpagto_insm 1,
        ''' compared case-insensitively. strmeses goes into the IN list as given, so it must already
        ''' be comma-separated SQL date literals, as CarregarListaSIPendente builds them.
        ''' </summary>
        Private Function ListarInsumoMesPorPeriodo(empresa As Integer, obra As String, insumo As String, strmeses As String) As HashSet(Of String)
            Try
                Dim imRes As New Repositorio.InsumoMes
                Dim retorno As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

                imRes.loadDefaultView($"SELECT CodIns_insm, Mes_insm FROM InsumoMes WHERE Tpagto_insm = 1 AND Empresa_insm = {empresa} AND Obra_insm = '{EscaparSql(obra)}' AND CodIns_insm = '{EscaparSql(insumo)}' AND Mes_insm IN ({strmeses})")

                Do While imRes.DefaultView.EOF = False
                    Dim dado As String = $"{imRes.CodIns_insm}|{imRes.Mes_insm:MM/yyyy}"
                    retorno.Add(dado)
                    imRes.MoveNext()
                Loop

                Return retorno

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one shortfall block for the message. Descriptions for input, service, contract
        ''' and product are looked up, with fixed texts for -3 codes and for lookups that return
        ''' nothing. The figures are shown as money multiplied by precoMaoObra when it is positive,
        ''' as quantities for G1G2 1, or otherwise as verba together with any transfers recorded
        ''' into this input and month. The block ends with the related process items for the key and
        ''' month, and starts with a line break so blocks can be concatenated.
        ''' </summary>
        Public Function MontaMensagemPlanejamento(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal strMesPl As String, ByVal strServico As String, ByVal strInsumo As String, ByVal strItem As String, ByVal intContrato As Integer, ByVal intProduto As Integer, ByVal bytTipoUtilizacaoCusto As Byte, ByVal G1G2 As Integer, ByVal valorFalta As Double, ByVal valorDisponivel As Double, ByVal valorSolicitado As Double, Optional ByVal precoMaoObra As Double = 0) As String
            Try
                Dim msg As String = ""
                Dim mesPL As String = strMesPl
                Dim GerPlanTotal As New Comp.GerPlanTotal
                Dim GerPlanejamento As New Comp.GerPlanejamento
                Dim itensguia As String = ""
                Dim GerInsumosGeral As New Comp.GerInsumosGeral
                Dim descr As String
                Dim desrComp As String
                Dim desrProd As String
                Dim descrInsumo As String
                Dim GerComposicoes As New Comp.GerComposicoes

                If _listaPorInsumoProc.Count > 0 Then
                    ' Matches on all key fields with the month parsed from strMesPl, so strMesPl
                    ' must parse with CDate in the current culture.
                    For Each InfoSiPend In _listaPorInsumoProc.Where(Function(x) x.sipendente.Empresa_si = intEmpresa And x.sipendente.Obra_si = strObra _
                                                                                           And x.sipendente.Item_si = strItem _
                                                                                           And x.sipendente.Contrato_si = intContrato _
                                                                                           And x.sipendente.Prod_si = intProduto _
                                                                                           And x.sipendente.Comp_si = strServico _
                                                                                           And x.sipendente.Ins_si = strInsumo _
                                                                                           And x.sipendente.PlMes_si = CDate(strMesPl)).ToList
                        descrInsumo = GerInsumosGeral.BuscarDescrInsumosGeral(InfoSiPend.insumoProc_si)
                        If String.IsNullOrEmpty(descrInsumo) Then
                            ' A code not found among the general inputs is looked up as a
                            ' composition.
                            descrInsumo = GerComposicoes.BuscarDescrComposicoes(InfoSiPend.insumoProc_si)
                        End If
                        itensguia &= InfoSiPend.insumoProc_si & " - " & descrInsumo & ", "
                    Next
                End If
                Dim servico As String = strServico
                Dim insumo As String = strInsumo

                descr = GerPlanejamento.BuscarDescrInsumosDaObra(intEmpresa, strObra, strInsumo)
                If descr <> "" Then
                    insumo &= " - " & descr
                Else
                    descr = GerInsumosGeral.BuscarDescrInsumosGeral(strInsumo)
                    insumo &= " - " & If(descr = "", "Registro não encontrado", descr)
                End If
                servico &= " - " & GerPlanTotal.BuscarDescrServicoObra(intEmpresa, strObra, intContrato, intProduto, strItem, strServico)

                If intContrato = -3 Then
                    desrComp = (intContrato) & " - Indireto"
                Else
                    descr = GerPlanejamento.BuscarClienteProdutoObra(intEmpresa, strObra, intProduto, intContrato)
                    desrComp = If(descr <> "", intContrato & " - " & descr, intContrato & " - " & "Registro não encontrado")
                End If

                If intProduto = -3 Then
                    desrProd = intProduto & " - " & "Indireto"
                Else
                    descr = GerPlanejamento.BuscarDescrProdutoObra(intEmpresa, strObra, intProduto, intContrato)
                    desrProd = If(descr <> "", intProduto & " - " & descr, intProduto & " - " & "Registro não encontrado")
                End If

                msg = "Não existe planejamento disponível:                                                    " & vbCrLf & vbCrLf
                msg &= "DADOS:" & vbCrLf
                msg &= " " & Chr(187) & "   Configuração da obra [" & strObra & "]:" & vbCrLf
                ' Choose maps types 0, 1 and 2 to the three labels; any other value, such as 3,
                ' gives Nothing and an empty label.
                msg &= "   " & Chr(7) & "   Tipo de planejamento " & If(G1G2 = 1, "físico ", "financeiro") & ": " & Choose(bytTipoUtilizacaoCusto + 1, "Mês", "Geral", "Antecipado") & vbCrLf
                msg &= " " & Chr(187) & "   Planejamento necessário: " & vbCrLf
                msg &= "   " & Chr(7) & "   Produto: " & desrProd & "         " & vbCrLf
                msg &= "   " & Chr(7) & "   Contrato: " & desrComp & "         " & vbCrLf
                msg &= "   " & Chr(7) & "   Item: " & strItem & vbCrLf
                msg &= "   " & Chr(7) & "   Serviço: " & servico & "         " & vbCrLf
                msg &= "   " & Chr(7) & "   Insumo Vinculado: " & insumo & "         " & vbCrLf
                ' For type 1 the month shown is the first month of the service after the work's
                ' closing; any non-zero type prefixes the month with the "from" text, and type 0
                ' shows the request month itself.
                If bytTipoUtilizacaoCusto = 1 Then
                    ' Tipo de utilização cai sem fechamento.
                    mesPL = GerPlanejamento.RetornarPrimeiroMesServicoAposFechamentoMesObraPorChave(intEmpresa, strObra, intProduto,
                                                                                                    intContrato, strItem, strServico)
                End If
                msg &= "   " & Chr(7) & "   Mês de Planejamento (" & If(bytTipoUtilizacaoCusto <> 0, "A partir de " & Format(CDate(mesPL), "MM/yyyy"), Format(CDate(strMesPl), "MM/yyyy")) & ") da obra (" & strObra & ")" & vbCrLf & vbCrLf


                If precoMaoObra > 0 Then
                    msg &= " " & Chr(187) & "   Valor disponível:   " & "(" & Format((valorDisponivel * precoMaoObra), "##0.000000") & ")" & vbCrLf
                    msg &= " " & Chr(187) & "   Valor solicitado:   " & "(" & Format((valorSolicitado * precoMaoObra), "##0.000000") & ")" & vbCrLf
                    msg &= " " & Chr(187) & "   Valor que falta:    " & "(" & Format((valorFalta * precoMaoObra), "##0.000000") & ")" & vbCrLf & vbCrLf
                Else
                    If G1G2 = 1 Then
                        msg &= " " & Chr(187) & "   Quantidade disponível:   " & "(" & Format(valorDisponivel, "##0.000000") & ")" & vbCrLf
                        msg &= " " & Chr(187) & "   Quantidade solicitada:   " & "(" & Format(valorSolicitado, "##0.000000") & ")" & vbCrLf
                        msg &= " " & Chr(187) & "   Quantidade que falta:    " & "(" & Format(valorFalta, "##0.000000") & ")" & vbCrLf & vbCrLf
                    Else
                        'Histórico de transferência de verba
                        If (ExisteInsumosParaTransfVerba()) Then
                            ' The transfers shown are those whose destination is this input and
                            ' month, matched case-insensitively on work, service and input.
                            Dim listaHistorico As List(Of SiPendenteTransfVerba) = listaSiPendenteTransfVerba.Where(Function(x) x.Empresa = intEmpresa And x.Obra.ToUpper = strObra.ToUpper _
                                                                                                         And x.Produto = intProduto _
                                                                                                         And x.Contrato = intContrato _
                                                                                                         And x.Item = strItem _
                                                                                                         And x.Servico.ToUpper = strServico.ToUpper _
                                                                                                         And x.InsumoDestino.ToUpper = strInsumo.ToUpper _
                                                                                                         And x.MesPL = CDate(strMesPl)).ToList

                            If listaHistorico.Count <> 0 Then
                                msg &= " " & Chr(187) & "   Valor utilizado em transf. de insumos do mesmo serviço: (" & Format(listaHistorico.Sum(Function(x) x.ValorTransf), "standard") & ")" & vbCrLf
                                For Each historico In listaHistorico
                                    msg &= "   " & Chr(7) & "   " & historico.InsumoOrigem & " - " & GerPlanejamento.BuscarDescrInsumosDaObra(historico.Empresa, historico.Obra, historico.InsumoOrigem) & ": (" & Format(historico.ValorTransf, "standard") & ")" & vbCrLf
                                Next
                                msg &= vbCrLf
                            End If
                        End If
                        msg &= " " & Chr(187) & "   Verba disponível:   " & "(" & Format(valorDisponivel, "standard") & ")" & vbCrLf
                        msg &= " " & Chr(187) & "   Verba solicitada:   " & "(" & Format(valorSolicitado, "standard") & ")" & vbCrLf
                        msg &= " " & Chr(187) & "   Verba que falta:    " & "(" & Format(valorFalta, "standard") & ")" & vbCrLf & vbCrLf
                    End If
                End If

                msg &= "Favor, verificar valores vinculados em cotações e contratos." & vbCrLf & vbCrLf

                If itensguia <> "" Then
                    ' Remove drops the trailing ', ' added after the last related item.
                    msg &= "Itens da cotação/pagamento relacionados: " & vbCrLf & "   " & itensguia.Remove(itensguia.Length - 2, 2) & vbCrLf
                End If

                msg &= "-------------------------------------------------------------------------------------" & vbCrLf
                msg = vbCrLf & msg
                Return msg
            Catch
                Throw
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Builds a grouping mask with CasasDecimais zeros after the point, such as
        ''' '###,###,###,###,##0.00' for 2; zero or a negative count gives a mask with no decimal
        ''' part.
        ''' </summary>
        Public Function ObterMascaraFormatacaoNumerica(ByVal CasasDecimais As Integer) As String
            Try
                Dim CasDec As String = ""

                If CasasDecimais > 0 Then
                    CasDec = CasDec.PadLeft(CasasDecimais, "0"c)
                    ObterMascaraFormatacaoNumerica = "###,###,###,###,##0." & CasDec
                Else
                    ObterMascaraFormatacaoNumerica = "###,###,###,###,##0"
                End If

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the decimal-places configuration inside a Using block, so the configuration object
        ''' is disposed before the value is returned.
        ''' </summary>
        Public Function ObterCasasDecimais() As Comp.CasaDecimal
            Dim qtdeCasasDecimais As New Comp.CasaDecimal
            Try
                Using GerConfiguracoesUAU As New Comp.GerConfiguracoesUAU
                    qtdeCasasDecimais = GerConfiguracoesUAU.ObterConfiguracaoDeCasasDecimais
                End Using
                Return qtdeCasasDecimais
            Catch
                Throw
            End Try
        End Function

        ''' <summary>Valida se o planejamento que será utilizado para vincular com os processos, esta liberado para tal ação</summary>
        ''' <param name="infoItemProcSi"></param>
        ''' <param name="processoVinc"></param>
        ''' <returns name="ResultadoExecucao">ResultadoExecucao</returns>
        Public Function ValidarPLAntesVincComProcVinc(ByVal infoItemProcSi As Repositorio.ItemProcSIInfo, ByVal processoVinc As Integer) As Comp.ResultadoExecucao
            ' Returns success without any check when the work does not close months automatically,
            ' when the process total is not positive, or when the input is physical. Otherwise the
            ' requested verba is the link percentage times the process total, rounded to 2 places;
            ' for example, 0.25 of a total of 1000 asks for 250. It is validated on a fresh
            ' instance with Validar's defaults, and any message marks failure and is returned.
            Try
                Dim resultadoExecucao As New Comp.ResultadoExecucao
                Dim SiPendente As New SiPendenteValidacao
                Dim gerPlanejamento As New Comp.GerPlanejamento
                Dim G1G2 As String = String.Empty
                Dim gerProcessoPagamento As New Comp.GerProcessoPagamento
                Dim infoProcessoTotalVinc As Double = 0
                Dim ValorSiGerar As Double = 0
                Dim gerObras As New Comp.GerObras
                Dim fechamentoMensalAutomatico As Boolean

                resultadoExecucao.Sucesso = True

                'Consultar se a obra obedece a controle automático de planejamento
                fechamentoMensalAutomatico = gerObras.ConsultarObras(infoItemProcSi.Empresa_itsi, infoItemProcSi.Obra_itsi).FecharMesAutomatico_obr
                If Not fechamentoMensalAutomatico Then Return resultadoExecucao

                'Obter valor total do processo a vincular
                infoProcessoTotalVinc = gerProcessoPagamento.ConsultarValorTotalProcesso(infoItemProcSi.Empresa_itsi, infoItemProcSi.Obra_itsi, processoVinc)

                'Validar se processo possui valores a vincular
                If infoProcessoTotalVinc > 0 Then
                    ValorSiGerar = Comp.MetodosGerais.ArredN(infoItemProcSi.Porc_itsi * infoProcessoTotalVinc, 2)

                    'Consultar se o insumo é G1 ou G2
                    G1G2 = gerPlanejamento.ConsultarInsumosPorChave(infoItemProcSi.Empresa_itsi, infoItemProcSi.Obra_itsi, infoItemProcSi.InsumoPL_itsi).G1G2_ins

                    'Validar apenas financeiro, pois físico não tem necessidade planejamento.
                    If G1G2 = "1" Then Return resultadoExecucao

                    'Adicionar a solicitação de planejamento para validação
                    SiPendente.AdicionarSIGerar(infoItemProcSi.Empresa_itsi, infoItemProcSi.Obra_itsi, infoItemProcSi.Item_itsi, infoItemProcSi.Contrato_itsi,
                                                infoItemProcSi.Prod_itsi, infoItemProcSi.Comp_itsi, infoItemProcSi.InsumoPL_itsi, infoItemProcSi.PLMes_itsi, ValorSiGerar, G1G2)
                    ' Default arguments: contract verba is considered, committed orders are not,
                    ' and the work's own type applies. G1G2 reaches AdicionarSIGerar as the string
                    ' from the input record and is converted to its Byte parameter.
                    SiPendente.Validar()

                    If SiPendente.MensagemValidacao <> "" Then
                        resultadoExecucao.Mensagem = SiPendente.MensagemValidacao
                        resultadoExecucao.Sucesso = False
                    End If
                End If

                Return resultadoExecucao
            Catch
                Throw
            End Try
        End Function

        Public Function GerarSolicitacaoAlteracaoPlanejamento(ByVal listaSiPendentes As List(Of Comp.IntegracaoMobileAPI.Planejamento.DTOs.InfoSiPendente),
                                                              ByVal usuario As String, Optional ByVal chaveJustificativa As String = "", Optional ByVal seConfirmacao As Boolean = False) As Comp.ResultadoExecucao
            ' Creates a planning approval request from a list of items. Every item is added as a
            ' quantity with G1G2 1, transfers are off, and validation considers contract verba and
            ' committed orders; only the resulting shortfalls are saved. No shortfall fails with a
            ' message. Shortfalls with items lacking distributed quantity fail with CampoValidado
            ' 'CONFIRMACAO' unless seConfirmacao is True, so the caller repeats the call with
            ' confirmation. Saving and the item check run inside the thread's transaction, which
            ' is rolled back on any failure or exception.
            Dim transaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
            Try
                Dim resultadoExecucao As New Comp.ResultadoExecucao() With {
                    .Sucesso = True
                }

                Dim SI As New SiPendenteValidacao()
                Dim validacao As New Comp.ValidacaoPlanejamento

                For Each infoSiPendente In listaSiPendentes
                    SI.AdicionarSIGerar(infoSiPendente.Empresa, infoSiPendente.Obra, infoSiPendente.Item, infoSiPendente.Contrato, infoSiPendente.Produto,
                                        infoSiPendente.Servico, infoSiPendente.Insumo, infoSiPendente.Mes, infoSiPendente.Valor, 1)
                Next

                SI.PermiteTransfVerbaEntreInsumos = False
                validacao = SI.Validar(True, True)

                ' Contador counts shortfall entries, so zero means there is nothing to request.
                If validacao.Contador = 0 Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Nenhuma lista encontrada para gerar solicitação de planejamento!")
                    Return resultadoExecucao
                End If

                'Trabalhar a validação para avisar para o usuário
                If validacao.ContarTotalItensZero > 0 AndAlso seConfirmacao = False Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Não será possível gerar solicitação de todos os itens necessários, pois alguns itens estão sem quantidade distribuída no mês!")
                    resultadoExecucao.AddMensagem("Deseja continuar e gerar a solicitação assim mesmo?")
                    resultadoExecucao.CampoValidado = "CONFIRMACAO"

                    Return resultadoExecucao
                End If

                ' The transaction starts only after validation, so the early returns above write
                ' nothing.
                transaction.BeginTransaction()
                Dim gerAprovacaoPlanejamento As New Comp.GerAprovacaoPlanejamento()

                resultadoExecucao = gerAprovacaoPlanejamento.GravarPlanejamento(validacao.EmpresaObra, usuario, validacao, chaveJustificativa)

                If Not resultadoExecucao.Sucesso Then
                    transaction.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' Must run inside the same transaction after GravarPlanejamento, so the newest
                ' solicitation code it reads is the one just written.
                resultadoExecucao = Me.VerificarItensSolicitacaoPL()

                If Not resultadoExecucao.Sucesso Then
                    transaction.RollbackTransaction()
                    Return resultadoExecucao
                End If

                transaction.CommitTransaction()
                Return resultadoExecucao
            Catch ex As Exception
                transaction.RollbackTransaction()
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Confirms that the newest planning approval request has item rows; the code from
        ''' getMaxCodigoSolicitacao is concatenated into the query text.
        ''' </summary>
        Private Function VerificarItensSolicitacaoPL() As Comp.ResultadoExecucao
            Try
                Dim resultadoExecucao As New Comp.ResultadoExecucao() With {
                .Sucesso = True
            }

                Dim itensSolicitacao As New Repositorio.ItensSolicitacaoAprovacaoPlanejamento
                Dim ultimoCodSolicPL As Object = New Comp.GerAprovacaoPlanejamento().getMaxCodigoSolicitacao

                itensSolicitacao.loadDefaultView("SELECT * FROM ItensSolicitacaoAprovacaoPlanejamento WHERE NumSap_isap = " & ultimoCodSolicPL)
                If itensSolicitacao.RowCount = 0 Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Não foram inseridos itens na solicitação de aprovação do planejamento.")
                    resultadoExecucao.AddMensagem("Tente novamente e, caso persista o problema, entre em contato com o suporte da Vertiqon.")
                    Return resultadoExecucao
                End If

                Return resultadoExecucao
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Regenerates SI from sales projections whose sale month equals the closing month of their
        ''' work. Only the first returned row is used, for company and work: the SI columns when
        ''' consultarObraInterna is True, the work's own columns otherwise. The month is passed on
        ''' only when mes is not the default Date.
        ''' </summary>
        Public Sub ValidarProjecaoDeVendaEmMesFechado(ByVal empresa As Short, ByVal obra As String, ByVal consultarObraInterna As Boolean, Optional mes As Date = Nothing)
            Dim SiPend As New Repositorio.SiPend
            Dim rs As UAUADODB.Recordset
            Try
                rs = SiPend.LoadSqlRecordset(MontarConsultaProjecaoDeVendaEmMesFechado(empresa, obra, consultarObraInterna), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                ' No matching projection means there is nothing to regenerate.
                If rs.RecordCount = 0 Then Exit Sub

                Dim projecao As New ProjecaoSI
                projecao.empresa = If(consultarObraInterna, rs.Fields("Empresa_pv").Value, rs.Fields("EmpresaSI_pv").Value)
                projecao.obra = If(consultarObraInterna, rs.Fields("Obra_pv").Value, rs.Fields("ObraSI_pv").Value)
                ' Nothing for a Date parameter is the default DateTime, so comparing with New
                ' DateTime detects that mes was omitted.
                If Not (New DateTime).Equals(mes) Then
                    projecao.mes = mes.ToString("d")
                End If
                projecao.GerarSI(Comp.MetodosGerais.KeySistema, "R$", False, True, False, False)

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Selects projection rows joined to Volta where the sale date falls in the same month and
        ''' year as Mes_vo, with an SI input set and Mes_vo after a fixed cut-off.
        ''' consultarObraInterna filters on the SI company and work; otherwise the filter uses the
        ''' projection's own company and work.
        ''' </summary>
        Private Function MontarConsultaProjecaoDeVendaEmMesFechado(ByVal empresa As Short, ByVal obra As String, ByVal consultarObraInterna As Boolean) As String
            Try
                Dim consulta As String = "SELECT pvp.EmpresaSI_pv, pvp.ObraSI_pv, pvp.Empresa_pv, pvp.Obra_pv
                        FROM PlanVenProd AS pvp 
                        INNER JOIN Volta AS v ON v.Empresa_vo = pvp.Empresa_pv AND v.Obra_vo = pvp.Obra_pv 
                        WHERE month(dtven_pv) = month(v.Mes_vo)
                        AND year(dtven_pv) = year(v.Mes_vo)
                        AND pvp.InsumoSI_pv IS NOT NULL
                        AND v.Mes_vo > '01/01/2021'"

                If consultarObraInterna Then
                    consulta &= $"AND pvp.EmpresaSI_pv = {empresa} AND pvp.ObraSI_pv = '{EscaparSql(obra)}'"
                Else
                    consulta &= $"AND pvp.Empresa_pv = {empresa} AND pvp.Obra_pv = '{EscaparSql(obra)}'"
                End If

                Return consulta
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reports every planning key of the work whose contract-linked balance exceeds its pending
        ''' amount, one message block per row, as financial with type 0 and today's date as the
        ''' month. The figures passed are linked − pending as the missing amount, pending as
        ''' available and linked as requested, so linked 500 against pending 300 reports 200
        ''' missing. Sucesso is True only when no block was added.
        ''' </summary>
        Public Function ValidarSaldoNegativoVinculoContrato(ByVal empresa As Short, ByVal obra As String) As Comp.ResultadoExecucao
            Dim resultado As New Comp.ResultadoExecucao()
            Dim SiRepo As New Repositorio.SiPend
            Dim rs As UAUADODB.Recordset
            Try
                rs = SiRepo.LoadSqlRecordset(MontarConsultaValidacaoSaldoNegativoVinculoContrato(empresa, obra), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                While Not rs.EOF
                    resultado.AddMensagem(MontaMensagemPlanejamento(empresa, obra, Now.Date, rs.Fields("Comp_si").Value, rs.Fields("Ins_si").Value, rs.Fields("Item_si").Value, rs.Fields("Contrato_si").Value, rs.Fields("Prod_si").Value, 0, 2, (rs.Fields("ValorVinc_ContPL").Value - rs.Fields("Pendente").Value), rs.Fields("Pendente").Value, rs.Fields("ValorVinc_ContPL").Value, 0))
                    rs.MoveNext()
                End While

                resultado.Sucesso = resultado.Mensagem.Trim = ""
                Return resultado
            Catch
                Throw
            End Try
        End Function

        Public Function MontarConsultaValidacaoSaldoNegativoVinculoContrato(ByVal empresa As Short, ByVal obra As String) As String
            Try
                ' The inner UNION computes, for each SiPend row joined to VwCalculoCusto and
                ' InsumoMes, the pending amount Qdade_si × Preco_si for physical and financial
                ' inputs. The middle level sums it per Compins key over all months. OUTER APPLY
                ' takes ContratoPl linked minus approved, each rounded to 2 places, and the outer
                ' WHERE keeps the keys where that exceeds the pending sum. Columns are aliased to
                ' the _si names the caller reads.
                Return $"
                    SELECT Empresa_cins Empresa_si, Obra_cins Obra_si, Prod_cins Prod_si, Contrato_cins Contrato_si, Item_cins Item_si, Comp_cins Comp_si, Ins_cins Ins_si, PENDENTE, ISNULL(valorVinculado.saldo, 0) ValorVinc_ContPl FROM (
	                    SELECT Empresa_cins, Obra_cins, Prod_cins, Contrato_cins, Item_cins, Comp_cins, Ins_cins, SUM(ISNULL(PENDENTE, 0)) PENDENTE
	                    FROM Compins c
						LEFT JOIN (
			                       SELECT PlMes_si,
					                      Contrato_si,
					                      Prod_si,
					                      Comp_si,
					                      Ins_si,
					                      Item_si,
					                      Qdade_si,
					                      Preco_si,
					                      (Qdade_si * Preco_si) AS Pendente,
					                      G1G2_ins,
					                      Tipo_ins,
					                      Encargo_ins,
					                      TPagto_insm,
					                      Descr_ins,
					                      SUM(VwCalculoCusto.Qtde) - Qdade_si AS Aprovado,
					                      SUM(VwCalculoCusto.Qtde) AS Projetado, SiPend.Empresa_si, SiPend.Obra_si
			                       FROM   SiPend
					                      INNER JOIN VwCalculoCusto
						                       ON  Empresa_si = VwCalculoCusto.Empresa_cins
						                       AND Obra_si         = VwCalculoCusto.Obra_cins
						                       AND PlMes_si        = VwCalculoCusto.Mes_pls
						                       AND Ins_si          = VwCalculoCusto.Ins_cins
						                       AND Prod_si         = VwCalculoCusto.Prod_cins
						                       AND Contrato_si     = VwCalculoCusto.Contrato_cins
						                       AND Item_si         = VwCalculoCusto.Item_cins
						                       AND Comp_si         = VwCalculoCusto.Comp_cins
					                      INNER JOIN InsumoMes
						                       ON  InsumoMes.Empresa_insm = VwCalculoCusto.Empresa_cins
						                       AND InsumoMes.Obra_insm = VwCalculoCusto.Obra_cins
						                       AND InsumoMes.CodIns_insm = VwCalculoCusto.Ins_cins
						                       AND InsumoMes.Mes_insm = VwCalculoCusto.Mes_pls
			                       WHERE Empresa_si = {empresa}
		                           AND Obra_si = '{EscaparSql(obra)}'
		                           AND G1G2_ins = 1
			                       GROUP BY
					                      PlMes_si,
					                      Contrato_si,
					                      Prod_si,
					                      Comp_si,
					                      Ins_si,
					                      Item_si,
					                      Qdade_si,
					                      Preco_si,
					                      Qdade_pls,
					                      Coef_cins,
					                      ProdEq_plt,
					                      G1G2_ins,
					                      Tipo_ins,
					                      Encargo_ins,
					                      TPagto_insm,
					                      Descr_ins,
					                      VwCalculoCusto.Qtde, SiPend.Empresa_si, SiPend.Obra_si
			                       UNION
			                       SELECT PlMes_si,
					                      Contrato_si,
					                      Prod_si,
					                      Comp_si,
					                      Ins_si,
					                      Item_si,
					                      Qdade_si,
					                      Preco_si,
					                      (Qdade_si * Preco_si)   AS Pendente,
					                      G1G2_ins,
					                      Tipo_ins,
					                      Encargo_ins,
					                      TPagto_insm,
					                      Descr_ins,
					                      CAST(VwCalculoCusto.Preco AS NUMERIC(18, 2)) - CAST(Qdade_si * Preco_si AS NUMERIC(18, 2)) AS Aprovado,
					                      (VwCalculoCusto.Preco)  AS Projetado, SiPend.Empresa_si, SiPend.Obra_si
			                       FROM   SiPend
					                      INNER JOIN VwCalculoCusto
						                       ON  Empresa_si = VwCalculoCusto.Empresa_cins
						                       AND Obra_si = VwCalculoCusto.Obra_cins
						                       AND PlMes_si = VwCalculoCusto.Mes_pls
						                       AND Ins_si = VwCalculoCusto.Ins_cins
						                       AND Prod_si = VwCalculoCusto.Prod_cins
						                       AND Contrato_si = VwCalculoCusto.Contrato_cins
						                       AND Item_si = VwCalculoCusto.Item_cins
						                       AND Comp_si = VwCalculoCusto.Comp_cins
					                      INNER JOIN InsumoMes
						                       ON  InsumoMes.Empresa_insm = VwCalculoCusto.Empresa_cins
						                       AND InsumoMes.Obra_insm = VwCalculoCusto.Obra_cins
						                       AND InsumoMes.CodIns_insm = VwCalculoCusto.Ins_cins
						                       AND InsumoMes.Mes_insm = VwCalculoCusto.Mes_pls
			                       WHERE Empresa_si = {empresa}
		                           AND Obra_si = '{EscaparSql(obra)}'
		                           AND G1G2_ins = 2
			                       GROUP BY
					                      PlMes_si,
					                      Contrato_si,
					                      Prod_si,
					                      Comp_si,
					                      Ins_si,
					                      Item_si,
					                      Qdade_si,
					                      Preco_si,
					                      Qdade_pls,
					                      Coef_cins,
					                      ProdEq_plt,
					                      G1G2_ins,
					                      Tipo_ins,
					                      Encargo_ins,
					                      TPagto_insm,
					                      Descr_ins,
					                      VwCalculoCusto.Qtde,
					                      Preco_cins,
					                      VwCalculoCusto.Preco, SiPend.Empresa_si, SiPend.Obra_si
			                       UNION
			                       SELECT PlMes_si,
					                      Contrato_si,
					                      Prod_si,
					                      Comp_si,
					                      Ins_si,
					                      Item_si,
					                      Qdade_si,
					                      Preco_si,
					                      (Qdade_si * Preco_si)  AS Pendente,
					                      G1G2_ins,
					                      Tipo_ins,
					                      Encargo_ins,
					                      TPagto_insm,
					                      Descr_ins,
					                      (VwCalculoCusto.Qtde) - Qdade_si AS Aprovado,
					                      (VwCalculoCusto.Qtde)  AS Projetado, SiPend.Empresa_si, SiPend.Obra_si
			                       FROM   SiPend
					                      INNER JOIN VwCalculoCusto
						                       ON  Empresa_si = VwCalculoCusto.Empresa_cins
						                       AND Obra_si = VwCalculoCusto.Obra_cins
						                       AND PlMes_si = VwCalculoCusto.Mes_pls
						                       AND Ins_si = VwCalculoCusto.Ins_cins
						                       AND Prod_si = VwCalculoCusto.Prod_cins
						                       AND Contrato_si = VwCalculoCusto.Contrato_cins
						                       AND Item_si = VwCalculoCusto.Item_cins
						                       AND Comp_si = VwCalculoCusto.Comp_cins
					                      INNER JOIN InsumoMes
						                       ON  InsumoMes.Empresa_insm = VwCalculoCusto.Empresa_cins
						                       AND InsumoMes.Obra_insm = VwCalculoCusto.Obra_cins
						                       AND InsumoMes.CodIns_insm = VwCalculoCusto.Ins_cins
						                       AND InsumoMes.Mes_insm = VwCalculoCusto.Mes_pls
			                       WHERE Empresa_si = {empresa}
		                           AND Obra_si = '{EscaparSql(obra)}'
		                           AND G1G2_ins = 1
			                       GROUP BY
					                      PlMes_si,
					                      Contrato_si,
					                      Prod_si,
					                      Comp_si,
					                      Ins_si,
					                      Item_si,
					                      Qdade_si,
					                      Preco_si,
					                      Qdade_pls,
					                      Coef_cins,
					                      ProdEq_plt,
					                      G1G2_ins,
					                      Tipo_ins,
					                      Encargo_ins,
					                      TPagto_insm,
					                      Descr_ins,
					                      VwCalculoCusto.Qtde, SiPend.Empresa_si, SiPend.Obra_si
		                       ) tab 
								on c.Empresa_cins = tab.Empresa_si
								and c.Obra_cins = tab.Obra_si
								and c.Prod_cins = tab.Prod_si
								and c.Contrato_cins = tab.Contrato_si
								and c.Item_cins = tab.Item_si
								and c.Comp_cins = tab.Comp_si
								and c.Ins_cins = tab.Ins_si
								and c.Mes_cins = tab.PlMes_si
	                    GROUP BY Empresa_cins, Obra_cins, Prod_cins, Contrato_cins, Item_cins, Comp_cins, Ins_cins
                    ) tab 
                    OUTER APPLY (SELECT CAST(SUM(ValorVinc_ContPl) AS NUMERIC(18, 2)) - CAST(SUM(ValorAprov_ContPl) AS NUMERIC(18, 2)) saldo
						                    FROM   ContratoPl
						                    WHERE  Empresa_ContPl = Empresa_cins
							                        AND Obra_ContPl = tab.Obra_cins
							                        AND Ins_ContPl = tab.Ins_cins
							                        AND Serv_ContPl = tab.Comp_cins
							                        AND Item_ContPl = tab.Item_cins
							                        AND Produto_ContPl = tab.Prod_cins
							                        AND Contrato_ContPl = tab.Contrato_cins) valorVinculado
                    WHERE ISNULL(valorVinculado.saldo, 0) > ISNULL(PENDENTE, 0)
					      and Empresa_cins = {empresa}
						  and Obra_cins = '{EscaparSql(obra)}'"
            Catch
                Throw
            End Try
        End Function

    End Class

End Namespace
