' Moves an amount from an approved ItemProcSI row to the key of a pending SiPendInfo, then carries
' the related records along with it. TransferirSiAprovada is the entry point: it reduces the
' source row, checks the budget on the target service, adds to or inserts the target row and
' copies ProcVinc links. For type-2 transfers inside the same Empresa and Obra, it then runs
' TransferirSIAdiantamento and TransferirProcessoMedicao before TransferirSISaida.
' TransferirSIAdiantamento spreads the value over the source's AdContSi advance rows, moves
' ContratoPL and ItensContSi amounts, removes zeroed rows and ends with
' GravarExcedenteItensMedicao. The transfAdMed options object and listaMedicoesVincAoProcAdiant
' are instance state shared by these methods, so one instance carries its settings across calls.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.Repositorio.Repositorios
Imports UAU.Interfaces.Infraestrutura

<ComClass()>
Partial Public Class GerSiAprovada
    Implements IDisposable

    Private _codContratoRefazerProjecao As Integer
    Public ReadOnly Property CodContratoRefazerProjecao As Integer
        Get
            Return _codContratoRefazerProjecao
        End Get
    End Property

    ''' <summary>
    ''' Starts as a new TransfAdiantMedicao, so the reads of transfAdMed in the transfer methods
    ''' find an object unless a caller assigns Nothing; its AdContSIOrigem, GetItemContratoOrigem,
    ''' ItemContratoDestino and TipoTransferencia steer how advances are moved.
    ''' </summary>
    Private _transfAdMed As TransfAdiantMedicao = New TransfAdiantMedicao
    ''' <summary>
    ''' Modifica as propriedades de transferência de Adiantamento na Medição.
    ''' </summary>
    ''' <value>Propriedades TransfAdiantMedicao</value>
    ''' <returns>Retorna as propriedades de transferência de Adiantamento na Medição.</returns>
    ''' <remarks>Utilizado nas transferências de adiantamento na medição.</remarks>
    Public Property transfAdMed As TransfAdiantMedicao
        Get
            Return _transfAdMed
        End Get
        Set(value As TransfAdiantMedicao)
            _transfAdMed = value
        End Set
    End Property

    ''' <summary>
    ''' Instance-level list read by GravarExcedenteItensMedicao; each entry supplies the Empresa,
    ''' Contrato and Medicao whose contract items are written, and its contents persist across calls
    ''' on the same instance.
    ''' </summary>
    Private listaMedicoesVincAoProcAdiant As New List(Of MedicaoVincAoProcAdiant)()

    Private disposedValue As Boolean

    ''' <summary>
    ''' Transfere os itens da solicitação de itens aprovada para uma Solicitação de itens pendentes.
    ''' </summary>
    ''' <param name="InfoSiAp">Object ItemProcSIInfo com as informações da solicitação de itens aprovada a ter seus itens transferidos. </param>
    ''' <param name="InfoSiPend">Object SiPendInfo com as informações da solcitação de itens pendente a receber os itens transferidos.</param>
    ''' <param name="Qtde">Representa a quantidade a ser transferida.</param>
    ''' <param name="Preco">Representa o preço a ser transferido.</param>
    ''' <param name="mensagem">Retorna mensagem de erro caso não possa ser efetuada a transferência dos itens além do planejamento.</param>
    ''' <returns>Booleano com o processamento.</returns>
    ''' <param name="migrarValorParcelaExcluida"></param>
    Public Function TransferirSiAprovada(ByVal InfoSiAp As ItemProcSIInfo,
                                ByVal InfoSiPend As SiPendInfo,
                                ByVal Qtde As Double,
                                ByVal Preco As Double,
                                ByVal NumProcGerado As Integer,
                                ByVal usuarioLogado As String,
                                Optional ByRef mensagem As String = "",
                                Optional ByVal migrarValorParcelaExcluida As Boolean = True) As Boolean

        ' Returns False only when the budget check fails, with mensagem as filled by
        ' VerificarVerbaSuficienteNoServico and nothing yet written by this method; otherwise it
        ' returns True, and any exception is rethrown. SaldoATransferir is what stays on the
        ' source row after the move, and it decides at the end whether that row is deleted.
        Dim SaldoATransferir As Double
        ' TipoSI is resolved separately for the source key and the pending key; a value of 1 means
        ' the row is handled by quantity, and the two types may differ.
        Dim tipoSi As Integer = Me.TipoSI(InfoSiAp.Empresa_itsi,
                     InfoSiAp.Obra_itsi,
                     InfoSiAp.InsumoPL_itsi)
        Dim tipoSiPendente As Integer = Me.TipoSI(InfoSiPend.Empresa_si,
                             InfoSiPend.Obra_si,
                             InfoSiPend.Ins_si)

        Dim infoSiApAtual As ItemProcSIInfo

        Dim serviceGerPlanejamento As New GerPlanejamento

        Try

            Dim controleInfoSiApAtual As Double

            ' The source row is read fresh from storage by its full key rather than relying on the
            ' amounts carried in InfoSiAp, and the service is disposed as soon as the read ends.
            Using serviceGerItemProcSI = New GerItemProcSI()
                infoSiApAtual = serviceGerItemProcSI.ConsultaItemProcSIPorChave(InfoSiAp.Comp_itsi,
                                                                                InfoSiAp.Contrato_itsi,
                                                                                InfoSiAp.Empresa_itsi,
                                                                                InfoSiAp.InsumoPL_itsi,
                                                                                InfoSiAp.InsumoProc_itsi,
                                                                                InfoSiAp.Item_itsi,
                                                                                InfoSiAp.NumProc_itsi,
                                                                                InfoSiAp.Obra_itsi,
                                                                                InfoSiAp.PLMes_itsi,
                                                                                InfoSiAp.Prod_itsi).GetInfoData()
            End Using

            ' Formatting with six decimals rounds the stored price, and the string is converted
            ' back to Double on assignment. This value is later passed as ValorProc to
            ' TransferirSIAdiantamento and as valorSiItem to TransferirProcessoMedicao.
            controleInfoSiApAtual = Format(infoSiApAtual.Preco_itsi, "##,##0.000000")

            ' The remaining balance is the current amount minus the pending amount, and InfoSiAp
            ' is overwritten with it so AtualizarItemProcSI stores the reduced row. Example: a
            ' stored Qtde_itsi of 10 and a pending Qdade_si of 4 give SaldoATransferir 6 and
            ' Qtde_itsi 6; a pending 10 gives 0, which deletes the source row at the end.
            If tipoSi = 1 Then 'Quantidade
                SaldoATransferir = Format(infoSiApAtual.Qtde_itsi, "##,##0.000000") - ValC(Format(InfoSiPend.Qdade_si, "##,##0.000000"))
                InfoSiAp.Qtde_itsi = Format(infoSiApAtual.Qtde_itsi, "##,##0.000000") - ValC(Format(InfoSiPend.Qdade_si, "##,##0.000000"))
            Else
                SaldoATransferir = Format(infoSiApAtual.Preco_itsi, "##,##0.000000") - ValC(Format(InfoSiPend.Preco_si, "##,##0.000000"))
                ' On the price branch the stored price goes through ArredN with 2, while
                ' SaldoATransferir keeps six decimals.
                InfoSiAp.Preco_itsi = ArredN(Format(infoSiApAtual.Preco_itsi, "##,##0.000000") - ValC(Format(InfoSiPend.Preco_si, "##,##0.000000")), 2)

            End If

            ' Rounding to six places turns a tiny floating-point residue such as 1E-15 into
            ' exactly 0 for the final equality test.
            SaldoATransferir = Math.Round(SaldoATransferir, 6)

            ' Zero means no new process number was supplied, so the target row goes under the
            ' source's own NumProc_itsi.
            If NumProcGerado = 0 Then NumProcGerado = InfoSiAp.NumProc_itsi

            ''''''''''''Transferindo para a SIPend

            Dim itemProcSINovo As New ItemProcSIInfo
            ' The target row takes its key from the pending request, except InsumoProc_itsi, which
            ' keeps the source's process input; acréscimo, desconto and Porc start at zero.
            itemProcSINovo.Empresa_itsi = InfoSiPend.Empresa_si
            itemProcSINovo.Obra_itsi = InfoSiPend.Obra_si
            itemProcSINovo.NumProc_itsi = NumProcGerado
            itemProcSINovo.PLMes_itsi = InfoSiPend.PlMes_si
            itemProcSINovo.Prod_itsi = InfoSiPend.Prod_si
            itemProcSINovo.Contrato_itsi = InfoSiPend.Contrato_si
            itemProcSINovo.Item_itsi = InfoSiPend.Item_si
            itemProcSINovo.Comp_itsi = InfoSiPend.Comp_si
            itemProcSINovo.InsumoPL_itsi = InfoSiPend.Ins_si
            itemProcSINovo.InsumoProc_itsi = InfoSiAp.InsumoProc_itsi
            itemProcSINovo.ValAcrescimo_itsi = 0
            itemProcSINovo.ValDesconto_itsi = 0
            itemProcSINovo.Porc_itsi = 0

            ' When migrarValorParcelaExcluida is False, the new row keeps its default
            ' ValParcelaExcluida_itsi instead of the source's value.
            If (migrarValorParcelaExcluida) Then
                itemProcSINovo.ValParcelaExcluida_itsi = infoSiApAtual.ValParcelaExcluida_itsi
            End If

            ' The budget on the target service is checked for Qtde * Preco before any write, so a
            ' refusal leaves the source row as it was. Example: Qtde 5 and Preco 20 ask for 100.
            If Not serviceGerPlanejamento.VerificarVerbaSuficienteNoServico(
                itemProcSINovo.Empresa_itsi,
                itemProcSINovo.Obra_itsi,
                itemProcSINovo.Contrato_itsi,
                itemProcSINovo.Prod_itsi,
                itemProcSINovo.Item_itsi,
                itemProcSINovo.Comp_itsi,
                itemProcSINovo.PLMes_itsi,
                Qtde * Preco,
                mensagem,
                0,
                False) Then
                Return False
            End If

            ' Writes the reduced source row computed above before the target is touched.
            AtualizarItemProcSI(InfoSiAp, 0)

            Dim infoItemProcSI As New ItemProcSI
            ' If the target process already has this input, the moved amount is added to what
            ' infoItemProcSI holds; otherwise a new row is inserted with Qtde and Preco as given.
            If ExisteItemProcSI(InfoSiPend, InfoSiAp.InsumoProc_itsi, NumProcGerado, infoItemProcSI) Then
                ' A quantity-type pending row adds Qtde. Otherwise a type-2 source adds Preco
                ' alone as the unit price, and any other source type adds the total Qtde * Preco.
                ' Example: an existing Preco_itsi of 50 with Qtde 2 and Preco 10 gives 70 on the
                ' last branch.
                If tipoSiPendente = 1 Then 'quantidade
                    itemProcSINovo.Qtde_itsi = infoItemProcSI.Qtde_itsi + Qtde
                ElseIf tipoSi = 2 Then
                    itemProcSINovo.Preco_itsi = infoItemProcSI.Preco_itsi + Preco   'Transferência por preço unitário
                Else
                    itemProcSINovo.Preco_itsi = infoItemProcSI.Preco_itsi + (Qtde * Preco)
                End If

                AtualizarItemProcSI(itemProcSINovo, 0)
            Else
                itemProcSINovo.Qtde_itsi = Qtde
                itemProcSINovo.Preco_itsi = Preco
                InserirItemProcSI(itemProcSINovo)
            End If

            Dim infoProcVinc As New ProcVinc
            ' A result of -1 from the lookup with process 0 fills infoProcVinc with the source's
            ' links. Each linked process not yet linked to the new row (lookup result 0) is
            ' inserted, so links are not duplicated on the target.
            If ExisteProcVinc(InfoSiAp, 0, infoProcVinc) = -1 Then
                Do While Not infoProcVinc.DefaultView.EOF

                    If ExisteProcVinc(itemProcSINovo, infoProcVinc.NumProcVinc_PrVinc, Nothing) = 0 Then
                        InserirProcVinc(itemProcSINovo, infoProcVinc.NumProcVinc_PrVinc)
                    End If

                    infoProcVinc.MoveNext()
                Loop

                ExcluirProcVincZero(InfoSiAp.Empresa_itsi, InfoSiAp.Obra_itsi, InfoSiAp.NumProc_itsi)
            End If

            ' Advances and measurement contracts are moved only for type-2 sources whose pending
            ' target is in the same Empresa and Obra.
            If tipoSi = 2 Then
                If InfoSiPend.Empresa_si = InfoSiAp.Empresa_itsi And InfoSiPend.Obra_si = InfoSiAp.Obra_itsi Then
                    ' With an explicit origin advance, the amount becomes the configured
                    ' ValorTransferenciaAdcontSIMedExced and ValorProc is zeroed. In
                    ' TransferirSIAdiantamento the balance of ValorProc minus advances is then
                    ' zero or negative, so the whole amount is drawn from advances.
                    If Not IsNothing(Me.transfAdMed.AdContSIOrigem) Then
                        Preco = transfAdMed.ValorTransferenciaAdcontSIMedExced
                        controleInfoSiApAtual = 0
                    End If

                    ' Advances are handled before the measurement process, and both receive the
                    ' same Preco and control value.
                    TransferirSIAdiantamento(InfoSiAp, InfoSiPend, Preco, usuarioLogado, controleInfoSiApAtual)
                    TransferirProcessoMedicao(InfoSiAp, InfoSiPend, Preco, controleInfoSiApAtual)
                End If
            End If

            ' TransferirSISaida receives the pending type and the remaining source balance, not
            ' the moved amount.
            TransferirSISaida(InfoSiAp, InfoSiPend, tipoSiPendente, SaldoATransferir)

            ' Only a source balance of exactly zero after rounding triggers the delete; any other
            ' balance, including a negative one, leaves the row in place here.
            If SaldoATransferir = 0 Then ExcluirItemProcSIZero(InfoSiAp.Empresa_itsi,
                                                               InfoSiAp.Obra_itsi,
                                                               InfoSiAp.NumProc_itsi,
                                                               InfoSiAp.InsumoProc_itsi,
                                                               InfoSiAp.Contrato_itsi,
                                                               InfoSiAp.Prod_itsi,
                                                               InfoSiAp.Item_itsi,
                                                               InfoSiAp.PLMes_itsi,
                                                               InfoSiAp.Comp_itsi,
                                                               InfoSiAp.InsumoPL_itsi)

            Return True
        Catch ex As Exception
            ' Rethrowing keeps the original stack; writes already made by earlier steps are not
            ' undone in this method.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Moves SaldoATransferir from the source to the pending key inside the measurement contract
    ''' that ExisteProcessoMedicao finds for the source process; a result of 0 means no such
    ''' contract, and nothing happens. ContratoPL moves first, then the contract item returned for
    ''' the source input. After both have moved, the method removes zeroed ItensContSi, then the
    ''' MedicaoPL rows of zeroed ContratoPL, then zeroed ContratoPL, in that order. Finally it
    ''' recalculates percentages for the source key and then the pending key.
    ''' </summary>
    Public Sub TransferirProcessoMedicao(ByVal InfoSiAp As ItemProcSIInfo, ByVal InfoSiPend As SiPendInfo, ByVal SaldoATransferir As Double, ByVal valorSiItem As Double)
        Dim NumContrato As Integer
        Dim NumItemContrato As Integer

        Try

            NumContrato = ExisteProcessoMedicao(InfoSiAp.Empresa_itsi, InfoSiAp.Obra_itsi, InfoSiAp.NumProc_itsi)
            If NumContrato <> 0 Then

                'Transferência do ContratoPL 
                TransferirContratoPL(InfoSiAp, InfoSiPend, SaldoATransferir, NumContrato)

                'Transferência do ItemContratoSI 
                NumItemContrato = RetornarItemContratoPorItemProcesso(InfoSiAp.Empresa_itsi, InfoSiAp.Obra_itsi, InfoSiAp.InsumoProc_itsi, InfoSiAp.NumProc_itsi)
                TransferirItensContSi(InfoSiAp, InfoSiPend, NumContrato, SaldoATransferir, NumItemContrato, valorSiItem)

                ExcluirItensContSIZero(InfoSiAp.Empresa_itsi,
                                       InfoSiAp.Obra_itsi,
                                       NumContrato,
                                       InfoSiAp.InsumoPL_itsi,
                                       InfoSiAp.Comp_itsi,
                                       InfoSiAp.Item_itsi,
                                       InfoSiAp.Prod_itsi,
                                       InfoSiAp.Contrato_itsi,
                                       0)

                ' MedicaoPL rows tied to an emptied ContratoPL are removed before the ContratoPL
                ' itself.
                ExcluirMedicaoPLComContratoPLZerado(InfoSiAp.Empresa_itsi,
                                                    InfoSiAp.Obra_itsi,
                                                    NumContrato,
                                                    InfoSiAp.InsumoPL_itsi,
                                                    InfoSiAp.Comp_itsi,
                                                    InfoSiAp.Item_itsi,
                                                    InfoSiAp.Prod_itsi,
                                                    InfoSiAp.Contrato_itsi)

                ExcluirContratoPLZero(InfoSiAp.Empresa_itsi,
                                      InfoSiAp.Obra_itsi,
                                      NumContrato,
                                      InfoSiAp.InsumoPL_itsi,
                                      InfoSiAp.Comp_itsi,
                                      InfoSiAp.Item_itsi,
                                      InfoSiAp.Prod_itsi,
                                      InfoSiAp.Contrato_itsi)


                ' Percentages are recomputed on both sides because both amounts changed within the
                ' same contract.
                AtualizarPorcItensContSi(InfoSiAp.Empresa_itsi,
                                         InfoSiAp.Obra_itsi,
                                         NumContrato,
                                         InfoSiAp.Contrato_itsi,
                                         InfoSiAp.Prod_itsi,
                                         InfoSiAp.Item_itsi,
                                         InfoSiAp.Comp_itsi,
                                         InfoSiAp.InsumoPL_itsi)

                AtualizarPorcItensContSi(InfoSiPend.Empresa_si,
                                         InfoSiPend.Obra_si,
                                         NumContrato,
                                         InfoSiPend.Contrato_si,
                                         InfoSiPend.Prod_si,
                                         InfoSiPend.Item_si,
                                         InfoSiPend.Comp_si,
                                         InfoSiPend.Ins_si)

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Spreads the part of Preco that the free balance cannot cover over the source's AdContSi
    ''' advance rows, in the order the view returns them. Example: ValorProc 1000 with advances of
    ''' 300 and 200 leaves 500 free. A Preco of 700 needs 200, taken wholly from the first row. A
    ''' Preco of 400 fits the free balance and moves nothing. A zero or negative free balance moves
    ''' the whole Preco.
    ''' </summary>
    Public Sub TransferirSIAdiantamento(ByVal InfoSiAp As ItemProcSIInfo, ByVal InfoSiPend As SiPendInfo, ByVal Preco As Double, ByVal usuarioLogado As String, ByVal ValorProc As Double)
        Dim AdContSiInfo As AdContSi
        Dim transferenciaAdiantamentoUniContrato As Boolean
        Dim pendencia As AdContSi
        Try

            AdContSiInfo = New AdContSi

            ' An explicit origin advance is loaded by its number. Otherwise advances are searched
            ' by the full source key and the origin contract item, with the last two filters at 0.
            If Not IsNothing(Me.transfAdMed.AdContSIOrigem) Then
                AdContSiInfo.ConsultarAdContSIPorChave(transfAdMed.AdContSIOrigem.Num_AdSi)
            Else
                AdContSiInfo = ExisteAdContSi(InfoSiAp.Empresa_itsi,
                                                    InfoSiAp.Obra_itsi,
                                                    InfoSiAp.NumProc_itsi,
                                                    InfoSiAp.InsumoProc_itsi,
                                                    InfoSiAp.Contrato_itsi,
                                                    InfoSiAp.Prod_itsi,
                                                    InfoSiAp.Item_itsi,
                                                    InfoSiAp.PLMes_itsi,
                                                    InfoSiAp.Comp_itsi,
                                                    InfoSiAp.InsumoPL_itsi,
                                                    transfAdMed.GetItemContratoOrigem,
                                                    0, 0)
            End If

            ' The first pass only totals Preco_AdSi, then the view is rewound so the second pass
            ' can allocate row by row.
            If Not AdContSiInfo.DefaultView.EOF Then
                Dim valorTotalAdiant As Double = 0
                Do While Not AdContSiInfo.DefaultView.EOF
                    valorTotalAdiant += AdContSiInfo.Preco_AdSi
                    AdContSiInfo.DefaultView.MoveNext()
                Loop

                AdContSiInfo.DefaultView.MoveFirst()

                ' SaldoAdiant is typed Object, so the comparisons below are late-bound on the
                ' Double it holds.
                Dim SaldoAdiant As Object = ValorProc - valorTotalAdiant

                If SaldoAdiant <= Preco Then

                    Dim VerbaParaAdiantamento As Double

                    If SaldoAdiant <= 0 Then
                        VerbaParaAdiantamento = Preco
                    Else
                        VerbaParaAdiantamento = Preco - SaldoAdiant
                    End If

                    Dim SaldoRestanteVerba As Double = VerbaParaAdiantamento
                    ' With no origin contract item, the transfer also moves ItensContSi for each
                    ' advance, and GravarExcedenteItensMedicao later writes the linked
                    ' measurements.
                    transferenciaAdiantamentoUniContrato = (transfAdMed.GetItemContratoOrigem = 0)
                    Do While Not AdContSiInfo.DefaultView.EOF
                        Dim ValorATransferirAdiant As Double

                        ' Each row gives at most its own Preco_AdSi, and the last row used may
                        ' give only part of it. Example: 200 remaining against a 300 row moves 200
                        ' and ends the allocation.
                        If SaldoRestanteVerba <= AdContSiInfo.Preco_AdSi Then
                            ValorATransferirAdiant = SaldoRestanteVerba
                            SaldoRestanteVerba = 0
                        Else
                            ValorATransferirAdiant = AdContSiInfo.Preco_AdSi
                            SaldoRestanteVerba = SaldoRestanteVerba - AdContSiInfo.Preco_AdSi
                        End If

                        ' A destination contract item replaces the row's item in memory, so the
                        ' target lookup and any new advance use it.
                        If transfAdMed.ItemContratoDestino <> 0 Then
                            AdContSiInfo.ItemCont_AdSi = transfAdMed.ItemContratoDestino
                        End If

                        Dim valRetirarContratoPLAp As Double = ValorATransferirAdiant
                        ' Looks for an advance already at the pending key with the same process,
                        ' input, contract, contract item and NumAd, so the amount can be added to
                        ' it instead of inserted.
                        pendencia = ExisteAdContSi(InfoSiPend.Empresa_si,
                                                        InfoSiPend.Obra_si,
                                                        InfoSiAp.NumProc_itsi,
                                                        InfoSiAp.InsumoProc_itsi,
                                                        InfoSiPend.Contrato_si,
                                                        InfoSiPend.Prod_si,
                                                        InfoSiPend.Item_si,
                                                        InfoSiPend.PlMes_si,
                                                        InfoSiPend.Comp_si,
                                                        InfoSiPend.Ins_si,
                                                        AdContSiInfo.ItemCont_AdSi,
                                                        AdContSiInfo.NumContrato_AdSi,
                                                        AdContSiInfo.NumAd_AdSi)

                        Dim NovoNumAdContSi As Integer

                        ' These rules apply only when an origin contract item was set. For Nenhum
                        ' and EntreProcSIdoContrato, the existing target advance becomes the
                        ' destination, and the amount is moved only when it is a different advance
                        ' from the source. For EntreItensDoContrato, the new total for the target
                        ' advance is recorded in ValorAtualizacaoAdContSIMed and the move goes
                        ' ahead.
                        If pendencia.RowCount Then
                            If transfAdMed.GetItemContratoOrigem <> 0 Then
                                Select Case Me.transfAdMed.TipoTransferencia
                                    Case TransfAdiantMedicao.tipoTransf.Nenhum, TransfAdiantMedicao.tipoTransf.EntreProcSIdoContrato
                                        NovoNumAdContSi = pendencia.Num_AdSi
                                        'o valor de ad a ser transferido recebe o que está na parcela de med
                                        valRetirarContratoPLAp = 0
                                        If AdContSiInfo.Num_AdSi <> pendencia.Num_AdSi Then
                                            valRetirarContratoPLAp = ValorATransferirAdiant
                                        End If
                                    Case TransfAdiantMedicao.tipoTransf.EntreItensDoContrato

                                        Me.transfAdMed.ValorAtualizacaoAdContSIMed = ValorATransferirAdiant + RetornarSaldoAdiantamento(pendencia.Num_AdSi)
                                End Select
                            End If
                        End If

                        ' A positive amount first moves ContratoPL, then ItensContSi when no
                        ' origin item was set. It is then taken off the source advance and either
                        ' added to the target advance or inserted as a new one, whose number is
                        ' kept in NovoNumAdContSi.
                        If valRetirarContratoPLAp > 0 Then

                            TransferirContratoPL(InfoSiAp, InfoSiPend, valRetirarContratoPLAp, AdContSiInfo.NumContrato_AdSi)

                            If transferenciaAdiantamentoUniContrato Then TransferirItensContSi(InfoSiAp, InfoSiPend, AdContSiInfo.NumContrato_AdSi, valRetirarContratoPLAp, AdContSiInfo.ItemCont_AdSi, ValorProc)

                            AtualizarAdContSi(AdContSiInfo.Num_AdSi,
                                            AdContSiInfo.Preco_AdSi,
                                            valRetirarContratoPLAp,
                                            TipoAtualizacao.subtrairValor)

                            If pendencia.RowCount Then
                                AtualizarAdContSi(pendencia.Num_AdSi,
                                                pendencia.Preco_AdSi,
                                                valRetirarContratoPLAp,
                                                TipoAtualizacao.somarValor)

                                NovoNumAdContSi = pendencia.Num_AdSi
                            Else

                                NovoNumAdContSi = InserirAdContSi(InfoSiPend.Empresa_si,
                                                InfoSiPend.Obra_si,
                                                InfoSiAp.NumProc_itsi,
                                                InfoSiAp.InsumoProc_itsi,
                                                InfoSiPend.Contrato_si,
                                                InfoSiPend.Prod_si,
                                                InfoSiPend.Item_si,
                                                InfoSiPend.PlMes_si,
                                                InfoSiPend.Comp_si,
                                                InfoSiPend.Ins_si,
                                                    AdContSiInfo.NumContrato_AdSi,
                                                    AdContSiInfo.NumAd_AdSi,
                                                    valRetirarContratoPLAp, AdContSiInfo.ItemCont_AdSi)

                            End If

                        End If

                        'Verificação se a transferência será de medição
                        If transfAdMed.TipoTransferencia <> TransfAdiantMedicao.tipoTransf.EntreItensDoContrato Then
                            ' Except for moves between contract items, the measurement side of the
                            ' advance is moved from the source advance number to NovoNumAdContSi
                            ' with the full ValorATransferirAdiant, even when
                            ' valRetirarContratoPLAp was reset to 0.
                            TransferirSIAdiantMedicao(AdContSiInfo.Num_AdSi, NovoNumAdContSi, InfoSiPend, ValorATransferirAdiant, AdContSiInfo.Preco_AdSi, usuarioLogado, AdContSiInfo.NumProc_AdSi, 0)
                        End If

                        ' Cleanup runs per row, so a source advance or contract item emptied by
                        ' this move is removed before the next row is processed.
                        ExcluirAdContSiZero(AdContSiInfo.Empresa_AdSi,
                                                AdContSiInfo.Obra_AdSi,
                                                AdContSiInfo.NumProc_AdSi,
                                                AdContSiInfo.ItemCont_AdSi)

                        ExcluirItensContSIZero(InfoSiAp.Empresa_itsi,
                                               InfoSiAp.Obra_itsi,
                                               AdContSiInfo.NumContrato_AdSi,
                                               InfoSiAp.InsumoPL_itsi,
                                               InfoSiAp.Comp_itsi,
                                               InfoSiAp.Item_itsi,
                                               InfoSiAp.Prod_itsi,
                                               InfoSiAp.Contrato_itsi,
                                               AdContSiInfo.ItemCont_AdSi)

                        ' The check comes after the row is processed, so the row that exhausts the
                        ' amount is still moved and cleaned up.
                        If SaldoRestanteVerba <= 0 Then Exit Do

                        AdContSiInfo.DefaultView.MoveNext()
                    Loop

                    ' A second pass over all loaded rows, not just those used, removes zeroed
                    ' ContratoPL and recalculates percentages per contract on both the source and
                    ' pending sides.
                    AdContSiInfo.DefaultView.MoveFirst()

                    Do While Not AdContSiInfo.DefaultView.EOF

                        ExcluirContratoPLZero(AdContSiInfo.Empresa_AdSi,
                                                AdContSiInfo.Obra_AdSi,
                                                AdContSiInfo.NumContrato_AdSi,
                                                AdContSiInfo.InsumoPL_AdSi,
                                                AdContSiInfo.Comp_AdSi,
                                                AdContSiInfo.Item_AdSi,
                                                AdContSiInfo.Prod_AdSi,
                                                AdContSiInfo.Contrato_AdSi)

                        AtualizarPorcItensContSi(InfoSiAp.Empresa_itsi,
                                                 InfoSiAp.Obra_itsi,
                                                 AdContSiInfo.NumContrato_AdSi,
                                                 InfoSiAp.Contrato_itsi,
                                                 InfoSiAp.Prod_itsi,
                                                 InfoSiAp.Item_itsi,
                                                 InfoSiAp.Comp_itsi,
                                                 InfoSiAp.InsumoPL_itsi)

                        AtualizarPorcItensContSi(InfoSiPend.Empresa_si,
                                                 InfoSiPend.Obra_si,
                                                 AdContSiInfo.NumContrato_AdSi,
                                                 InfoSiPend.Contrato_si,
                                                 InfoSiPend.Prod_si,
                                                 InfoSiPend.Item_si,
                                                 InfoSiPend.Comp_si,
                                                 InfoSiPend.Ins_si)

                        AdContSiInfo.MoveNext()
                    Loop

                    ' Runs once, after all advances are handled.
                    GravarExcedenteItensMedicao()

                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Ao final da transferência da Medição, será gravado os itens de contrato da medição.
    ''' </summary>
    Public Sub GravarExcedenteItensMedicao()
        Try
            ' Runs only when no origin contract item is set; otherwise the list is left
            ' unprocessed. One GerMedicao service is shared by all entries and disposed after the
            ' loop, and an exception from any entry stops the rest and is rethrown.
            If transfAdMed.GetItemContratoOrigem = 0 Then
                Using serviceMed = New GerMedicao
                    For Each item As MedicaoVincAoProcAdiant In listaMedicoesVincAoProcAdiant
                        serviceMed.GravarExcedenteItensMedicao(item.Empresa, item.Contrato, item.Medicao)
                    Next
                End Using
            End If
        Catch
            Throw
        End Try
    End Sub

End Class
