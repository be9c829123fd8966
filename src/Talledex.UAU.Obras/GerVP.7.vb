' Builds SQL text and reads records for the planned sales of a product in a month, working across
' the PlanVenProd, PlanVen, PlanProd, PlanRecProd and VendaPlanejParametro tables. The query
' helpers return a recordset or a loaded VendaPlanejParametro for the caller to inspect. The
' Montaxxx functions only return UPDATE or INSERT text. The Subs queue their statements on a
' ComandosSQLNoQuery supplied by the caller, so several changes can be gathered and run together.
' Text values are escaped by doubling single quotes, dates go through FormatarDataBD, and doubles
' go through Str, which always writes a period as the decimal separator whatever the culture.
Imports Talledex.UAU.Comp.MetodosGerais
Imports System.Text
Imports Dados = Talledex.UAU.DAL.SqlClientEntity
Imports Talledex.UAU.Repositorio
Imports System.Linq

Partial Public Class GerVP

#Region "Vincular Qtd nao vinculada em plano de venda ao novo"

    ''' <summary>
    ''' Reads the PlanVenProd rows of one sale number (numV) for the given company, obra, month,
    ''' product and contract, keeping only rows with no sold quantity (QtdeVen_pv = 0) and no
    ''' InsumoSi_pv. If nothing matches, the recordset is empty, so callers must check EOF before
    ''' reading fields.
    ''' </summary>
    Private Function ConsultarPlanVenProdQtdeNaoVinculada(empresa As Short, obra As String, mes As Date, produto As Integer,
                                                      contrato As Integer, numV As Integer) As UAUADODB.Recordset
        Try
            Dim RsPlanVenProd As New UAUADODB.Recordset
            Dim SQL As New StringBuilder
            Dim DAO As New Dados

            ' The numeric parameters are typed as numbers and are interpolated directly. Only obra
            ' is text, so only obra needs its quotes doubled. All rows share the single NVen_pv
            ' fixed by the filter.
            SQL.Append($"SELECT * 
                           FROM PlanVenProd 
                          WHERE Empresa_pv = {empresa}
                            AND Obra_pv = '{Replace(obra, "'", "''")}'
                            AND mes_pv = {FormatarDataBD(mes)}
                            AND prod_pv = {produto}
                            AND contrato_pv = {contrato}
                            AND QtdeVen_pv = 0 
                            AND InsumoSi_pv Is NULL
                            AND NVen_pv = {numV} 
                           ORDER BY PlanVenProd.NVen_pv DESC ")
            RsPlanVenProd = DAO.LoadSqlRecordset(SQL.ToString())
            Return RsPlanVenProd
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception and keeps its original stack
            ' trace. The same pattern is used by every method below.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns at most one row: the PlanVenProd entry with the highest sale number for the key,
    ''' skipping rows whose plan code ends in '*'. Example: sales 1, 2 and 3 exist and sale 3's
    ''' Plano_pv ends with '*', so sale 2 is returned. The recordset is empty when no row qualifies.
    ''' </summary>
    Private Function ConsultarUltimoPlanVenProd(empresa As Short, obra As String, mes As Date, produto As Integer,
                                                contrato As Integer) As UAUADODB.Recordset
        Try
            Dim RsPlanVenProd As New UAUADODB.Recordset
            Dim SQL As New StringBuilder
            Dim DAO As New Dados

            SQL.Append($"SELECT TOP 1 * 
                           FROM PlanVenProd 
                          WHERE Empresa_pv = {empresa}
                            AND Obra_pv = '{Replace(obra, "'", "''")}'
                            AND mes_pv = {FormatarDataBD(mes)}
                            AND prod_pv = {produto}
                            AND contrato_pv = {contrato}
                            AND RIGHT(Plano_pv, 1) <> '*'
                           ORDER BY NVen_pv DESC ")
            RsPlanVenProd = DAO.LoadSqlRecordset(SQL.ToString())
            Return RsPlanVenProd
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Volta venda subi/redu"

    ''' <summary>
    ''' Reverses the sale held in the current row of RsVin by queuing three commands on cmdSQL in
    ''' this order: the MontaDeleteVP statements, a subtraction of QtdeVen_pv from that month's
    ''' PlanVen quantity, and a subtraction of the same amount from the PlanProd total. RsVin must
    ''' be positioned on a valid row. Nothing runs here; cmdSQL owns the execution.
    ''' </summary>
    Private Sub VoltaVPInterna(RsVin As UAUADODB.Recordset, ByVal cmdSQL As ComandosSQLNoQuery)
        Try
            MontaDeleteVP(RsVin.Fields("Mes_pv").Value, RsVin.Fields("Prod_pv").Value, RsVin.Fields("Contrato_pv").Value, RsVin.Fields("DtVen_pv").Value, RsVin.Fields("Plano_pv").Value, RsVin.Fields("NVen_pv").Value, RsVin.Fields("Obra_pv").Value, RsVin.Fields("Empresa_pv").Value, cmdSQL)
            ' The amount removed is the sold quantity QtdeVen_pv, not qdade_pv. The month total
            ' therefore falls by exactly what this sale had counted as sold.
            cmdSQL.AdicionarComando(MontaSqlAbaterQuantidadePlanVendaNoMes(RsVin.Fields("Mes_pv").Value, RsVin.Fields("Prod_pv").Value, RsVin.Fields("Contrato_pv").Value, RsVin.Fields("Obra_pv").Value, RsVin.Fields("Empresa_PV").Value, RsVin.Fields("QtdeVen_pv").Value))
            ' PlanProd has no month key, so this lowers the product/contract total across all
            ' months.
            cmdSQL.AdicionarComando(MontaSqlAbaterQuantidadePlanProd(RsVin.Fields("Prod_pv").Value, RsVin.Fields("Contrato_pv").Value, RsVin.Fields("Obra_pv").Value, RsVin.Fields("Empresa_PV").Value, RsVin.Fields("QtdeVen_pv").Value))
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Gera Parcela  na venda planejada e na parcela prod"

    ''' <summary>
    ''' Loads the payment-parameter rows of one planned sale and maps each one to a
    ''' ModeloVendaPlanej, keeping the Num_vpp order. When no rows exist, the empty list is
    ''' returned. When configurarMesVenda is True, the dates are moved forward by dtDif months so
    ''' the model can be reused for a sale in another month.
    ''' </summary>
    Private Function MontaListaModeloVenda(empresa As Short, obra As String, mes As Date, produto As Integer,
                                           contrato As Integer, nVenda As Integer, plano As String, dataVenda As Date,
                                            qtde As Double, preco As Double, dataVp As Date, configurarMesVenda As Boolean, dtDif As Integer) As List(Of ModeloVendaPlanej)
        Try
            Dim listaModeloVenda As New List(Of ModeloVendaPlanej)
            Dim parametrosVenda As New VendaPlanejParametro

            parametrosVenda = ConsultarVendaPlanejParametro(empresa, obra, mes, produto, contrato, nVenda, plano, dataVenda)
            If parametrosVenda.RowCount > 0 Then
                ' DataRow.Field(Of T) throws on DBNull for non-nullable types and on a column type
                ' that differs from T. Only DataSegJuros_vpp and PorcSegJuros_vpp are read as
                ' nullable, so every other column must be filled and must hold exactly the stated
                ' type (for example Byte for PossuiReaj_vpp).
                listaModeloVenda = parametrosVenda.GetDataSet().Tables(0).AsEnumerable().Select(
                                                                        Function(d) New ModeloVendaPlanej(d.Field(Of Integer)("Num_vpp"),
                                                                                                    d.Field(Of Integer)("NumParcela_vpp"),
                                                                                                    d.Field(Of String)("TipoPar_vpp"),
                                                                                                    d.Field(Of Date)("DataInicio_vpp"),
                                                                                                    d.Field(Of Date)("DataJuros_vpp"),
                                                                                                    d.Field(Of Date)("DataReaj_vpp"),
                                                                                                    d.Field(Of Integer)("FixarData_vpp"),
                                                                                                    d.Field(Of Double)("PorcTipoParc_vpp"),
                                                                                                    d.Field(Of String)("CodFreq_vpp"),
                                                                                                    d.Field(Of Byte)("PossuiReaj_vpp"),
                                                                                                    d.Field(Of Double)("PorcJuros_vpp"),
                                                                                                    d.Field(Of Byte)("AmortTipo_vpp"),
                                                                                                    d.Field(Of String)("CodIdx_vpp"),
                                                                                                    d.Field(Of Byte)("DtJurosComJuros_vpp"),
                                                                                                    d.Field(Of Date?)("DataSegJuros_vpp"),
                                                                                                    d.Field(Of Double?)("PorcSegJuros_vpp"))).ToList()
                If configurarMesVenda Then
                    For Each item As ModeloVendaPlanej In listaModeloVenda
                        ' An unfixed start date always moves by dtDif months. DateAdd clamps to
                        ' the month end, so with dtDif = 1, 31 Jan becomes 28 Feb (29 in a leap
                        ' year).
                        If item.FixarDataInicio = 0 Then
                            item.DataInicio = DateAdd(DateInterval.Month, dtDif, item.DataInicio)
                        Else
                            ' A fixed start date moves only when it falls before dataVp. Example:
                            ' dtDif = 2 and dataVp = 1 Feb. A start of 10 Jan gives a negative day
                            ' difference and becomes 10 Mar. A start of 15 Feb gives a
                            ' non-negative difference and stays as it is.
                            If DateDiff(DateInterval.Day, dataVp, item.DataInicio) < 0 Then 'Caso a data do primeiro vencimento seja anterior a data base, muda para o mesmo dia do mes da proxima parcela
                                item.DataInicio = DateAdd(DateInterval.Month, dtDif, item.DataInicio)
                            End If
                        End If
                        ' The readjustment date and the first interest date always move by dtDif,
                        ' whatever the value of FixarDataInicio. DataSegundaTaxJuros is left as
                        ' loaded.
                        item.DataReajuste = DateAdd(DateInterval.Month, dtDif, item.DataReajuste)
                        item.DataInicioPrimTaxJuros = DateAdd(DateInterval.Month, dtDif, item.DataInicioPrimTaxJuros)
                    Next
                End If
            End If
            Return listaModeloVenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads VendaPlanejParametro for one exact sale. The key includes the sale number, plan and
    ''' sale date as well as company, obra, month, product and contract. ORDER BY Num_vpp gives the
    ''' parameter order that MontaListaModeloVenda keeps in its list.
    ''' </summary>
    Private Function ConsultarVendaPlanejParametro(empresa As Short, obra As String, mes As Date, produto As Integer,
                                           contrato As Integer, nVenda As Integer, plano As String, dataVenda As Date) As VendaPlanejParametro
        Try
            Dim parametrosVenda As New VendaPlanejParametro
            Dim sql As New StringBuilder


            sql.Append($" SELECT Num_vpp, 
                                 NumParcela_vpp, 
                                 TipoPar_vpp, 
                                 DataInicio_vpp, 
                                 DataJuros_vpp, 
                                 DataReaj_vpp, 
                                 FixarData_vpp, 
                                 PorcTipoParc_vpp, 
                                 CodFreq_vpp, 
                                 PossuiReaj_vpp,  
                                 PorcJuros_vpp,
                                 AmortTipo_vpp, 
                                 CodIdx_vpp, 
                                 DtJurosComJuros_vpp, 
                                 DataSegJuros_vpp, 
                                 PorcSegJuros_vpp
                            FROM VendaPlanejParametro 
                           WHERE Empresa_vpp = {empresa}
                             AND Obra_vpp = '{Replace(obra, "'", "''")}'
                             AND Mes_vpp = {FormatarDataBD(mes)}
                             AND Prod_vpp = {produto}
                             AND Contrato_vpp = {contrato}
                             AND Nven_vpp = {nVenda}
                             AND Plano_vpp = '{Replace(plano, "'", "''")}'
                             AND DataVen_vpp = {FormatarDataBD(dataVenda)}
                           ORDER BY Num_vpp ")

            ' The result is loaded into the returned object. Callers read it through RowCount and
            ' GetDataSet.
            parametrosVenda.loadDefaultView(sql.ToString())
            Return parametrosVenda

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a relative decrement of the month's PlanVen quantity. Example: qtde = 2.5 produces
    ''' "qdade_plv - 2.5", with Str adding a leading space for positive values. If no PlanVen row
    ''' exists for the key, the UPDATE affects nothing.
    ''' </summary>
    Private Function MontaSqlAbaterQuantidadePlanVendaNoMes(mes As Date, produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short, qtde As Double) As String

        Try
            Return $"UPDATE PlanVen SET qdade_plv = qdade_plv - {Str(qtde)} 
                      WHERE Empresa_plv = {empresa}
                        And Obra_plv = '{Replace(obra, "'", "''")}'
                        And Prod_plv = {produto}
                        And Contrato_plv = {contrato}
                        And Mes_plv = {FormatarDataBD(mes)}"
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Monla update para atualizar plan ven
    ''' </summary>
    Private Function MontaSqlAtualizarQuantidadePlanVen(mes As Date, produto As Integer,
                                            contrato As Integer, obra As String, empresa As Short, qtde As Double) As String

        Try
            ' Unlike the decrement and transfer builders, this one overwrites qdade_plv with qtde
            ' instead of adjusting it. The result does not depend on the current value.
            Return $"UPDATE PlanVen 
                        SET qdade_plv =  {Str(qtde)} 
                      WHERE Empresa_plv = {empresa}
                        And Obra_plv = '{Replace(obra, "'", "''")}'
                        And Prod_plv = {produto}
                        And Contrato_plv = {contrato}
                        And Mes_plv = {FormatarDataBD(mes)}"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta update de retirada de quantidade da tabela planprod
    ''' </summary>
    ''' <returns>Retorna o UPDATE do acerto da tabela planprod</returns>
    Private Function MontaSqlAbaterQuantidadePlanProd(produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short, qtde As Double) As String
        Try
            ' Decreases the sold quantity QtdeVen_ppl of the product/contract, with no month
            ' condition.
            Return $" UPDATE PlanProd 
                         SET QtdeVen_ppl = QtdeVen_ppl - {Str(qtde)}
                       WHERE Empresa_ppl = {empresa}
                         AND Obra_ppl = '{Replace(obra, "'", "''")}'
                         AND Prod_ppl = {produto}
                         AND Contrato_ppl = {contrato}"
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function MontaSqlAbaterQuantidadePlanVenProd(produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short, qtde As Double, mesPv As Date, numVenda As Integer, dataVenda As Date, plano As String) As String
        Try
            ' Targets a single planned sale, identified by month, sale number, sale date and plan.
            ' It lowers both the planned quantity qdade_pv and the sold quantity QtdeVen_pv by the
            ' same amount. Example: qdade_pv 10 and QtdeVen_pv 4 with qtde 3 become 7 and 1.
            Return $" UPDATE PlanVenProd 
                         SET qdade_pv = qdade_pv -  {Str(qtde)} 
                            ,QtdeVen_pv = QtdeVen_pv - {Str(qtde)}
                       WHERE mes_pv = {FormatarDataBD(mesPv)}
                         AND prod_pv = {produto}
                         AND contrato_pv = {contrato}
                         AND NVen_pv = {numVenda}
                         AND DtVen_pv = {FormatarDataBD(dataVenda)}
                         AND Plano_pv = '{Replace(plano, "'", "''")}'
                         AND Empresa_pv = {empresa}
                         AND Obra_pv = '{Replace(obra, "'", "''")}'"
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Monla update para devolução de quantidade na planVen
    ''' </summary>
    Private Function MontaSqlTransferirQuantidadePlanVenda(mes As Date, produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short, qtde As Double) As String

        Try
            ' The additive counterpart of MontaSqlAbaterQuantidadePlanVendaNoMes. Queuing a
            ' decrement for one month and this increment for another moves qtde between the two
            ' PlanVen rows.
            Return $"UPDATE PlanVen SET qdade_plv = qdade_plv + {Str(qtde)} 
                      WHERE Empresa_plv = {empresa}
                        And Obra_plv = '{Replace(obra, "'", "''")}'
                        And Prod_plv = {produto}
                        And Contrato_plv = {contrato}
                        And Mes_plv = {FormatarDataBD(mes)}"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta incremento na planVenProd
    ''' </summary>
    Private Function MontaSqlIncrementarPlanVenProd(mes As Date, produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short, qtde As Double, numVenda As Integer, dtVenda As Date, plano As String) As String
        Try
            ' Raises only the planned quantity qdade_pv of the identified sale. QtdeVen_pv is not
            ' changed, so the sold quantity stays as it was.
            Return $"UPDATE PlanVenProd SET qdade_pv = qdade_pv + {Str(qtde)}
                      WHERE Empresa_pv = {empresa}
                        AND Obra_pv = '{Replace(obra, "'", "''")}'
                        AND mes_pv = {FormatarDataBD(mes)}
                        AND prod_pv = {produto}
                        AND contrato_pv = {contrato}
                        AND Plano_pv = '{Replace(plano, "'", "''")}'
                        AND NVen_pv = {numVenda}
                        AND DtVen_pv = {FormatarDataBD(dtVenda)}"
        Catch ex As Exception
            Throw
        End Try
    End Function


    Private Function MontaSqlIncrementarValorPlanRecProd(mes As Date, produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short, valor As Double, numVenda As Integer, dtVenda As Date, plano As String) As String
        Try
            ' Scales both installment values by the factor valor; it does not add to them.
            ' Example: valor 1.5 turns Valor_Pr 200 into 300. A valor of 0 zeroes every matching
            ' installment of the sale.
            Return $"UPDATE PlanRecProd 
                        SET Valor_Pr = [Valor_Pr] *  {Str(valor)} , 
                            ValorReaj_Pr = [valorreaj_Pr] * {Str(valor)}
                      WHERE Empresa_pr = {empresa}
                        AND Obra_pr = '{Replace(obra, "'", "''")}'
                        AND mes_pr = {FormatarDataBD(mes)}
                        AND prod_pr= {produto}
                        AND contrato_pr = {contrato}
                        AND Plano_pr= '{Replace(plano, "'", "''")}'
                        AND Venda_pr= {numVenda}
                        AND DtVen_Pr= {FormatarDataBD(dtVenda)}"
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Queues one INSERT per model in listaModeloVenda, each one prefixed with the same sale key.
    ''' An empty list queues nothing. Num_vpp comes from the model, so the models must carry
    ''' distinct numbers for the sale.
    ''' </summary>
    Private Sub MontaSqlInsertVendaPlanejParametro(empresa As Short, obra As String, mesP As Date,
                                                    produto As Integer, contrato As Integer, numVenda As Integer,
                                                    plano As String, dtVen As Date, listaModeloVenda As List(Of ModeloVendaPlanej), ByVal cmdSQL As ComandosSQLNoQuery)
        Dim SQL As String
        Dim Values As String

        Try
            ' The column list order must match the value order built below: the key part comes
            ' first, then the per-model part.
            SQL = "INSERT INTO VendaPlanejParametro  " &
                  " (Empresa_vpp, Obra_vpp, Mes_vpp, Prod_vpp, Contrato_vpp, " &
                  "   NVen_vpp, Plano_vpp, DataVen_vpp, Num_vpp, NumParcela_vpp, TipoPar_vpp, " &
                  "   DataInicio_vpp, DataJuros_vpp, DataReaj_vpp, FixarData_vpp, " &
                  "   PorcTipoParc_vpp, CodFreq_vpp, PossuiReaj_vpp, PorcJuros_vpp, " &
                  "   AmortTipo_vpp, CodIdx_vpp, DtJurosComJuros_vpp, DataSegJuros_vpp, PorcSegJuros_vpp) VALUES "

            ' This key prefix is built once and reused for every row. Only Values is rebuilt
            ' inside the loop.
            SQL = SQL & "( " & empresa
            SQL = SQL & ", '" & Replace(obra, "'", "''") & "'"
            SQL = SQL & ", " & FormatarDataBD(mesP)
            SQL = SQL & ", " & produto
            SQL = SQL & ", " & contrato
            SQL = SQL & ", " & numVenda
            SQL = SQL & ", '" & Replace(plano, "'", "''") & "'"
            SQL = SQL & ", " & FormatarDataBD(dtVen)

            For Each modeloVenda As ModeloVendaPlanej In listaModeloVenda

                Values = ", " & modeloVenda.numVpp
                Values = Values & ", " & modeloVenda.NumParcela
                Values = Values & ", '" & Replace(modeloVenda.Tipo, "'", "''") & "'"
                Values = Values & ", " & FormatarDataBD(modeloVenda.DataInicio)
                Values = Values & ", " & FormatarDataBD(modeloVenda.DataInicioPrimTaxJuros)
                Values = Values & ", " & FormatarDataBD(modeloVenda.DataReajuste)
                ' Any non-zero FixarDataInicio is stored as 1, so the column only ever receives 0
                ' or 1.
                Values = Values & ", " & If(modeloVenda.FixarDataInicio = 0, 0, 1)
                Values = Values & ", " & Str(modeloVenda.PorcentagemTipoParc)
                Values = Values & ", '" & Replace(modeloVenda.Frequencia, "'", "''") & "'"
                Values = Values & ", " & modeloVenda.PossuiCorrecao
                Values = Values & ", " & Str(modeloVenda.PorcPrimTaxaJuros)
                Values = Values & ", " & modeloVenda.Amortizacao
                Values = Values & ", '" & Replace(modeloVenda.IdxReajuste, "'", "''") & "'"
                Values = Values & ", " & modeloVenda.DtJurosComJuros
                ' The default Date value (midnight of 1 Jan 0001) stands for "no second interest
                ' date" and is written as NULL.
                Values = Values & ", " & If(modeloVenda.DataSegundaTaxJuros = #12:00:00 AM#, "NULL", FormatarDataBD(modeloVenda.DataSegundaTaxJuros))
                ' A zero second-interest percentage is written as NULL, so a stored 0 and an
                ' absent rate both read back as NULL.
                Values = Values & ", " & If(modeloVenda.PorcSegTaxaJuros = 0, "NULL", Str(modeloVenda.PorcSegTaxaJuros))
                Values = Values & ")"
                cmdSQL.AdicionarComando(SQL & Values)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues one PlanRecProd INSERT per installment in listaParcelasVp, all sharing the sale key.
    ''' Parcela_pr is taken from the position in the list, so the list order decides the installment
    ''' numbers.
    ''' </summary>
    Private Sub MontaSqlInsertPlanRecProd(empresa As Short, obra As String, mesP As Date, produto As Integer,
                                                   contrato As Integer, numVenda As Integer,
                                                   plano As String, dtVen As Date, listaParcelasVp As List(Of ParcelaVp), ByVal cmdSQL As ComandosSQLNoQuery)
        Dim SQL As String
        Dim Values As String


        Dim parcela As Integer

        Try
            SQL = "INSERT INTO PlanRecProd " _
                & "           (Empresa_pr, Obra_pr, mes_pr, prod_pr, contrato_pr, Venda_pr, Plano_pr, DtVen_pr, " _
                & "            Parcela_pr, Data_pr, TipoParc_pr,  Valor_pr, ValorReaj_pr) " _
                & "     VALUES "

            SQL = SQL & "( " & empresa
            SQL = SQL & ", '" & Replace(obra, "'", "''") & "'"
            SQL = SQL & ", " & FormatarDataBD(mesP)
            SQL = SQL & ", " & produto
            SQL = SQL & ", " & contrato
            SQL = SQL & ", " & numVenda
            SQL = SQL & ", '" & Replace(plano, "'", "''") & "'"
            SQL = SQL & ", " & FormatarDataBD(dtVen)

            ' Numbering starts at 1 for each call. A list of three installments gives Parcela_pr
            ' 1, 2 and 3.
            parcela = 1
            For Each itemParcela As ParcelaVp In listaParcelasVp
                Values = ", " & parcela
                Values = Values & ", " & FormatarDataBD(itemParcela.dataVencimento)
                Values = Values & ", '" & Replace(itemParcela.tipoParcela, "'", "''") & "'"
                ' Str writes the values with a period separator. For example, 1234.56 is written
                ' as " 1234.56" whatever the culture.
                Values = Values & ", " & Str(itemParcela.valorParcela)
                Values = Values & ", " & Str(itemParcela.valorReajustado)
                Values = Values & ")"
                cmdSQL.AdicionarComando(SQL & Values)
                parcela = parcela + 1
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Monta insert para PlanVen
    ''' </summary>
    Private Function MontaSqlInsertPlanVen(empresa As Integer, obra As String, mes As Date,
                                               produto As Integer, contrato As Integer, qtde As Double) As String
        Try
            ' Creates the month row with quantity qtde. dini_plv is mes and dfim_plv is one month
            ' later minus one day. Example: mes 1 Mar gives dfim 31 Mar. A mid-month date such as
            ' 15 Jan would give 14 Feb, so mes must be the first day of the month for the range to
            ' cover a calendar month.
            Return $"INSERT INTO PlanVen 
                                (Empresa_plv, 
                                 Obra_plv,
                                 mes_plv,
                                 prod_plv,
                                 contrato_plv,
                                 qdade_plv,
                                 dini_plv,
                                 dfim_plv) 
                          VALUES({empresa},
                                 '{Replace(obra, "'", "''")}',
                                 {FormatarDataBD(mes)},
                                 {produto},
                                 {contrato},
                                 {Str(qtde)},
                                 {FormatarDataBD(mes)},
                                 {FormatarDataBD(DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, mes)))} )"
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Monta insert de planvenprod
    ''' </summary>
    Private Function MontaSqlInsertPlanVenProd(empresa As Integer, obra As String, mes As Date,
                                               produto As Integer, contrato As Integer, numVenda As Integer,
                                               dtVenda As Date, plano As String, qtdeVendida As Double, preco As Double, usuario As String) As String
        Try
            ' Inserts a planned sale with QtdeVen_pv fixed at 0 and the registration date taken
            ' from the current clock. The row therefore meets the QtdeVen_pv = 0 condition of
            ' ConsultarPlanVenProdQtdeNaoVinculada until a sold quantity is added.
            Return $"INSERT INTO PlanVenProd 
                                (Empresa_pv, 
                                 Obra_pv,
                                 mes_pv,
                                 prod_pv,
                                 contrato_pv,
                                 NVen_pv,
                                 DtVen_pv,
                                 Plano_pv,
                                 qdade_pv,
                                 Preco_pv,
                                 QtdeVen_pv,
                                 UsrCad_pv,
                                 DataCad_pv) 
                         VALUES({empresa},
                                 '{Replace(obra, "'", "''")}',
                                 {FormatarDataBD(mes)},
                                 {produto},
                                 {contrato},
                                 {numVenda},
                                 {FormatarDataBD(dtVenda)},
                                 '{Replace(plano, "'", "''")}',
                                 {Str(qtdeVendida)},
                                 {Str(preco)},
                                 0,
                                 '{Replace(usuario, "'", "''")}',
                                 {FormatarDataBD(Date.Now)} )"
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Reports whether a PlanVen row exists for the month, product, contract, company and obra.
    ''' Only the presence of a row matters; the selected qdade_plv value is never read.
    ''' </summary>
    Private Function VerificaExistePlanVenNoMes(mes As Date, produto As Integer,
                                               contrato As Integer, obra As String, empresa As Short) As Boolean
        Try
            Dim SQL As New StringBuilder
            Dim RsPlanVen As New UAUADODB.Recordset
            Dim DAO As New Dados

            SQL.Append($"SELECT PlanVen.qdade_plv 
                           From PlanVen
                          Where mes_plv = {FormatarDataBD(mes)}
                            And prod_plv = {produto}
                            And contrato_plv = {contrato}
                            And Empresa_plv = {empresa}
                            And Obra_plv = '{Replace(obra, "'", "''")}'")

            RsPlanVen = DAO.LoadSqlRecordset(SQL.ToString())

            If RsPlanVen.EOF Then
                ' The integer 0 is converted to False and 1 to True to match the Boolean return
                ' type.
                Return 0
            Else
                Return 1
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
