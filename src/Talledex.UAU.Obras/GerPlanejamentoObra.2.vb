' Checks, for each disbursement row of a work's process, whether its projected-cost months are all
' closed, and if so updates that row's service plan. For each row the projected-cost list is
' checked month by month against closure records, positive values first and zero values after. A
' month that is not closed leaves the row untouched. Otherwise the next month after the last
' closure is fetched, and when the plan total ends after it, the service plan is updated and an
' input is created in it.
Imports Talledex.UAU.Comp.Planejamento
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports UAUADODB
Imports Talledex.UAU.Obras.ContratosObrasSenior

Partial Public Class GerPlanejamentoObra
#Region "Interface Publicas"
    Public Function ValidarCompInsParaEstornoDeCusto(empresa As Int16, obra As String, processo As Integer,
                                                     usuario As String) As Comp.ResultadoExecucao
        ' Sucesso is reassigned by every closure check and after each updated row, so the returned
        ' value reflects the last check made.
        Dim resultadoExecucao As New Comp.ResultadoExecucao
        Dim gerPlanObra As New Comp.GerPlanejamento
        Dim rs As UAUADODB.Recordset = Nothing
        Dim listCustoProjetadoOrigem As New List(Of EfetivarAprovacaoPlanejamento.CustoProjetado)
        Dim gerenciadorVolta As New Comp.GerVolta

        Try

            ' Each row of this recordset supplies both the projected-cost fields and the plan key
            ' fields, so all reads of a row happen before MoveNext.
            rs = gerPlanObra.EncontraDadosVwDesembolsoProcesso(empresa, obra, processo, 0)
            While Not rs.EOF
                Dim possuiDesembolso = False

                With rs
                    listCustoProjetadoOrigem = MontarListaCustoProjetado(.Fields)
                End With

                ' The first positive month that is not closed keeps the flag set and stops the check.
                ' With no positive rows the flag stays False and zero-value rows are checked next.
                For Each ln In listCustoProjetadoOrigem.FindAll(Function(c As EfetivarAprovacaoPlanejamento.CustoProjetado) c.Valor > 0)

                    possuiDesembolso = True
                    resultadoExecucao.Sucesso = gerenciadorVolta.VerificarRealizouFechamento(ln.Empresa, ln.Obra, ln.Mes.ToString("d"))
                    If resultadoExecucao.Sucesso Then possuiDesembolso = False Else Exit For

                Next

                ' Zero-value months are checked only when there are no positive months or every
                ' positive month was closed.
                If possuiDesembolso = False Then

                    For Each ln In listCustoProjetadoOrigem.FindAll(Function(c As EfetivarAprovacaoPlanejamento.CustoProjetado) c.Valor = 0)

                        possuiDesembolso = True
                        resultadoExecucao.Sucesso = gerenciadorVolta.VerificarRealizouFechamento(ln.Empresa, ln.Obra, ln.Mes.ToString("d"))
                        If resultadoExecucao.Sucesso Then possuiDesembolso = False Else Exit For

                    Next

                End If

                ' Reached only when no checked month was open; for example, two positive months
                ' that are both closed leave the flag False.
                If possuiDesembolso = False Then
                    Dim mesDateFechamento As Date = gerenciadorVolta.ConsultarProximoMesUltimoFechamento(empresa, obra).Value

                    Dim pl As Talledex.UAU.Comp.Planejamento
                    Dim efetivarAprovPl As New EfetivarAprovacaoPlanejamento(usuario, "R$")

                    ' Comparing with Nothing tests for the default Date value; in that case the
                    ' method returns at once and the remaining rows are not processed.
                    resultadoExecucao.Sucesso = System.DateTime.Compare(mesDateFechamento, Nothing) <> 0

                    If resultadoExecucao.Sucesso = False Then
                        Return resultadoExecucao
                    End If

                    Dim infoPLTotal As PlanTotalInfo
                    With rs
                        infoPLTotal = gerPlanObra.ConsultarPlanTotalPorChave(empresa, obra, .Fields("Item_cins").Value, .Fields("Comp_cins").Value, .Fields("Prod_cins").Value, .Fields("Contrato_cins").Value)
                    End With


                    ' A row is skipped when no plan total is found, when its end date is not a
                    ' valid date, or when it ends on or before the next month after the last
                    ' closure.
                    If infoPLTotal IsNot Nothing AndAlso IsDate(infoPLTotal.DataFim_plt) AndAlso infoPLTotal.DataFim_plt > mesDateFechamento Then

                        With rs
                            pl = MontarObjetoPlanejamento(.Fields)
                        End With
                        '' AQUI PRECISA ATUALIZAR O PLANEJAMENTO PARA A DATA DE FECHAMENTO COMPETENTE A ULTIMA SEM A EXISTENCIA DE DESEMBOLSO COM PRODUCAO
                        efetivarAprovPl.AtualizarServicoPL(pl, True)

                        gerPlanObra.CriarInsumoNoServicoPL(pl, usuario)

                        With rs
                            listCustoProjetadoOrigem = MontarListaCustoProjetado(.Fields)
                        End With
                        ' After the update, Sucesso is True only if the list rebuilt from the
                        ' current row still holds at least one zero-value month.
                        resultadoExecucao.Sucesso = listCustoProjetadoOrigem.FindAll(Function(c As EfetivarAprovacaoPlanejamento.CustoProjetado) c.Valor = 0).Count <> 0

                    End If

                End If

                rs.MoveNext()
            End While

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        Finally
            ' The recordset is closed on a normal return, on the early return and when an
            ' exception is rethrown.
            If rs IsNot Nothing Then rs.Close()
        End Try

    End Function
#End Region

#Region "Funções"

#End Region
End Class
