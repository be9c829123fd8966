' Moves quantity from an external sales plan row into another month and rebuilds the matching VP
' records, adding each SQL statement to the ComandosSQLNoQuery passed in. VoltaVPExterna picks the
' target month and shifts quantity between the monthly sales plans. It then either creates a new
' VP with its parameters and simulated receipt installments, or hands off to VpManutencao to grow
' an existing VP. Finally it trims or deletes the source row. VpManutencao adds quantity to an
' unlinked row of the VP when one exists; otherwise it builds a fresh VP from the latest product
' row.
Option Strict Off
Option Explicit On

Imports UAUADODB
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class GerVP

    ''' <summary>
    ''' RsVin must be positioned on the source row; every Mes_pv, Prod_pv, Contrato_pv, Obra_pv and
    ''' Empresa_PV value below comes from it. newVP is ByRef and may be raised to the number
    ''' returned by RetornarNumVenVP, so the caller sees the number actually used.
    ''' </summary>
    Public Sub VoltaVPExterna(ByVal RsVin As UAUADODB.Recordset,
                              ByVal voltaNoMes As Boolean,
                              ByRef newVP As Integer, ByRef chavePlaVen As String, ByVal qtde As Double,
                              financeiro As Boolean, dtAtual As Date, usuario As String, cmdSQL As ComandosSQLNoQuery)
        Try
            Dim oVP As New GerVP
            Dim oVolta As New UAU.Comp.GerVolta
            Dim Rs As UAUADODB.Recordset
            Dim aux As DateTime
            Dim mes As DateTime
            Dim numV As Integer
            Dim listaModeloVenda As New List(Of ModeloVendaPlanej)

            ' With voltaNoMes the target month depends on Dfim_ppl. Without it the row stays in
            ' its own month (Mes_pv) and keeps its sale date (DtVen_pv).
            If voltaNoMes = True Then
                ' DateDiff counts month boundaries from dtAtual to Dfim_ppl. For example, dtAtual
                ' in May and Dfim_ppl in July gives 2, which is not negative, so the target
                ' becomes the first day of May. Dfim_ppl in March gives -2, so Dfim_ppl itself is
                ' used.
                If DateDiff(DateInterval.Month, dtAtual, CDate(RsVin.Fields("Dfim_ppl").Value)) >= 0 Then
                    ' Rebuilds a date from day 01 plus the month and year of dtAtual, so mes is
                    ' always the first day of the current month. aux, used later as the sale date,
                    ' takes the same value.
                    mes = CDate("01/" + dtAtual.ToString("MM/yyyy"))
                    aux = mes
                Else
                    mes = CDate(RsVin.Fields("Dfim_ppl").Value)
                    aux = mes

                    ' The VP number is looked up only in this branch, where the target is
                    ' Dfim_ppl. It is passed as a dd/MM/yyyy string, while VpManutencao passes
                    ' MM/yyyy.
                    numV = oVP.RetornarNumVenVP(CInt(RsVin.Fields("Empresa_PV").Value), CStr(RsVin.Fields("Obra_PV").Value), mes.ToString("dd/MM/yyyy"),
                          CInt(RsVin.Fields("Prod_pv").Value), CInt(RsVin.Fields("contrato_PV").Value))
                    If newVP < numV Then
                        'A vp passada como referencia, pode ser maior do que a retornada da sql 
                        newVP = numV
                    End If
                End If

                ' If the month for mes is already closed, nothing is moved. The source VP row is
                ' deleted, its quantity is removed from the source month's sales plan, and the
                ' method returns before any insert.
                If oVolta.RealizouFechamento(UAU.Comp.GerVolta.TipoVolta.Mes, CShort(RsVin.Fields("Empresa_PV").Value), CStr(RsVin.Fields("Obra_PV").Value), mes, True) Then

                    MontaDeleteVP(CDate(RsVin.Fields("Mes_pv").Value), CInt(RsVin.Fields("Prod_pv").Value),
                                  CInt(RsVin.Fields("Contrato_pv").Value),
                                  CDate(RsVin.Fields("DtVen_pv").Value), CStr(RsVin.Fields("Plano_pv").Value),
                                  CInt(RsVin.Fields("NVen_pv").Value), CStr(RsVin.Fields("Obra_pv").Value),
                                  CShort(RsVin.Fields("Empresa_pv").Value), cmdSQL)

                    cmdSQL.AdicionarComando(MontaSqlAbaterQuantidadePlanVendaNoMes(CDate(RsVin.Fields("Mes_pv").Value),
                              CInt(RsVin.Fields("Prod_pv").Value), CInt(RsVin.Fields("Contrato_pv").Value), CStr(RsVin.Fields("Obra_pv").Value),
                              CShort(RsVin.Fields("Empresa_PV").Value), qtde))
                    Exit Sub
                End If
            Else
                ' mes = Data do Plano de Venda Externo
                mes = RsVin.Fields("Mes_pv").Value
                ' In this branch mes equals Mes_pv, so IncrementoMes below is 0.
                aux = CDate(RsVin.Fields("DtVen_pv").Value)
            End If

            ' The month offset from the source month to the target month feeds
            ' MontaListaModeloVenda. For example, Mes_pv in March and mes in June gives 3.
            Dim IncrementoMes As Integer = DateDiff(DateInterval.Month, CDate(RsVin.Fields("Mes_pv").Value), mes)

            ' The target month gets the quantity either as a new sales plan row or added to the
            ' existing one. It is then subtracted from the source month, keeping the overall total
            ' unchanged.
            If Not VerificaExistePlanVenNoMes(mes, RsVin.Fields("Prod_pv").Value, RsVin.Fields("Contrato_pv").Value, RsVin.Fields("Obra_pv").Value, RsVin.Fields("Empresa_PV").Value) Then
                'Inclui Plano de Venda Externo

                cmdSQL.AdicionarComando(MontaSqlInsertPlanVen(CInt(RsVin.Fields("Empresa_PV").Value), CStr(RsVin.Fields("Obra_pv").Value), mes, CInt(RsVin.Fields("Prod_pv").Value),
                                       CInt(RsVin.Fields("Contrato_pv").Value), qtde))
            Else
                ' Only reached when a sales plan row already exists for mes, so adding to it is
                ' used instead of a second insert.
                cmdSQL.AdicionarComando(MontaSqlTransferirQuantidadePlanVenda(mes,
                    CInt(RsVin.Fields("Prod_pv").Value), CInt(RsVin.Fields("Contrato_pv").Value), CStr(RsVin.Fields("Obra_pv").Value), CShort(RsVin.Fields("Empresa_PV").Value), qtde))
            End If

            cmdSQL.AdicionarComando(MontaSqlAbaterQuantidadePlanVendaNoMes(CDate(RsVin.Fields("Mes_pv").Value),
                               CInt(RsVin.Fields("Prod_pv").Value), CInt(RsVin.Fields("Contrato_pv").Value), CStr(RsVin.Fields("Obra_pv").Value),
                               CShort(RsVin.Fields("Empresa_PV").Value), qtde))

            ' Looks for an existing VP in the target month that matches this row's price and VP
            ' number. Its NVen_vpp decides whether to reuse it or create a new one.
            Rs = ConsultarParametroVPMesSubsequenteIgualAoMesAnterior(CShort(RsVin.Fields("Empresa_PV").Value), RsVin.Fields("Obra_pv").Value,
                       RsVin.Fields("Mes_pv").Value, mes, CInt(RsVin.Fields("Prod_pv").Value),
                           CInt(RsVin.Fields("Contrato_pv").Value), CInt(RsVin.Fields("NVen_pv").Value), RsVin.Fields("Preco_pv").Value)

            ' No match found: a complete new VP is built in order. First the product row, then the
            ' sale model list, then its parameter rows, then simulated installments and the
            ' receipt plan rows that depend on that list.
            If Rs.EOF Then

                ' monta o insert no plano de venda
                cmdSQL.AdicionarComando(MontaSqlInsertPlanVenProd(CInt(RsVin.Fields("Empresa_PV").Value), CStr(RsVin.Fields("Obra_pv").Value),
                                                                        mes, CInt(RsVin.Fields("Prod_pv").Value),
                                                                        CInt(RsVin.Fields("Contrato_pv").Value),
                                                                        newVP, aux, CStr(RsVin.Fields("Plano_pv").Value),
                                                                        CDec(qtde), CDec(RsVin.Fields("Preco_pv").Value), usuario))

                ' cria a lista de modelo de venda 
                listaModeloVenda = MontaListaModeloVenda(RsVin.Fields("Empresa_pv").Value, RsVin.Fields("Obra_pv").Value,
                                               RsVin.Fields("Mes_pv").Value,
                                               RsVin.Fields("Prod_pv").Value, RsVin.Fields("Contrato_pv").Value,
                                               RsVin.Fields("NVen_pv").Value,
                                               CStr(RsVin.Fields("Plano_pv").Value), CDate(RsVin.Fields("DtVen_pv").Value),
                                               CDec(qtde), CDec(RsVin.Fields("Preco_pv").Value), aux, True, IncrementoMes)

                ' Takes cmdSQL itself and adds its own commands, unlike the calls wrapped in
                ' AdicionarComando.
                MontaSqlInsertVendaPlanejParametro(CShort(RsVin.Fields("Empresa_pv").Value),
                                                       CStr(RsVin.Fields("Obra_pv").Value), mes,
                                                       CInt(RsVin.Fields("Prod_pv").Value),
                                                       CInt(RsVin.Fields("Contrato_pv").Value), newVP,
                                                       CStr(RsVin.Fields("Plano_pv").Value), CDate(aux), listaModeloVenda,
                                                       cmdSQL)

                ' cria a lista de simulacao de parcelas 
                Dim listaSimulacaoParcela As List(Of ParcelaVp) = SimularParcelasVP(
                          CShort(RsVin.Fields("Empresa_pv").Value), CStr(RsVin.Fields("Obra_pv").Value),
                          listaModeloVenda, mes, qtde, ArredN(CDbl(qtde * RsVin.Fields("Preco_pv").Value), 2)) ' preço unitário

                ' The installments are simulated on the rounded total. For example, qtde 3 at
                ' price 1000.005 gives 3000.015, which rounds to 3000.02 for the amount.
                MontaSqlInsertPlanRecProd(CShort(RsVin.Fields("Empresa_pv").Value), CStr(RsVin.Fields("Obra_pv").Value),
                                                             mes, CInt(RsVin.Fields("Prod_pv").Value),
                                                             CInt(RsVin.Fields("Contrato_pv").Value),
                                                             newVP, CStr(RsVin.Fields("Plano_pv").Value), CDate(aux),
                                                             listaSimulacaoParcela, cmdSQL)
                '-----------------------------------------------------------------------
            Else
                ' A matching VP exists, so the quantity is added to it. Converting mes to MM/yyyy
                ' and back to a date drops the day part.
                VpManutencao(CShort(RsVin.Fields("Empresa_pv").Value), CStr(RsVin.Fields("Obra_pv").Value), CInt(RsVin.Fields("Prod_pv").Value),
                              CInt(RsVin.Fields("Contrato_pv").Value), CDate(mes.ToString("MM/yyyy")), qtde, CInt(Rs.Fields("NVen_vpp").Value), cmdSQL, usuario)
            End If

            ' Trims the source row only when the financial flag is set and more than 0.001
            ' remains. For example, Qdade_pv 10 and qtde 4 leaves 6, so 4 is subtracted. Qdade_pv
            ' 10 and qtde 10 leaves 0, so the whole row goes. Without financeiro the row is always
            ' deleted.
            If financeiro And RsVin.Fields("Qdade_pv").Value - qtde > 0.001 Then

                'Debita do Plano de Venda Produto a qtde.
                cmdSQL.AdicionarComando(MontaSqlAbaterQuantidadePlanVenProd(
                    CInt(RsVin.Fields("Prod_pv").Value), CInt(RsVin.Fields("Contrato_pv").Value), CStr(RsVin.Fields("Obra_pv").Value), CShort(RsVin.Fields("Empresa_pv").Value),
                    qtde, CDate(RsVin.Fields("Mes_pv").Value), CInt(RsVin.Fields("NVen_pv").Value), CDate(RsVin.Fields("DtVen_pv").Value), CStr(RsVin.Fields("Plano_pv").Value)))
            Else
                ' --> Excluiremos todo o Plano de Venda e consequentemente o plano de recebimento desta linha
                MontaDeleteVP(CDate(RsVin.Fields("Mes_pv").Value), CInt(RsVin.Fields("Prod_pv").Value),
                                  CInt(RsVin.Fields("Contrato_pv").Value),
                                  CDate(RsVin.Fields("DtVen_pv").Value), CStr(RsVin.Fields("Plano_pv").Value),
                                  CInt(RsVin.Fields("NVen_pv").Value), CStr(RsVin.Fields("Obra_pv").Value),
                                  CShort(RsVin.Fields("Empresa_pv").Value), cmdSQL)


            End If

        Catch ex As Exception
            ' Rethrows unchanged, so the caller sees the original exception and stack.
            Throw
        End Try
    End Sub
    ' Esta rotina nova fica responsável pela manutenção da vp por conta das reduções e acréscimos
    ' do plano de vendas externo.

#Region "Rotina de criação de SQL para Manutenção da Vp"

    ''' <summary>
    ''' numV is ByVal; reassigning it in the else branch does not reach the caller. vlrAcres is the
    ''' quantity being added to the VP.
    ''' </summary>
    Private Sub VpManutencao(empresa As Short, obra As String, produto As Integer, contrato As Integer, mes As DateTime, vlrAcres As Double, numV As Integer,
                             cmdsql As ComandosSQLNoQuery, usuario As String)

        Dim Rs_qdade As Recordset = New Recordset

        Try
            ' Zero or negative additions are ignored; no command is added.
            If CType(vlrAcres, Decimal) <= 0 Then Exit Sub

            ' Finds a product row of VP numV for the month that is not yet linked. When one
            ' exists, the addition goes onto it instead of creating a new VP.
            Rs_qdade = ConsultarPlanVenProdQtdeNaoVinculada(empresa, obra, CDate(mes), produto, contrato, numV)
            ' verifica se já existe plano de venda do produto nesta vp 
            If Not Rs_qdade.EOF Then
                ' verifica se tem PVP sem plano de recebimento
                ' cai aqui somente em abertura e com sem PR e Não vinculado 
                cmdsql.AdicionarComando(MontaSqlIncrementarPlanVenProd(Rs_qdade.Fields("Mes_pv").Value, CInt(Rs_qdade.Fields("Prod_pv").Value), CInt(Rs_qdade.Fields("Contrato_pv").Value),
                                                               CStr(Rs_qdade.Fields("Obra_pv").Value), CShort(Rs_qdade.Fields("Empresa_pv").Value), vlrAcres, CInt(Rs_qdade.Fields("NVen_pv").Value),
                                                               CDate(Rs_qdade.Fields("DtVen_pv").Value), Rs_qdade.Fields("Plano_pv").Value))

                ' Receipt values are scaled by the same ratio as the quantity, using qdade_pv as
                ' read before the increment. For example, qdade_pv 4 and vlrAcres 2 gives a factor
                ' of 1 + 2/4 = 1.5.
                cmdsql.AdicionarComando(MontaSqlIncrementarValorPlanRecProd(CDate(Rs_qdade.Fields("Mes_pv").Value),
                                                                    CInt(Rs_qdade.Fields("Prod_pv").Value), CInt(Rs_qdade.Fields("Contrato_pv").Value),
                                                                    CStr(Rs_qdade.Fields("Obra_pv").Value), CShort(Rs_qdade.Fields("Empresa_pv").Value), 1 + (vlrAcres / Rs_qdade.Fields("qdade_pv").Value), CInt(Rs_qdade.Fields("NVen_pv").Value),
                                                                    CDate(Rs_qdade.Fields("DtVen_pv").Value),
                                                                    Rs_qdade.Fields("Plano_pv").Value))

            Else

                ' No unlinked row exists, so a VP number is fetched for the month and used for
                ' every insert below.
                numV = RetornarNumVenVP(empresa, obra, mes.ToString("MM/yyyy"), produto, contrato)

                ' The newest product row for the month supplies the price, plan and sale date that
                ' the new VP copies. The model list uses the current time, False and an offset of
                ' 0.
                Rs_qdade = ConsultarUltimoPlanVenProd(empresa, obra, CDate(mes), produto, contrato)
                'A lista de modelo de venda é criada toda de novo
                Dim listaModeloVenda As List(Of ModeloVendaPlanej) = MontaListaModeloVenda(Rs_qdade.Fields("Empresa_pv").Value, Rs_qdade.Fields("Obra_pv").Value,
                                                      Rs_qdade.Fields("Mes_pv").Value, Rs_qdade.Fields("Prod_pv").Value, Rs_qdade.Fields("Contrato_pv").Value, Rs_qdade.Fields("NVen_pv").Value,
                                                      Rs_qdade.Fields("Plano_pv").Value,
                                                       Rs_qdade.Fields("DtVen_pv").Value,
                                                       CDec(vlrAcres), CDec(Rs_qdade.Fields("Preco_pv").Value), System.DateTime.Now, False, 0)

                ' cria a lista de simulacao de parcelas 
                Dim listaSimulacaoParcela As List(Of ParcelaVp) = SimularParcelasVP(
                                          CShort(Rs_qdade.Fields("Empresa_pv").Value), CStr(Rs_qdade.Fields("Obra_pv").Value),
                                          listaModeloVenda, CDate(CDate(Rs_qdade.Fields("Mes_pv").Value).ToString("MM/yyyy")),
                                          vlrAcres, ArredN(CDbl(vlrAcres * Rs_qdade.Fields("Preco_pv").Value), 2)) ' preço unitário

                ' Inserts the product row with vlrAcres as its quantity and the copied price,
                ' under the new numV.
                cmdsql.AdicionarComando(MontaSqlInsertPlanVenProd(
                                        CInt(Rs_qdade.Fields("Empresa_PV").Value), CStr(Rs_qdade.Fields("Obra_pv").Value), CDate(Rs_qdade.Fields("Mes_pv").Value),
                                        CInt(Rs_qdade.Fields("Prod_pv").Value), CInt(Rs_qdade.Fields("Contrato_pv").Value),
                                        numV, CDate(Rs_qdade.Fields("DtVen_pv").Value), CStr(Rs_qdade.Fields("Plano_pv").Value),
                                        CDec(vlrAcres), CDec(Rs_qdade.Fields("Preco_pv").Value), usuario))

                MontaSqlInsertVendaPlanejParametro(CShort(Rs_qdade.Fields("Empresa_pv").Value),
                     CStr(Rs_qdade.Fields("Obra_pv").Value), CDate(CDate(Rs_qdade.Fields("Mes_pv").Value).ToString("MM/yyyy")),
                                                       CInt(Rs_qdade.Fields("Prod_pv").Value), CInt(Rs_qdade.Fields("Contrato_pv").Value),
                                                       numV, CStr(Rs_qdade.Fields("Plano_pv").Value), CDate(CDate(Rs_qdade.Fields("DtVen_pv").Value).ToString("dd/MM/yyyy")),
                                                       listaModeloVenda, cmdsql)

                ' Adds the receipt plan from the simulated installments. The month and sale date
                ' are truncated to MM/yyyy and dd/MM/yyyy, matching the parameter insert above.
                MontaSqlInsertPlanRecProd(CShort(Rs_qdade.Fields("Empresa_pv").Value), CStr(Rs_qdade.Fields("Obra_pv").Value),
                                                        CDate(CDate(Rs_qdade.Fields("Mes_pv").Value).ToString("MM/yyyy")),
                                                        CInt(Rs_qdade.Fields("Prod_pv").Value), CInt(Rs_qdade.Fields("Contrato_pv").Value),
                                                        numV, CStr(Rs_qdade.Fields("Plano_pv").Value), CDate(CDate(Rs_qdade.Fields("DtVen_pv").Value).ToString("dd/MM/yyyy")),
                                                         listaSimulacaoParcela, cmdsql)

            End If

        Catch ex As Exception

            ' Rethrows unchanged, leaving error handling to VoltaVPExterna and its caller.
            Throw

        End Try


    End Sub

#End Region


End Class
