Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports UAU.Reports.VO
Imports UAU.Reports.Services
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.CalculoParcelas.Services.Impl
Imports Talledex.UAU.CalculoParcelas.Services.Helpers
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Obras.Eventos
Imports Newtonsoft.Json.Linq
Imports UAU.Fiscal
Imports UAU.ContratosObras
Imports UAU.Reports
Imports UAUADODB

Partial Public Class GerFechamentoMes

#Region " Validar Fechamento "

    <ComVisible(False)>
    Public Function ValidarServicoPredecessoras(listServico As List(Of ServicoFechadoInfo), dadosObra As DadosObraFecharMes) As Boolean

        Try


            Dim repPred As New PlanTotal
            Dim compPred As New GerPlanTotal
            Dim validacaoPredecessora = String.Empty
            Dim msgErro As String = String.Empty
            Dim PossuiComposicao As Boolean
            Dim compBuscarComposicao As New GerComposicoes
            Dim sucessoValidacaoPred As Boolean = True
            ' Nothing is Date.MinValue, so no month has pending text before the first flagged
            ' service.
            Dim dataMesVoAux As Date = Nothing

            '-----------------------------------------------------------------------------
            '' Montar lista para buscar os serviços com predecessoras
            Dim setServicosComPredecessoras As New HashSet(Of String)
            Dim listaChaves As String = String.Empty

            ' With an empty list nothing is queried and the function returns True.
            If listServico.Count > 0 Then
                msgErro = "Não será possível realizar o fechamento do mês, pois existem serviços com predecessoras na obra." & vbCrLf &
                "Empresa : " & listServico(0).Empresa_sf & " - " & DescEmpresa & vbCrLf &
                "Obra    : " & listServico(0).Obra_sf & " - " & DescObra & vbCrLf


                ' Build one comma-separated list of distinct keys so that a single query covers
                ' every service. A service listed in several months is sent only once.
                listaChaves = String.Join(",", listServico.Select(
                                                  Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}",
                                                  x.Empresa_sf, x.Obra_sf,
                                                  x.Prod_sf, x.Contrato_sf,
                                                  x.Item_sf, x.Comp_sf)).Distinct())

                repPred = compPred.ConsultarPredecessoraServicoPorChaves(listaChaves)

                '' Montar uma 'chave' com os campos que utilizar para buscar
                '' e montar a chave de cada linha do listServico para comparar se consta
                While Not repPred.EOF
                    ' The key must use the same six fields in the same order as the request keys
                    ' and the comparison keys. Serv_plt is matched against Comp_sf, so a different
                    ' order means nothing matches.
                    listaChaves = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", repPred.Empresa_plt, repPred.Obra_plt,
                                                repPred.Prod_plt, repPred.Contrato_plt,
                                                repPred.Item_plt, repPred.Serv_plt)
                    If Not setServicosComPredecessoras.Contains(listaChaves) Then
                        setServicosComPredecessoras.Add(listaChaves)
                    End If
                    repPred.MoveNext()
                End While

                For Each servicoPred As ServicoFechadoInfo In (From x In listServico Order By x.MesVo_sf).ToList()
                    listaChaves = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", servicoPred.Empresa_sf,
                                                  servicoPred.Obra_sf,
                                                  servicoPred.Prod_sf,
                                                  servicoPred.Contrato_sf,
                                                  servicoPred.Item_sf,
                                                  servicoPred.Comp_sf)
                    If setServicosComPredecessoras.Contains(listaChaves) Then
                        sucessoValidacaoPred = False
                        '' faz a validacao para nao duplicar os avisos
                        If dataMesVoAux <> servicoPred.MesVo_sf AndAlso validacaoPredecessora <> "" Then
                            ''Exibir a validacao para o usuario
                            _EventosAcoesValue.onExecutarAcao(msgErro & validacaoPredecessora & "Exclua as predecessoras dos serviços e tente realizar o fechamento do mês novamente.")
                            AddLogFechamentoAutomatico(dadosObra, dataMesVoAux, 1, msgErro & validacaoPredecessora & "Exclua as predecessoras dos serviços e tente realizar o fechamento do mês novamente.", 1, False)
                            ' Clear the text once it has been sent so those services are not
                            ' listed again in a later notice.
                            validacaoPredecessora = ""
                        End If
                        ''Montar a lista de serviços com predecessoras
                        validacaoPredecessora &= "Serviço : " & servicoPred.Comp_sf & " - " & If(_DicDescComposicoes.ContainsKey(servicoPred.Comp_sf), _DicDescComposicoes(servicoPred.Comp_sf), String.Empty) & vbCrLf &
                        "Item PL : " & servicoPred.Item_sf & vbCrLf &
                        "Produto : " & servicoPred.Prod_sf & vbCrLf &
                        "Contrato: " & servicoPred.Contrato_sf & vbCrLf & vbCrLf

                        ' Recording the month only after the check means a notice for a month goes
                        ' out when the month changes (the last month after the loop), so a month
                        ' raises at most one user message and log entry. This depends on the list
                        ' being sorted by MesVo_sf so that services of the same month are adjacent.
                        dataMesVoAux = servicoPred.MesVo_sf
                    End If
                Next

                If validacaoPredecessora <> "" Then
                    ''Exibir a validacao para o usuario
                    _EventosAcoesValue.onExecutarAcao(msgErro & validacaoPredecessora & "Exclua as predecessoras dos serviços e tente realizar o fechamento do mês novamente.")
                    AddLogFechamentoAutomatico(dadosObra, dataMesVoAux, 1, msgErro & validacaoPredecessora & "Exclua as predecessoras dos serviços e tente realizar o fechamento do mês novamente.", 1, False)
                    validacaoPredecessora = ""
                End If


            End If

            ''se nao possuir serviços com predecessora retornar true
            Return sucessoValidacaoPred

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region " Transferir Serviços não Acompanhados pw4 para o próximo mês "

    ''' <summary>
    ''' 494723: Se o serviço fiou "não acompanhado" último mês, criar um serviço para o
    '''  próximo mês onde: a data inicial e data final será o Mês + 1 do serviço que não
    '''  foi acompanhado no mês de fechamento; O quantitativo será o mesmo do último mês
    '''  do acompanhamento existente; ele será incluído individualmente em todos os
    '''  níveis: item pl, insumo pl, serviço pl e estrutura pl.
    ''' </summary>
    Public Function TransferirServicoNaoAcompanhadoProximoMes(repServico As PlanServ, usuarioLogin As String) As Boolean
        Try

            Dim comp As New GerPlanejamento
            Dim rep As New PlanServ
            Dim repPw4 As New PlanServInfo
            Dim compPlanejamento As New GerPlanejamento
            Dim compPlanTotal As New GerPlanTotal
            Dim repEstrutura As New EstruturaPlan
            Dim repEstruturaPlanInfo As New EstruturaPlanInfo
            Dim qtdePl As Double = 0
            Dim dtAuxiliarPlanServ As String = ""
            Dim dataProximoMes As String = ""
            Dim compExec As New ComandosSQLNoQuery
            Dim contabilizarQtde As Boolean = False
            Dim projecao As New ProjecaoSI

            ' An empty recordset queues and executes nothing and still returns True.
            If repServico.RowCount > 0 Then

                '' Obtenho o Valor e o data + 1 para buscar e criar o serviço no próximo mês
                repServico.Filter = "Tipo_ept = 0"
                While Not repServico.EOF
                    ' Only rows with Tipo_ept = 0 are carried at the service level here. Rows with
                    ' any other Tipo_ept are carried at the structure level below.
                    dataProximoMes = DateAdd("M", 1, repServico.Mes_pls)

                    rep = compPlanejamento.ConsultarPlanServPorChave(repServico.Empresa_pls, repServico.Obra_pls, repServico.Contrato_pls, repServico.Prod_pls, repServico.Item_pls, dataProximoMes, repServico.Serv_pls)

                    If rep.RowCount > 0 Then
                        ' The carried quantity is the QtdePl column, not Qdade_pls. It is added to
                        ' what the next month already holds, for example 10 carried + 5 existing =
                        ' 15.
                        qtdePl = repServico.GetColumn("QtdePl") + rep.Qdade_pls

                        MontarInsertUpdatePlanServ(repServico.Empresa_pls, repServico.Obra_pls, repServico.Prod_pls, repServico.Contrato_pls, repServico.Item_pls, repServico.Serv_pls, dataProximoMes, qtdePl, "", "", True)
                    Else
                        ' A new row runs from dataProximoMes to one month later minus one day, so
                        ' it covers a single month.
                        dtAuxiliarPlanServ = DateAdd("d", -1, DateAdd("M", 1, CDate(dataProximoMes)))

                        MontarInsertUpdatePlanServ(repServico.Empresa_pls, repServico.Obra_pls, repServico.Prod_pls, repServico.Contrato_pls, repServico.Item_pls, repServico.Serv_pls, dataProximoMes, repServico.GetColumn("QtdePl"), dataProximoMes, dtAuxiliarPlanServ, False)

                    End If

                    repServico.MoveNext()
                End While

                ' Clear the filter so that the Tipo_ept <> 0 filter applied next is not combined
                ' with this one.
                repServico.Filter = "" ''Limpa Filtro

                ''EXECUTO A QUERY DEVIDO AS FUNÇÕES MontarInsertUpdate...
                compExec.ExecutarComandos("PlanServ", True, False)


                ''Obtendo o registro de estrutura plan
                repServico.Filter = "Tipo_ept <> 0"
                While Not repServico.EOF
                    dataProximoMes = DateAdd("M", 1, repServico.Mes_pls)

                    repEstrutura = compPlanTotal.ConsultarEstruturaPlanPorChave(repServico.Empresa_pls,
                                                                                repServico.Obra_pls,
                                                                                repServico.Prod_pls,
                                                                                repServico.Contrato_pls,
                                                                                repServico.Item_pls,
                                                                                repServico.Serv_pls,
                                                                                dataProximoMes,
                                                                                repServico.GetColumn("Sequencia"))

                    '' Obtenho o Valor e o data + 1 para buscar e criar o serviço no próximo mês
                    If repEstrutura.RowCount > 0 Then
                        ' When a structure row already exists, the carried quantity is added to
                        ' Qtde_ep. contabilizarQtde tells MontarInsertUpdateEstruturaPlan whether
                        ' a row exists.
                        qtdePl = repEstrutura.Qtde_ep + repServico.GetColumn("QtdePl")
                        contabilizarQtde = True
                    Else
                        qtdePl = repServico.GetColumn("QtdePl")
                        contabilizarQtde = False
                    End If

                    MontarInsertUpdateEstruturaPlan(repServico.Empresa_pls, repServico.Obra_pls, repServico.Prod_pls, repServico.Contrato_pls, repServico.Item_pls, repServico.Serv_pls, dataProximoMes, repServico.GetColumn("Sequencia"), qtdePl, usuarioLogin, contabilizarQtde)

                    repServico.MoveNext()

                End While
                repServico.Filter = "" ''Limpa Filtro

                ''EXECUTO A QUERY DEVIDO AS FUNÇÕES MontarInsertUpdate...
                compExec.ExecutarComandos("EstruturaPlan", True, False)


            End If

            ' True is returned whenever no exception occurs. Failures reach the caller only as
            ' exceptions.
            Return True
        Catch
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns the first day of every month from the month of inicio through fim, inclusive. For
    ''' example, inicio on day 15 of a month and fim two months later gives 3 dates. If fim falls
    ''' before the first day of inicio's month, the list is empty.
    ''' </summary>
    Private Function ObterListaMeses(inicio As Date, fim As Date) As List(Of Date)
        Dim listaMeses As New List(Of Date)
        Dim mes As New Date(inicio.Year, inicio.Month, 1)

        While mes <= fim
            listaMeses.Add(mes)
            mes = mes.AddMonths(1)
        End While

        Return listaMeses
    End Function

End Class
