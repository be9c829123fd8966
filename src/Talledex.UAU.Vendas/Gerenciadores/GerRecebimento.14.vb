' Records how a received installment is split against process cost installments (table
' VincCustasParcProc), moves boleto fee amounts between installments (table TaxaBoleto), and
' recomputes the received values and percentages of a list of DTORecebimentoParcela.
' ProcessaParcVinculo fills the link table through GravarVincCustasParcProc, and the two lookup
' and delete methods read or clear those links by the same six-part installment key.
' AtualizaValorTaxaBoleto reads fees with BuscarDadosTaxaBol, trims one row with
' AtualizaDadosTaxaBol and inserts the moved fee with GravaTaxaBoleto.
' AtualizarParcelasComDescontoAcrescimo sets ValorLiquidoRecebido on each parcel, which
' AtualizaPorcRecParcela then reads to turn values into percentages.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores

Namespace Gerenciadores
Partial Public Class GerRecebimento

#Region "DebitosProcesso"

    ''' <summary>
    ''' Returns one row per linked process installment (company, obra, process, installment) with
    ''' the summed Valor_vcp of every link held by the given installment key. Text values have
    ''' single quotes doubled so an apostrophe in obra or tipoParc stays inside the SQL literal.
    ''' </summary>
    Public Function BuscaDadosParcCustaProcPgto(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, tipoParc As String, numParcGer As Integer) As UAUADODB.Recordset
        Dim ent As New SqlClientEntity()
        Dim sql As New StringBuilder()
        Dim rs As UAUADODB.Recordset

        Try
            With sql
                .Append(" SELECT EmpresaParcProc_vcp, ObraParcProc_vcp, NumProc_vcp, NumParcProc_vcp, SUM(Valor_vcp) AS Total ")
                .Append(" FROM VincCustasParcProc ")
                .Append(" WHERE EmpresaCus_vcp = " & empresa)
                .Append(String.Format(" AND ObraCus_vcp = '{0}'", Replace(obra, "'", "''")))
                .Append(" AND NumVendCus_vcp = " & numVenda)
                .Append(" AND NumParcCus_vcp = " & numParc)
                .Append(String.Format(" AND TipoParcCus_vcp = '{0}'", Replace(tipoParc, "'", "''")))
                .Append(" AND NumParcGerCus_vcp = " & numParcGer)
                .Append(" GROUP BY EmpresaParcProc_vcp, ObraParcProc_vcp, NumProc_vcp, NumParcProc_vcp")
            End With

            ' Runs as plain SQL text with no parameters; the recordset is handed to the caller as
            ' is.
            rs = ent.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Return rs
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes every link row for the installment key, using the same six filters as
    ''' BuscaDadosParcCustaProcPgto, so that query returns nothing for the key afterwards.
    ''' </summary>
    Public Sub ExcluiVincCustaProcPgto(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, tipoParc As String, numParcGer As Integer)
        Dim ent As New SqlClientEntity()
        Dim sql As New StringBuilder()

        Try
            With sql
                .Append(" DELETE VincCustasParcProc ")
                .Append(" WHERE EmpresaCus_vcp = " & empresa)
                .Append(String.Format(" AND ObraCus_vcp = '{0}'", Replace(obra, "'", "''")))
                .Append(" AND NumVendCus_vcp = " & numVenda)
                .Append(" AND NumParcCus_vcp = " & numParc)
                .Append(String.Format(" AND TipoParcCus_vcp = '{0}'", Replace(tipoParc, "'", "''")))
                .Append(" AND NumParcGerCus_vcp = " & numParcGer)
            End With

            ent.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks the old installment's fee rows in load order, keeping a running total until it reaches
    ''' or passes valorTaxa. If the total hits valorTaxa exactly nothing is written. Otherwise the
    ''' row where it passed is reduced and a new fee of valorTaxa is recorded on the new installment
    ''' key. Example: rows 3.00 and 5.00 with valorTaxa 6.00: after the second row soma is 8 &gt; 6,
    ''' so it steps back to 3, that row is cut by 3 to 2.00, and 6.00 is inserted on the new
    ''' installment.
    ''' </summary>
    Public Sub AtualizaValorTaxaBoleto(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer,
                                                tipoParc As String, numParcGer As Integer, numParcNew As Integer, numParcGerNew As Integer,
                                                valorTaxa As Double, usuarioLogado As String, novoTipoParc As String)
        Dim gerBoleto As New GerBoleto()
        Dim rsTaxa As New TaxaBoleto()
        Dim soma As Double = 0.0
        Dim achou As Boolean = False
        Try
            rsTaxa = BuscarDadosTaxaBol(empresa, obra, numVenda, numParc, tipoParc, numParcGer)

            While Not rsTaxa.DefaultView.EOF
                ' Rounding each partial sum to two places lets the exact-equality test below match
                ' amounts such as 0.10 + 0.20 = 0.30.
                soma = Math.Round(soma + Double.Parse(rsTaxa.DefaultView.Fields("ValTaxa_Txb").Value), 2)

                If soma > valorTaxa Then
                    soma = Math.Round(soma - Double.Parse(rsTaxa.DefaultView.Fields("ValTaxa_Txb").Value), 2)
                    Exit While
                ElseIf soma = valorTaxa Then
                    achou = True
                    Exit While
                End If
                rsTaxa.DefaultView.MoveNext()
            End While

            ' When the rows run out before reaching valorTaxa the cursor is at EOF, so no row is
            ' trimmed but the new fee is still inserted.
            If Not achou Then
                If Not rsTaxa.DefaultView.EOF Then
                    AtualizaDadosTaxaBol(rsTaxa.DefaultView.Fields("Empresa_Txb").Value,
                                        rsTaxa.DefaultView.Fields("ObraVen_Txb").Value,
                                        rsTaxa.DefaultView.Fields("NumVen_Txb").Value,
                                        rsTaxa.DefaultView.Fields("NumParcPrc_Txb").Value,
                                        rsTaxa.DefaultView.Fields("TipoPrc_Txb").Value,
                                        rsTaxa.DefaultView.Fields("NumParcGerPrc_Txb").Value,
                                        rsTaxa.DefaultView.Fields("NumTaxa_Txb").Value,
                                        valorTaxa, soma)
                End If

                ' Passing True makes GravaTaxaBoleto also run the receivable update for the new
                ' installment.
                GravaTaxaBoleto(empresa, obra, numVenda, numParcNew, novoTipoParc, numParcGerNew, String.Empty, String.Empty,
                                valorTaxa, usuarioLogado, True)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Runs two passes: pass 0 spreads valorPrincLanc over the processes and links it to the
    ''' original installment key, pass 1 spreads newParc and links it to the new key (numParcela,
    ''' newParcGer, novoTipoParc). Each process takes at most its remaining ValorTotal, in list
    ''' order. Example: processes of 100 and 50, valorPrincLanc 120, newParc 40: pass 0 links 100
    ''' and 20, leaving 30 on the second; pass 1 links 30 and leaves 10 unlinked.
    ''' </summary>
    Public Sub ProcessaParcVinculo(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer,
                                           tipoParc As String, numParcGer As Integer, processos As List(Of DTORecebimentoProcesso),
                                           newParc As Double, newParcGer As Integer, valorPrincLanc As Double, numParcela As Integer,
                                           usuarioLogado As String, novoTipoParc As String)

        Dim cont As Integer
        Dim valor As Double
        Dim vlLanc As Double

        Try
            For cont = 0 To 1
                Select Case cont
                    Case 0
                        valor = valorPrincLanc
                    Case Else
                        valor = newParc
                End Select

                For Each processo In processos
                    If valor <= 0 Then
                        Exit For
                    End If

                    ' Processes already used up, in this call or before, are skipped without a
                    ' link row.
                    If processo.ValorTotal > 0 Then
                        If valor > processo.ValorTotal Then
                            vlLanc = processo.ValorTotal
                        Else
                            vlLanc = valor
                        End If

                        ' cont tells the insert which installment key to write.
                        GravarVincCustasParcProc(empresa, obra, numVenda, numParc, tipoParc, numParcGer, numParcela, newParcGer, cont, vlLanc,
                                                    usuarioLogado, processo.Empresa, processo.Obra, processo.NumProcesso, processo.NumParcela, novoTipoParc)
                        valor = Math.Round(valor - vlLanc, 2)
                        ' ValorTotal is changed on the caller's DTOs, so the second pass sees only
                        ' what the first left, and the caller sees the remainders afterwards.
                        processo.ValorTotal = Math.Round(processo.ValorTotal - vlLanc, 2)
                    End If

                Next

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one link row whose Num_vcp comes from the control-number generator for this table.
    ''' </summary>
    Private Sub GravarVincCustasParcProc(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, tipoParc As String,
                                         numParcGer As Integer, newNumParcela As Integer, newNumParcGer As Integer,
                                         cont As Integer, valorVinc As Double, usuarioLogado As String,
                                         empresaProc As Integer, obraProc As String, numProc As Integer, numParcProc As Integer, novoTipoParc As String)
        Dim ent As New SqlClientEntity()
        Dim sql As New StringBuilder()
        Dim gerNum As New GerNumControl()

        Try
            Dim numControl As Double = gerNum.GeraNumControl("VincCustasParcProc", -1)

            With sql
                .Append(" INSERT INTO ")
                .Append(" VincCustasParcProc(Num_vcp, EmpresaCus_vcp, ObraCus_vcp, ")
                .Append(" NumVendCus_vcp, NumParcCus_vcp, TipoParcCus_vcp, ")
                .Append(" NumParcGerCus_vcp, EmpresaParcProc_vcp, ObraParcProc_vcp, ")
                .Append(" NumProc_vcp, NumParcProc_vcp, Valor_vcp,  ")
                .Append(" Origem_vcp, DataCad_vcp, UsrCad_vcp) ")
                .Append("  VALUES (")
                .Append(numControl & ", ")
                .Append(empresa & ", '")
                .Append(Replace(obra, "'", "''") & "', ")
                .Append(numVenda & ", ")
                ' IIf evaluates both branches, so both Replace calls run; only the chosen value is
                ' written.
                .Append(IIf(cont = 0, numParc, newNumParcela) & ", '")
                .Append(IIf(cont = 0, Replace(tipoParc, "'", "''"), Replace(novoTipoParc, "'", "''")) & "', ")
                .Append(IIf(cont = 0, numParcGer, newNumParcGer) & ", ")
                .Append(empresaProc & ", '")
                .Append(Replace(obraProc, "'", "''") & "', ")
                .Append(numProc & ", ")
                .Append(numParcProc & ", ")
                ' Str always writes a period as decimal separator (with a leading space for
                ' positives), so the value is a valid SQL numeric literal on any culture.
                .Append(Str(valorVinc) & ", ")
                .Append("3, '")
                ' Only the date part is stored; the time of day is dropped.
                .Append(Format(Now.Date, "MM/dd/yyyy") & "', '")
                .Append(Replace(usuarioLogado, "'", "''") & "' ")
                .Append("  ) ")
            End With

            ent.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the TaxaBoleto rows matching all six key fields combined with AND; callers walk the
    ''' result through DefaultView.
    ''' </summary>
    Public Function BuscarDadosTaxaBol(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer,
                                           tipoParc As String, numParcGer As Integer) As TaxaBoleto

        Dim rsTaxa As New TaxaBoleto()
        Try
            With rsTaxa
                .Where.Empresa_Txb.Value = empresa
                .Where.ObraVen_Txb.Value = obra
                .Where.NumVen_Txb.Value = numVenda
                .Where.NumParcPrc_Txb.Value = numParc
                .Where.TipoPrc_Txb.Value = tipoParc
                .Where.NumParcGerPrc_Txb.Value = numParcGer
                .Query.Load("AND")
            End With

            Return rsTaxa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Subtracts valorTaxa - soma from the stored fee, computed in SQL against the current value,
    ''' on the single row selected by NumTaxa_Txb along with the installment key. With soma 3 and
    ''' valorTaxa 6 the row loses 3.
    ''' </summary>
    Private Sub AtualizaDadosTaxaBol(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer,
                                           tipoParc As String, numParcGer As Integer, numTaxa As Integer,
                                           valorTaxa As Double, soma As Double)
        Try
            Dim rsTaxa As New TaxaBoleto()
            Dim sql As New StringBuilder()

            sql.Append(" UPDATE  TaxaBoleto SET ")
            sql.Append(String.Format(" ValTaxa_Txb = ValTaxa_Txb - {0}", Str(valorTaxa - soma)))
            sql.Append(String.Format(" WHERE  Empresa_Txb       = {0}", empresa))
            sql.Append(String.Format("    AND ObraVen_Txb       ='{0}' ", Replace(obra, "'", "''")))
            sql.Append(String.Format("    AND NumVen_Txb        = {0}", numVenda))
            sql.Append(String.Format("    AND NumParcPrc_Txb    = {0} ", numParc))
            sql.Append(String.Format("    AND NumParcGerPrc_Txb = {0}", numParcGer))
            sql.Append(String.Format("    AND TipoPrc_Txb       ='{0}' ", Replace(tipoParc, "'", "''")))
            sql.Append(String.Format("    AND NumTaxa_Txb       = {0}", numTaxa))
            sql.Append(";")

            rsTaxa.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when valorTaxa is zero or negative. Otherwise it inserts a fee row numbered by
    ''' RetornaNumeroTaxaBoleto for the company, obra and sale.
    ''' </summary>
    Public Sub GravaTaxaBoleto(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer,
                               tipoParc As String, numParcGer As Integer, banco As String, nossoNum As String,
                               valorTaxa As Double, usuarioLogado As String, Optional atualizaParcGer As Boolean = False)
        Try
            Dim rsTaxaInfo As New TaxaBoletoInfo
            Dim rsTaxa As New TaxaBoleto
            Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim sql As String
            If valorTaxa > 0 Then
                Dim numTaxa As Integer = gerBoleto.RetornaNumeroTaxaBoleto(CShort(empresa), obra, numVenda)

                With rsTaxaInfo
                    .Empresa_Txb = CShort(empresa)
                    .ObraVen_Txb = obra
                    .NumVen_Txb = numVenda
                    .NumParcPrc_Txb = numParc
                    .TipoPrc_Txb = tipoParc
                    .NumParcGerPrc_Txb = numParcGer

                    ' Empty banco or nossoNum leave those columns unset; a non-numeric value makes
                    ' CShort or CLng throw, and that exception is rethrown.
                    If Not String.IsNullOrEmpty(banco) Then
                        .Banco_Txb = CShort(banco)
                    End If

                    If Not String.IsNullOrEmpty(nossoNum) Then
                        .SeuNum_Txb = CLng(nossoNum)
                    End If

                    .NumTaxa_Txb = numTaxa
                    .ValTaxa_Txb = valorTaxa
                    .UsrCad_Txb = usuarioLogado
                    .DataCad_Txb = Now().Date
                    rsTaxa.Insert(rsTaxaInfo)
                End With

                ' Runs the SQL text returned by SomarValorTaxaBoletoContasReceber for the same
                ' installment and amount, after the insert.
                If atualizaParcGer Then
                    sql = gerBoleto.SomarValorTaxaBoletoContasReceber(empresa, obra, numVenda, numParc, numParcGer, tipoParc, valorTaxa)
                    rsTaxa.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For the three listed types each parcel's share of the summed ValorLiquidoRecebido is stored
    ''' as a percentage, so the shares total about 100: values 300 and 100 give 75 and 25. Other
    ''' types leave ValorPorcParc as it was.
    ''' </summary>
    Public Sub AtualizaPorcRecParcela(ByRef parcelas As List(Of DTORecebimentoParcela), tipoRecebimento As EnumeradoresVenda.TipoRecebimento, valorReceber As Double)
        Try

            Dim valorLiquidoRecebido As Double
            Select Case tipoRecebimento
                Case EnumeradoresVenda.TipoRecebimento.TotalParcelas, EnumeradoresVenda.TipoRecebimento.ParteParcelas, EnumeradoresVenda.TipoRecebimento.TotalResiduo
                    'calculando a soma dos valores líquidos a receber
                    valorLiquidoRecebido = Math.Round(parcelas.Sum(Function(p) p.ValorLiquidoRecebido), 2)
                    'percorrendo todas as parcelas e atualizando a porcentagem de recebimento com base no valor líquido a receber pela soma total
                    For Each parcela In parcelas
                        ' The ratio is rounded to 12 places before scaling, keeping 10 decimals in
                        ' the percentage.
                        parcela.ValorPorcParc = (Math.Round(parcela.ValorLiquidoRecebido / valorLiquidoRecebido, 12)) * 100
                    Next
                ' Here the divisor is the whole amount received, so parcel shares add up to less
                ' than 100 when part goes to residue: 300 and 100 with valorReceber 500 give 60
                ' and 20.
                Case EnumeradoresVenda.TipoRecebimento.TotalParcParteRes
                    'percorrendo todas as parcelas e atualizando a porcentagem de recebimento com base no valor recebido
                    For Each parcela In parcelas
                        parcela.ValorPorcParc = (Math.Round(parcela.ValorLiquidoRecebido / valorReceber, 12)) * 100
                    Next
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes ValorLiquidoRecebido for the three full-payment types, then spreads residue for
    ''' TotalParcParteRes. For ParteParcelas it only calls DistribuirParteParcela and recomputes
    ''' nothing here.
    ''' </summary>
    Public Sub AtualizarParcelasComDescontoAcrescimo(ByRef parcelas As List(Of DTORecebimentoParcela),
                                                     tipoRecebimento As EnumeradoresVenda.TipoRecebimento,
                                                     dataRecebimento As Date, valorReceber As Double)
        Try
            Select Case tipoRecebimento
                Case EnumeradoresVenda.TipoRecebimento.TotalParcelas, EnumeradoresVenda.TipoRecebimento.TotalResiduo, EnumeradoresVenda.TipoRecebimento.TotalParcParteRes
                    For Each parcela In parcelas

                        ' A positive conditional discount is subtracted after the main sum in both
                        ' branches.
                        Dim checkVldDescontoVenc As Boolean = If(parcela.ValorDescontoCondicional > 0, True, False)

                        If tipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalResiduo Then

                            ' Residue payments start from the amount already due, adjusted by the
                            ' additions and discounts entered.
                            parcela.ValorLiquidoRecebido = Math.Round(parcela.ValorLiquidoReceber + parcela.ValorAcrescimoLanc - parcela.ValorDescontoLanc, 2)

                            If checkVldDescontoVenc Then
                                parcela.ValorLiquidoRecebido = Math.Round(parcela.ValorLiquidoRecebido - parcela.ValorDescontoCondicional, 2)
                            End If

                        Else

                            ' Full payments are rebuilt from their parts; on a contract
                            ' anniversary the accumulated correction is added on top of the
                            ' correction entered.
                            parcela.ValorLiquidoRecebido = Math.Round(parcela.ValorPrincLanc + parcela.ValorJurosParcelaLanc +
                                                                      If(parcela.AniversarioContrato,
                                                                      parcela.ValorCorrecaoAcumulada + parcela.ValorCorrecaoLanc,
                                                                      parcela.ValorCorrecaoLanc) +
                                                                        parcela.ValorMultaLanc + parcela.ValorJurosAtrasoLanc +
                                                                        parcela.ValorCorrAtrasoLanc + parcela.ValorTaxaBolLanc + parcela.ValorAcrescimoLanc -
                                                                        parcela.ValorDescontoLanc - parcela.ValorDescontoImposto, 2)

                            If checkVldDescontoVenc Then

                                parcela.ValorLiquidoRecebido = Math.Round(parcela.ValorLiquidoRecebido - parcela.ValorDescontoCondicional, 2)
                            End If

                        End If

                    Next

                    ' Residue is spread only after every parcel's received value has been set.
                    If tipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcParteRes Then

                        DistribuirResiduo(parcelas, valorReceber)

                    End If
                Case EnumeradoresVenda.TipoRecebimento.ParteParcelas
                    DistribuirParteParcela(parcelas, valorReceber)
            End Select

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Spreads the part of valorReceber above the parcels' total due over their residues, in list
    ''' order, filling each residue in full before the next. This happens only when valorReceber
    ''' lies strictly between the total due and total due plus residues. Otherwise every
    ''' ValorResiduoLanc becomes 0 and the divisor is set to 1, so no division by zero occurs and
    ''' every percentage is 0.
    ''' </summary>
    Public Sub DistribuirResiduo(ByRef parcelas As List(Of DTORecebimentoParcela), valorReceber As Double)
        Try
            Dim somaResiduos As Double = Math.Round(parcelas.Sum(Function(p) p.ValorResiduo), 2)
            Dim somaValorLiquidoReceber As Double = Math.Round(parcelas.Sum(Function(p) p.ValorLiquidoReceber - p.ValorDescontoLanc + p.ValorAcrescimoLanc), 2)
            Dim residuoAReceber As Double
            Dim somaReceber As Double

            ' Example: total due 400, residues 30 and 20, valorReceber 420: 420 lies between 400
            ' and 450, so 20 goes to residue.
            If valorReceber > somaValorLiquidoReceber AndAlso valorReceber < Math.Round(somaValorLiquidoReceber + somaResiduos, 2) Then
                somaReceber = valorReceber
                residuoAReceber = Math.Round(valorReceber - somaValorLiquidoReceber, 2)
            Else
                somaReceber = 1
                residuoAReceber = 0
            End If

            For Each parcela In parcelas
                ' Continuing the example: 20 is less than 30, so the first parcel takes 20 and the
                ' rest is 0; the second gets 0.
                If residuoAReceber >= parcela.ValorResiduo Then
                    parcela.ValorResiduoLanc = parcela.ValorResiduo
                    residuoAReceber -= parcela.ValorResiduo
                Else
                    parcela.ValorResiduoLanc = residuoAReceber
                    residuoAReceber = 0
                End If
                ' The residue share is relative to the whole amount received: 20 / 420 gives about
                ' 4.7619 percent.
                parcela.PorcResiduoLancTotalPago = Math.Round(parcela.ValorResiduoLanc / somaReceber, 12) * 100
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
End Namespace
