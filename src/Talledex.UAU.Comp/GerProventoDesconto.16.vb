' Keeps a company's history of earning/deduction settings in step with its current allocation
' fields. GravarHistoricoProvDescEmpresaConfigGerais is the entry point: it checks whether any
' history of type 1 exists for the item and company, then calls the insert or the alter routine.
' The alter routine builds a new record with PreencherInfoHistoricoProvDescEmpConfigGerais and
' compares its allocation fields with stored records using
' SeNovoHistProvDescEmpDeAlocacaoDiferenteDoAnterior. Depending on that result, it rewrites or
' closes records, inserts a new one, and deletes later records with
' ExcluirHistoricoProvDescEmpresaIgualOuMaiorData. It also lists capacitação numbers that already
' have calculations, through a raw SQL query.
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.ValidacaoLayoutExportacaoBMD
Imports System.Math
Imports System.ServiceModel
Imports DocumentFormat.OpenXml
Imports System.Linq

Imports EnforcerBoundary = Talledex.UAU.Enforcers.Boundary

Partial Public Class GerProventoDesconto

#Region " NOVO POR CAUSA DO BUG 44317 - REVISÃO "

    ''' <summary>
    ''' Este método retorna os históricos de proventos e descontos da empresa 
    ''' que possuem eventos pendentes no ambiente de homologação.
    ''' </summary>
    ''' <returns>Object HistoricoProvDescEmp carregado</returns>
    Public Function ConsultarHistoricoEmpHomologacaoPorEmpresa(ByVal codigoEmpresa As Integer) _
       As Repositorio.HistoricoProvDescEmp
        Try
            ' Rows come back in this repository object, so callers read the result through it; an
            ' empty result is an object with no rows, not Nothing.
            Dim hist As New Repositorio.HistoricoProvDescEmp

            'BUG 45608
            Dim evtPendente As New Repositorio.EventoPendente

            ' The inner join keeps only history rows that have a matching row in the eSocial
            ' events view.
            hist.Joins.Add("VW_EventosESocial", DAL.JoinParameter.enumJoinType.InnerJoin)

            ' Links each history row to its event by company code and by the event sequence number
            ' stored in CodEvento_PDEmp.
            hist.Joins("VW_EventosESocial").CodEmp_PDEmp.JoinColumn = "CodEmp_evtp"
            hist.Joins("VW_EventosESocial").CodEvento_PDEmp.JoinColumn = "NumSeq_evtp"

            hist.Where.CodEmp_PDEmp.Value = codigoEmpresa
            ' Filters on history type 0; the configuration routines below work only with type 1.
            hist.Where.TipoHistorico_PDEmp.Value = 0

            ' evtPendente is never loaded; it only supplies a ready-made where parameter for the
            ' joined view's environment column.
            evtPendente.Where.TipoAmbiente_evtp.Value = Geral.Enumerador.enumTipoAmbiente.Homologacao
            ' Applies that parameter to the joined view, so only events in the homologation
            ' environment qualify.
            hist.Query.AddWhereParemeter("VW_EventosESocial", evtPendente.Where.TipoAmbiente_evtp)

            ' A single load runs the join and both filters together; the filled object is returned
            ' as is.
            hist.Query.Load()

            Return hist
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método retorna o HistoricoProvDescEmp para um determinado tipo de historico.
    ''' </summary>
    ''' <returns>Object HistoricoProvDescEmp carregado</returns>
    Public Function ConsultarHistProvDescEmpPorProvDescPorEmpresaETipoHistorico(ByVal codigoProvDesc As Integer, ByVal codigoEmpresa As Integer, _
                        ByVal tipoHistorico As Byte) As Repositorio.HistoricoProvDescEmp
        Try
            Dim hist As New Repositorio.HistoricoProvDescEmp

            ' All three filters are equalities, so the result holds every history row of the given
            ' type for this item and company, possibly none.
            hist.Where.CodProvDesc_PDEmp.Value = codigoProvDesc
            hist.Where.CodEmp_PDEmp.Value = codigoEmpresa
            hist.Where.TipoHistorico_PDEmp.Value = tipoHistorico

            ' Callers use RowCount on the result; GravarHistoricoProvDescEmpresaConfigGerais
            ' treats zero rows as "no history yet".
            hist.Query.Load()

            Return hist
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os dados de HistoricoProvDescEmpInfo preenchido.
    ''' </summary>
    ''' <param name="proventoDesconto">Objeto do tipo ProvDescEmpInfo usado para preencher o histórico </param>
    ''' <param name="acaoEvento">Ação que está acontecendo alteração ou inclusão </param>
    ''' <param name="dataInicio">Data de inicio para o historico</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema</param>
    ''' <remarks>
    ''' </remarks>
    Private Function PreencherInfoHistoricoProvDescEmpConfigGerais(ByVal proventoDesconto As ProvDescEmpInfo, ByVal acaoEvento As Byte, ByVal dataInicio As Date,
                                                        ByVal usuarioLogado As String) As HistoricoProvDescEmpInfo
        Try
            ' When proventoDesconto is Nothing this empty object is returned unchanged, so callers
            ' still get a non-Nothing record with no copied fields.
            Dim historicoProventoDesconto As New Repositorio.HistoricoProvDescEmpInfo

            If proventoDesconto IsNot Nothing Then
                ' The copy supplies the item's current values, including the allocation fields the
                ' comparison routine reads later.
                historicoProventoDesconto = Me.CopiaProvDescEmpParaHistoricoProvDescEmp(proventoDesconto)
                historicoProventoDesconto.Acao_PDEmp = acaoEvento

                'BUG 45608
                historicoProventoDesconto.SetColumnNull(historicoProventoDesconto.ColumnNames.CodEvento_PDEmp)

                ' dataInicio is the open payroll month, so every new record starts in that month.
                historicoProventoDesconto.DataInicio_PDEmp = dataInicio

                ' A new record is open-ended; the alter routine sets DataTermino only on an older
                ' record when it closes it.
                historicoProventoDesconto.SetColumnNull(historicoProventoDesconto.ColumnNames.DataTermino_PDEmp)

                historicoProventoDesconto.TipoHistorico_PDEmp = HistoricoProvDescEmp.TipoHistoricoEnum.ProvDescEmpresa

                ' The creation stamp is set here, but the alter routine overwrites DataCad/UsrCad
                ' with those of the record it replaces.
                historicoProventoDesconto.DataCad_PDEmp = Date.Now
                historicoProventoDesconto.UsrCad_PDEmp = usuarioLogado

                ' Alteration fields start null and are filled only when an existing record is
                ' rewritten.
                historicoProventoDesconto.SetColumnNull(historicoProventoDesconto.ColumnNames.DataAlt_PDEmp)
                historicoProventoDesconto.SetColumnNull(historicoProventoDesconto.ColumnNames.UsrAlt_PDEmp)
            End If

            Return historicoProventoDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insere o histórico de configurações gerais do provento/desconto da empresa.
    ''' </summary>
    ''' <param name="proventoDesconto">Objeto do tipo ProvDescEmpInfo com os dados do provento/desconto </param>
    ''' <param name="mesAberto">Mês aberto, usado como data de inicio do historico</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema</param>
    Private Function InserirHistoricoProvDescEmpConfigGerais(ByVal proventoDesconto As ProvDescEmpInfo, ByVal mesAberto As Date,
                                                        ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim historicoProventoDesconto As New Repositorio.HistoricoProvDescEmpInfo
            ' Starts as failure and becomes success only if no exception occurs before the end.
            resultado.Sucesso = False

            ' With a null Alocacao_PDEmp nothing is inserted, yet the method still reports
            ' success.
            If Not proventoDesconto.IsColumnNull(proventoDesconto.ColumnNames.Alocacao_PDEmp) Then
                ' Action code 1 is passed here, while the alter routine passes 2.
                historicoProventoDesconto = Me.PreencherInfoHistoricoProvDescEmpConfigGerais(proventoDesconto, 1, mesAberto, usuarioLogado)

                Using historico As New Repositorio.HistoricoProvDescEmp
                    historico.Insert(historicoProventoDesconto)
                End Using
            End If

            ' Any database error is rethrown, so reaching this line means the insert, if any, went
            ' through.
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera o histórico de configurações gerais do provento/desconto da empresa.
    ''' </summary>
    ''' <param name="proventoDesconto">Objeto do tipo ProvDescEmpInfo com os dados do provento/desconto </param>
    ''' <param name="mesAberto">Mês aberto da folha</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema</param>
    Private Function AlterarHistoricoProvDescEmpConfigGerais(ByVal proventoDesconto As ProvDescEmpInfo, ByVal mesAberto As Date,
                                                        ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            ' These placeholders are all replaced by the lookups below, which may set them to
            ' Nothing.
            Dim novoHistorico As New Repositorio.HistoricoProvDescEmpInfo
            Dim historicoAnterior As New Repositorio.HistoricoProvDescEmpInfo
            Dim historicoMesAberto As New Repositorio.HistoricoProvDescEmpInfo
            Dim ultimoHistorico As New Repositorio.HistoricoProvDescEmpInfo
            ' Holds the comma-separated capacitação list; it is returned in CampoValidado on the
            ' success path at the end.
            Dim capacitacoes As String = ""
            resultado.Sucesso = False

            ' The new record starts in mesAberto with action code 2.
            novoHistorico = Me.PreencherInfoHistoricoProvDescEmpConfigGerais(proventoDesconto, 2, mesAberto, usuarioLogado)

            ' Record tied to the open month itself, or Nothing; its presence chooses between the
            ' two main branches below.
            historicoMesAberto = ConsultarUltimoHistoricoProvDescEmpresaPorDataInicio(proventoDesconto.CodProvDesc_PDEmp.ToString, proventoDesconto.CodEmp_PDEmp, 1, mesAberto)
            ' The most recent type-1 record; it is used only when comparing against the open
            ' month's record.
            ultimoHistorico = ConsultarUltimoHistoricoProvDescEmp(proventoDesconto.CodProvDesc_PDEmp.ToString, proventoDesconto.CodEmp_PDEmp, 1)

            Dim resultadoComparacao As Integer

            If novoHistorico IsNot Nothing Then
                ' Passing 0 as numCapacitacao selects the query form that matches CodRubrica as
                ' "item-company" only.
                capacitacoes = RetornarNumCapFuncionariosComCalculoPorEvento(novoHistorico.CodProvDesc_PDEmp, novoHistorico.DataInicio_PDEmp, novoHistorico.CodEmp_PDEmp, 0)
                ' For example, a list "4,7" becomes "capacitacoes4,7"; an empty list stays empty.
                capacitacoes = CStr(IIf(capacitacoes.Length > 0, "capacitacoes" & capacitacoes, ""))

                If historicoMesAberto IsNot Nothing Then
                    ' Result 1 means the new values match both the open month's record and the
                    ' latest one; 2 means they match the open month's record only; 3 means they
                    ' differ.
                    resultadoComparacao = SeNovoHistProvDescEmpDeAlocacaoDiferenteDoAnterior(novoHistorico, historicoMesAberto, ultimoHistorico)

                    ' Nothing to change, so the method returns success without touching the
                    ' database or setting CampoValidado.
                    If resultadoComparacao = 1 Then
                        resultado.Sucesso = True
                        Return resultado
                    End If

                    ' Equal to the open month but not to the latest record: this is reported as a
                    ' failure with a message, and no record is written.
                    If resultadoComparacao = 2 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Os novos valores dos campos de alocação são iguais aos valores do histórico do mês aberto. ")
                        capacitacoes = ""
                        Return resultado
                    End If

                    ' Looks for the record in effect before the open month, so the change can be
                    ' merged into it or follow it.
                    historicoAnterior = ConsultarUltimoHistoricoProvDescEmpresaAnteriorDataInicio(proventoDesconto.CodProvDesc_PDEmp.ToString, proventoDesconto.CodEmp_PDEmp, 1, mesAberto)

                    If historicoAnterior IsNot Nothing Then
                        ' Here a result of 2 means the new values equal the previous period's
                        ' values, so the open month's separate record is no longer needed.
                        If SeNovoHistProvDescEmpDeAlocacaoDiferenteDoAnterior(novoHistorico, historicoAnterior) = 2 Then
                            ' The previous record is rewritten in place: it keeps its number,
                            ' start and creation stamp, and becomes open-ended again.
                            novoHistorico.Num_PDEmp = historicoAnterior.Num_PDEmp
                            novoHistorico.DataInicio_PDEmp = historicoAnterior.DataInicio_PDEmp
                            novoHistorico.SetColumnNull(novoHistorico.ColumnNames.DataTermino_PDEmp)
                            novoHistorico.DataCad_PDEmp = historicoAnterior.DataCad_PDEmp
                            novoHistorico.UsrCad_PDEmp = historicoAnterior.UsrCad_PDEmp
                            novoHistorico.DataAlt_PDEmp = Date.Now
                            novoHistorico.UsrAlt_PDEmp = usuarioLogado

                            Using historico As New Repositorio.HistoricoProvDescEmp
                                historico.Alter(novoHistorico)
                            End Using

                            ' If the previous record starts in month M, this deletes every type-1
                            ' record from M+1 onward, which removes the open month's record and
                            ' any later ones.
                            resultado = ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(novoHistorico.CodEmp_PDEmp, CStr(novoHistorico.CodProvDesc_PDEmp), 1, DateAdd("M", 1, novoHistorico.DataInicio_PDEmp))
                        Else
                            ' The values differ, so the previous period is closed one month before
                            ' the open month, leaving no gap before the open month's record.
                            historicoAnterior.DataTermino_PDEmp = DateAdd("M", -1, mesAberto)
                            historicoAnterior.DataAlt_PDEmp = Date.Now
                            historicoAnterior.UsrAlt_PDEmp = usuarioLogado

                            Using historico As New Repositorio.HistoricoProvDescEmp
                                historico.Alter(historicoAnterior)
                            End Using

                            ' The open month's record is rewritten with the new values, keeping
                            ' its number and creation stamp; its start stays mesAberto.
                            novoHistorico.Num_PDEmp = historicoMesAberto.Num_PDEmp
                            novoHistorico.SetColumnNull(novoHistorico.ColumnNames.DataTermino_PDEmp)
                            novoHistorico.DataCad_PDEmp = historicoMesAberto.DataCad_PDEmp
                            novoHistorico.UsrCad_PDEmp = historicoMesAberto.UsrCad_PDEmp
                            novoHistorico.DataAlt_PDEmp = Date.Now
                            novoHistorico.UsrAlt_PDEmp = usuarioLogado

                            Using historico As New Repositorio.HistoricoProvDescEmp
                                historico.Alter(novoHistorico)
                            End Using

                            ' Deletes records from the month after mesAberto onward, so the
                            ' rewritten record is the last one.
                            resultado = ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(novoHistorico.CodEmp_PDEmp, CStr(novoHistorico.CodProvDesc_PDEmp), 1, DateAdd("M", 1, novoHistorico.DataInicio_PDEmp))
                        End If
                    Else
                        ' With no earlier record, the open month's record is simply rewritten with
                        ' the new values.
                        novoHistorico.Num_PDEmp = historicoMesAberto.Num_PDEmp
                        novoHistorico.SetColumnNull(novoHistorico.ColumnNames.DataTermino_PDEmp)
                        novoHistorico.DataCad_PDEmp = historicoMesAberto.DataCad_PDEmp
                        novoHistorico.UsrCad_PDEmp = historicoMesAberto.UsrCad_PDEmp
                        novoHistorico.DataAlt_PDEmp = Date.Now
                        novoHistorico.UsrAlt_PDEmp = usuarioLogado

                        Using historico As New Repositorio.HistoricoProvDescEmp
                            historico.Alter(novoHistorico)
                        End Using

                        ' Same cleanup as above: records starting after the open month are
                        ' removed.
                        resultado = ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(novoHistorico.CodEmp_PDEmp, CStr(novoHistorico.CodProvDesc_PDEmp), 1, DateAdd("M", 1, novoHistorico.DataInicio_PDEmp))
                    End If
                Else
                    ' No record for the open month exists, so the new values are compared only
                    ' with the previous period.
                    historicoAnterior = ConsultarUltimoHistoricoProvDescEmpresaAnteriorDataInicio(proventoDesconto.CodProvDesc_PDEmp.ToString, proventoDesconto.CodEmp_PDEmp, 1, mesAberto)

                    If historicoAnterior IsNot Nothing Then
                        ' The previous record is passed both as the previous and as the latest
                        ' record, so equal allocation fields yield 1.
                        resultadoComparacao = SeNovoHistProvDescEmpDeAlocacaoDiferenteDoAnterior(novoHistorico, historicoAnterior, historicoAnterior)

                        ' Values already match the previous period: success with no write.
                        If resultadoComparacao = 1 Then
                            resultado.Sucesso = True
                            Return resultado
                        End If

                        If resultadoComparacao = 2 Then
                            novoHistorico.Num_PDEmp = historicoAnterior.Num_PDEmp
                            novoHistorico.DataInicio_PDEmp = historicoAnterior.DataInicio_PDEmp
                            novoHistorico.SetColumnNull(novoHistorico.ColumnNames.DataTermino_PDEmp)
                            novoHistorico.DataCad_PDEmp = historicoAnterior.DataCad_PDEmp
                            novoHistorico.UsrCad_PDEmp = historicoAnterior.UsrCad_PDEmp
                            novoHistorico.DataAlt_PDEmp = Date.Now
                            novoHistorico.UsrAlt_PDEmp = usuarioLogado

                            Using historico As New Repositorio.HistoricoProvDescEmp
                                historico.Alter(novoHistorico)
                            End Using

                            resultado = ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(novoHistorico.CodEmp_PDEmp, CStr(novoHistorico.CodProvDesc_PDEmp), 1, DateAdd("M", 1, novoHistorico.DataInicio_PDEmp))
                        Else
                            ' The values differ: the previous period is closed at the month before
                            ' mesAberto, and a new record will start at mesAberto.
                            historicoAnterior.DataTermino_PDEmp = DateAdd("M", -1, mesAberto)
                            historicoAnterior.DataAlt_PDEmp = Date.Now
                            historicoAnterior.UsrAlt_PDEmp = usuarioLogado

                            Using historico As New Repositorio.HistoricoProvDescEmp
                                historico.Alter(historicoAnterior)
                            End Using

                            ' The cutoff here is the new record's own start, so any record
                            ' starting at or after mesAberto is cleared before the insert.
                            resultado = ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(novoHistorico.CodEmp_PDEmp, CStr(novoHistorico.CodProvDesc_PDEmp), 1, novoHistorico.DataInicio_PDEmp)

                            Using historico As New Repositorio.HistoricoProvDescEmp
                                ' Inserted after the delete; reversing the order would delete the
                                ' new record too.
                                historico.Insert(novoHistorico)
                            End Using
                        End If
                    Else
                        ' No earlier history before mesAberto: clear from mesAberto onward, then
                        ' insert the new record as the only one from that month on.
                        resultado = ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(novoHistorico.CodEmp_PDEmp, CStr(novoHistorico.CodProvDesc_PDEmp), 1, novoHistorico.DataInicio_PDEmp)

                        Using historico As New Repositorio.HistoricoProvDescEmp
                            historico.Insert(novoHistorico)
                        End Using
                    End If
                End If
            End If

            ' Success is forced here, overriding whatever Sucesso the deletion calls returned.
            resultado.Sucesso = True
            ' The capacitação list goes back to the caller through CampoValidado.
            resultado.CampoValidado = capacitacoes

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava o histórico de configurações gerais do provento/desconto da empresa, 
    ''' alterando quando já existir histórico ou inserindo quando não existir.
    ''' </summary>
    ''' <param name="proventoDesconto">Objeto do tipo ProvDescEmpInfo com os dados do provento/desconto </param>
    ''' <param name="mesAberto">Mês aberto da folha</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema</param>
    Private Function GravarHistoricoProvDescEmpresaConfigGerais(ByVal proventoDesconto As ProvDescEmpInfo, ByVal mesAberto As Date,
                                                        ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            ' The returned object is always replaced by one of the two calls below; this default
            ' only covers the assignment order.
            resultado.Sucesso = False

            ' Any type-1 row for this item and company selects the alter path; with none, the
            ' insert path runs.
            If Me.ConsultarHistProvDescEmpPorProvDescPorEmpresaETipoHistorico(proventoDesconto.CodProvDesc_PDEmp, proventoDesconto.CodEmp_PDEmp, 1).RowCount > 0 Then
                resultado = Me.AlterarHistoricoProvDescEmpConfigGerais(proventoDesconto, mesAberto, usuarioLogado)
            Else
                resultado = Me.InserirHistoricoProvDescEmpConfigGerais(proventoDesconto, mesAberto, usuarioLogado)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Compara os campos de alocação do novo histórico com os do histórico anterior.
    ''' </summary>
    ''' <param name="NovoHistProvDesc">Objeto HistoricoProvDescEmpInfo, utilizado para informar a diferença, CodEmp e CodProvDesc foram atribuidos obrigatoriamente </param>
    ''' <param name="AnteriorHistProvDesc">Objeto HistoricoProvDescEmpInfo, utilizado para informar a diferença, CodEmp e CodProvDesc foram atribuidos obrigatoriamente </param>
    ''' <param name="InfoUltimoHistoricoProvDescEmp">Objeto HistoricoProvDescEmpInfo, utilizado para informar o ultimo historico da empresa </param>
    Private Function SeNovoHistProvDescEmpDeAlocacaoDiferenteDoAnterior(ByVal NovoHistProvDesc As HistoricoProvDescEmpInfo,
                                                         ByVal AnteriorHistProvDesc As HistoricoProvDescEmpInfo,
                           Optional ByVal InfoUltimoHistoricoProvDescEmp As HistoricoProvDescEmpInfo = Nothing) As Integer
        '1 caso seja igual ao anterior e ao ultimo historico
        '2 caso seja igual ao anterior
        '3 diferente

        Try
            ' Null columns are mapped to -1, so null and level 0 stay distinct in the comparisons.
            Dim AlocacaoPD As Integer
            Dim AlocacaoDiasTrabDescPD As Integer

            'estou usando -1 pois 0 também quer dizer alocação nivel 0
            If NovoHistProvDesc.IsColumnNull(NovoHistProvDesc.ColumnNames.Alocacao_PDEmp) Then
                AlocacaoPD = -1
            Else
                AlocacaoPD = NovoHistProvDesc.Alocacao_PDEmp
            End If

            If NovoHistProvDesc.IsColumnNull(NovoHistProvDesc.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                AlocacaoDiasTrabDescPD = -1
            Else
                AlocacaoDiasTrabDescPD = NovoHistProvDesc.AlocacaoDiasTrabDesc_PDEmp
            End If

            Dim AlocacaoPDAnterior As Integer
            Dim AlocacaoDiasTrabDescPDAnterior As Integer

            If AnteriorHistProvDesc.IsColumnNull(AnteriorHistProvDesc.ColumnNames.Alocacao_PDEmp) Then
                AlocacaoPDAnterior = -1
            Else
                AlocacaoPDAnterior = AnteriorHistProvDesc.Alocacao_PDEmp
            End If

            If AnteriorHistProvDesc.IsColumnNull(AnteriorHistProvDesc.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                AlocacaoDiasTrabDescPDAnterior = -1
            Else
                AlocacaoDiasTrabDescPDAnterior = AnteriorHistProvDesc.AlocacaoDiasTrabDesc_PDEmp
            End If

            ' The three-way test runs only when a latest record is supplied; without it the result
            ' is only 2 or 3.
            If Not IsNothing(InfoUltimoHistoricoProvDescEmp) Then
                Dim AlocacaoPDUltimoHist As Integer
                Dim AlocacaoDiasTrabDescUltimoHist As Integer

                If InfoUltimoHistoricoProvDescEmp.IsColumnNull(InfoUltimoHistoricoProvDescEmp.ColumnNames.Alocacao_PDEmp) Then
                    AlocacaoPDUltimoHist = -1
                Else
                    AlocacaoPDUltimoHist = InfoUltimoHistoricoProvDescEmp.Alocacao_PDEmp
                End If

                If InfoUltimoHistoricoProvDescEmp.IsColumnNull(InfoUltimoHistoricoProvDescEmp.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                    AlocacaoDiasTrabDescUltimoHist = -1
                Else
                    AlocacaoDiasTrabDescUltimoHist = InfoUltimoHistoricoProvDescEmp.AlocacaoDiasTrabDesc_PDEmp
                End If

                ' Example: new (2,-1), previous (2,-1), latest (3,-1) fails here because the
                ' latest differs, and the check below returns 2.
                If AlocacaoPDAnterior.Equals(AlocacaoPD) And AlocacaoPDAnterior.Equals(AlocacaoPDUltimoHist) And _
                            AlocacaoDiasTrabDescPDAnterior.Equals(AlocacaoDiasTrabDescPD) And AlocacaoDiasTrabDescPDAnterior.Equals(AlocacaoDiasTrabDescUltimoHist) Then
                    Return 1
                End If
            End If

            ' Both allocation fields must match; one difference gives 3, for example new (2,5)
            ' against previous (2,-1).
            If AlocacaoPDAnterior.Equals(AlocacaoPD) And AlocacaoDiasTrabDescPDAnterior.Equals(AlocacaoDiasTrabDescPD) Then
                Return 2
            Else
                Return 3
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os números de capacitação, separados por vírgula, que possuem cálculo para o evento informado.
    ''' </summary>
    ''' <param name="codigoProvDesc">Valor inteiro que identifica univocamente o reg. </param>
    ''' <param name="dataFolha">Data de folha para comparação</param>
    ''' <param name="empresa">Código da empresa </param>
    ''' <param name="numCapacitacao">Essa flag é utilizado apenas para a tela de programação de recibo férias e só deve ser preenchido com zero no caso de empresas sem capacitação, pois quando o sistema identificar que a empresa tem capacitação todas as verbas serão geradas com o número da capacitação, quando não for tela de programação usar zero para não alterar o funcionamento esperado do método</param>
    Public Function RetornarNumCapFuncionariosComCalculoPorEvento(ByVal codigoProvDesc As Integer,
                                                               ByVal dataFolha As Date,
                                                               ByVal empresa As Integer,
                                                               ByVal numCapacitacao As Integer) As String

        ' The query is assembled as text with values concatenated in, then run through PrdSrv.
        Dim sqlSelect As New StringBuilder
        Dim lbdRecordset As UAUADODB.Recordset
        Dim prdSrv As New PrdSrv
        Try
            With sqlSelect
                ' Selects only NumCapRh, the value collected into the returned list.
                .AppendLine("SELECT NumCapRh ")
                .AppendLine("FROM  VwRubricasTotal")
                ' Example: codigoProvDesc 10 and empresa 3 give the filters CodProvDesc = 10,
                ' empresa = 3 and, without capacitação, CodRubrica = '10-3'.
                .AppendLine("WHERE CodProvDesc = " & codigoProvDesc)
                ' Only payroll months from dataFolha onward count, so earlier calculations do not
                ' appear in the list.
                .AppendLine("AND   MesFolha >= " & FormatarDataBD(dataFolha, False))
                .AppendLine("AND   empresa = " & empresa)

                ' A positive numCapacitacao narrows the query to that capacitação and to a
                ' CodRubrica of the form item-company-capacitação.
                If numCapacitacao > 0 Then
                    .Append("AND   NumCapRh = " & numCapacitacao)

                    .Append("AND   CodRubrica = '" & codigoProvDesc & "-" & empresa & "-" & numCapacitacao & "'")
                Else
                    ' Zero or a negative value uses the two-part CodRubrica item-company.
                    .Append("AND   CodRubrica = '" & codigoProvDesc & "-" & empresa & "'")
                End If
            End With

            ' Stays empty when nothing matches, which callers read as "no calculations".
            Dim strNumCapFunc As String = ""

            lbdRecordset = prdSrv.LoadSqlRecordset(sqlSelect.ToString)

            'Verifica se ouve resultado
            If lbdRecordset.RecordCount > 0 Then
                ' Each row adds its NumCapRh followed by a comma, in the order the recordset
                ' returns them; duplicates are kept.
                While Not lbdRecordset.EOF
                    strNumCapFunc = strNumCapFunc & lbdRecordset.Fields.Item("NumCapRh").Value & ","
                    lbdRecordset.MoveNext()
                End While

                If strNumCapFunc <> "" Then
                    ' Removes the trailing comma: "4,7," becomes "4,7".
                    strNumCapFunc = Mid(strNumCapFunc, 1, Len(strNumCapFunc) - 1)
                End If
            End If

            Return strNumCapFunc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui se já existir o histórico de verba da empresa, da data informada para frente
    ''' </summary>
    ''' <param name="codigoEmpresa">Inteiro com o codigo da empresa.</param>
    ''' <param name="dataInicio">Data para excluir os historicos com dataInicio maior ou igual 
    ''' a data informada.</param>
    ''' <returns>Retorna o resultado da execução da exclusão.</returns>
    ''' <remarks></remarks>
    Public Function ExcluirHistoricoProvDescEmpresaIgualOuMaiorData(ByVal codigoEmpresa As Integer, ByVal codProvDesc As String,
                ByVal tipoHistorico As Byte, ByVal dataInicio As Date) As ResultadoExecucao
        Try

            ' The delete is built on repository filters, so only rows matching every filter below
            ' are removed.
            Dim historicoProvDesc As New Repositorio.HistoricoProvDescEmp
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False

            With historicoProvDesc

                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                ' codProvDesc arrives as a string; callers convert the numeric code with CStr or
                ' ToString.
                .Where.CodProvDesc_PDEmp.Value = codProvDesc

                .Where.TipoHistorico_PDEmp.Value = tipoHistorico

                ' Greater-or-equal makes dataInicio inclusive: a record starting exactly on that
                ' date is deleted too.
                .Where.DataInicio_PDEmp.Operator = DAL.WhereParameter.Operand.Maior_igual
                .Where.DataInicio_PDEmp.Value = dataInicio

                ' Deletes using the filters above without loading rows first; having no matching
                ' rows is not an error.
                .Query.DeleteFromQuery()

                ' Success is set after the delete returns; any database error is rethrown instead.
                resultado.Sucesso = True

            End With
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
