' Generates and regenerates EFD-Reinf events for a company and its branches. GerarEventosREINF is
' the entry point for generating one event code: it checks the period, expands the company into a
' branch list through retornaEmpresaFiliaisGrupo, and dispatches to the per-event generators and
' the closing events. AtualizarXMLEventoEFDReinf walks a list of event codes and calls
' AtualizarXMLEventoPeriodico, which rebuilds stored events from keys read back out of their saved
' XML. The methods share class fields (gerProcessamentoEventos, gerMonitorEventos, EvReinf,
' NotificacaoEFDReinf) and change dadosEvento.CodigoEmpresa temporarily, putting it back before
' they finish normally. The branch recordset must be rewound before the R2040 and R2060 loops walk
' it, and retornaEmpresaFiliaisGrupo does that rewind.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.WUI
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Fiscal.EFDREINF.Validadora
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Estrutura.Utilitarios
Imports System.Xml

Namespace EFDREINF.Gerenciadoras
    Partial Public Class GerEventosEFDReinf : Implements IDisposable

#Region "Variaveis"
#End Region

        ''' <summary>
        ''' Loads the CPRB assessment detail lines of one month that still need an event. It keeps
        ''' lines from the parent company's assessment (CodigoEmpresaMatriz) that are detailed for
        ''' the current company (CodigoEmpresa), have a positive CPRB value, are marked Desonerada =
        ''' 1 and have assessment type 1. On any exception the error is logged under "REINF" and
        ''' Nothing is returned, so callers must test for Nothing rather than catch an exception.
        ''' </summary>
        Private Function ConsultarReceitaCPRB(ByVal dadosEvento As Eventos.Base.DadosBaseEvento) As UAUADODB.Recordset

            Dim objSql As New System.Text.StringBuilder
            Dim dalNotasFiscais As New Repositorio.NotasFiscais
            Dim gerEsocial As New GerNotaFiscal

            Try

                ' GerarRetificacaoReinf_ApCprbD comes back plus one, with NULL counted as 0: a
                ' line never flagged returns 1, and a line stored as 1 returns 2.
                ' ReciboEntrega_evtr is the receipt of the line's latest event, or NULL when the
                ' line has none.
                objSql.AppendLine(" Select" & vbTab & "NumInscEstab_ApCprbD, Num_ApCprbD, ISNULL(GerarRetificacaoReinf_ApCprbD, 0) + 1 As GerarRetificacaoReinf_ApCprbD, ReciboEntrega_evtr, ")
                'Valores REINF
                objSql.AppendLine("ApuracaoCPRBDetalhe.RecBruta_ApCprbD AS vlrRecBrutaAtiv, ")
                objSql.AppendLine("ApuracaoCPRBDetalhe.Adicao_ApCprbD AS vlrAdicRecBruta, ")
                objSql.AppendLine("ApuracaoCPRBDetalhe.Exclucao_ApCprbD AS vlrExcRecBruta, ")
                objSql.AppendLine("ApuracaoCPRBDetalhe.BaseCalculo_ApCprbD AS vlrBcCPRB, ")
                objSql.AppendLine("ApuracaoCPRBDetalhe.ValorCPRB_ApCprbD AS vlrCPRBapur ")

                objSql.AppendLine(" FROM ApuracaoCPRB ")
                objSql.AppendLine(" INNER JOIN ApuracaoCPRBDetalhe ")
                objSql.AppendLine(" On NumAp_ApCprbD = ApuracaoCPRB.Num_ApCprb ")
                ' The derived table keeps only the highest event number per detail line. The join
                ' to EventoREINF therefore sees the most recent event of each line, and the line
                ' is not repeated for every past event.
                objSql.AppendLine(" LEFT JOIN(")
                objSql.AppendLine(" Select MAX(NumEvento_evapd) As NumEvento_evapd, NumApCprbD_evapd ")
                objSql.AppendLine(" FROM EventoREINFApuracaoCPRBDetalhe")
                objSql.AppendLine(" GROUP BY NumApCprbD_evapd) EventoREINFApuracaoCPRBDetalhe")
                objSql.AppendLine(" On  Num_ApCprbD = NumApCprbD_evapd ")
                objSql.AppendLine(" LEFT JOIN EventoREINF ")
                objSql.AppendLine("    On EventoREINF.NumEvento_evtr = NumEvento_evapd ")


                objSql.AppendLine(String.Format("WHERE CodEmp_ApCprb = {0}", dadosEvento.CodigoEmpresaMatriz))
                ' The month is formatted by FormatarDataBD and, like the company codes, placed
                ' into the SQL text as it is, so each value must already be in a form the database
                ' accepts.
                objSql.AppendLine(String.Format("And MesApuracao_ApCprb = {0}", Comp.MetodosGerais.FormatarDataBD(dadosEvento.DataReferencia, False)))
                objSql.AppendLine(String.Format("   And CodEmp_ApCprbD = {0}", dadosEvento.CodigoEmpresa))
                ' A line qualifies when it has no event yet, when its latest event is in the
                ' Rejeitado situation, or when it is flagged with 1 and its latest event's
                ' TipoEnvio_evtr is not 2. Because the joins are LEFT JOINs, a line without events
                ' gets NULL in every event column and passes the first test.
                objSql.AppendLine(String.Format("   And (NumEvento_evapd Is NULL Or Situacao_evtr = {0} Or  (GerarRetificacaoReinf_ApCprbD = 1 And TipoEnvio_evtr <> 2)) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                objSql.AppendLine("     And ValorCPRB_ApCprbD > 0")
                objSql.AppendLine("     And Desonerada_ApCprbD = 1")
                objSql.AppendLine("     And TipoApur_ApCprb = 1")
                Return dalNotasFiscais.LoadSqlRecordset(objSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            Catch ex As Exception
                UAULogger.LogError(ex, "REINF")
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Regenerates the XML of pending events for each code in evtProcessar, in list order.
        ''' R2010 and R2020 are always handed to AtualizarXMLEventoPeriodico, while R4010 and R4020
        ''' go there only when DataReferenciaMaiorInicioR4000Eventos accepts the reference date. Any
        ''' other code in the list is skipped without notice. empresasGrupo is the comma list built
        ''' by retornaEmpresaFiliaisGrupo.
        ''' </summary>
        Public Sub AtualizarXMLEventoEFDReinf(dados As Eventos.Base.DadosBaseEvento, evtProcessar As List(Of EnEventoREINF), empresasGrupo As String)

            Dim dadosEvento As Eventos.Base.DadosBaseEvento
            Dim replicarValor As New Object
            Dim listaFiltroXML As New List(Of EventoREINFInfo)
            Dim validadora As New Talledex.UAU.Fiscal.EFDREINF.Validadora.ValidadoraGerenciadora

            Try

                ' Adiciona a ação que sera executada
                Me.NotificacaoEFDReinf.onExecutarAcao("Iniciando a atualização de XML dos eventos pendentes... ")

                ' Faz a chamada para cada meu enum (evento) da listra
                evtProcessar.ForEach(Sub(evtAtual)
                                         ' Cria o objeto dos dados que é utilizar para atualizar
                                         ' é necessário recriar a cada loop para n atualizar o mesmo objeto
                                         dadosEvento = dados

                                         ' Valida se foi X ou Y no Campo de Replicar
                                         ' X = Replicar Empresa Filiais
                                         ' Y = NÃO Replicar Empresa Filiais
                                         replicarValor = New Object
                                         replicarValor = IIf(dadosEvento.ReplicarInscricao, dadosEvento.CodigoEmpresa, 1)

                                         'Preenchendo os dados do grupo com os novos dados path não precisar do grupo
                                         dadosEvento.GrupoEvento = 3
                                         dadosEvento.GrupoEvento = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnGrupoEvento.Periodicos
                                         ' CodigoEvento receives the enum name, for example
                                         ' "R2010", and AtualizarXMLEventoPeriodico compares it as
                                         ' text.
                                         dadosEvento.CodigoEvento = evtAtual.ToString()

                                         If evtAtual = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2010 Then
                                             ' Atualização dos dados de R-2010
                                             AtualizarXMLEventoPeriodico(dadosEvento, empresasGrupo)
                                         ElseIf evtAtual = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2020 Then
                                             ' Atualização dos dados de R-2020
                                             Me.AtualizarXMLEventoPeriodico(dadosEvento, empresasGrupo)
                                         ElseIf evtAtual = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R4010 Then
                                             ' Atualização dos dados de R-4010
                                             If DataReferenciaMaiorInicioR4000Eventos(dadosEvento.DataReferencia) Then
                                                 AtualizarXMLEventoPeriodico(dadosEvento, empresasGrupo)
                                             End If
                                         ElseIf evtAtual = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R4020 Then
                                             ' Atualização dos dados de R-4020
                                             If DataReferenciaMaiorInicioR4000Eventos(dadosEvento.DataReferencia) Then
                                                 AtualizarXMLEventoPeriodico(dadosEvento, empresasGrupo)
                                             End If

                                         End If

                                     End Sub)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds and rewrites the XML of the stored event found by ConsultaEventoCadastrado with
        ''' "2", using only the record the recordset is positioned on. The fresh EventoREINFInfo
        ''' from MontarEventoReinf gets the stored event's number and registration id before
        ''' processing, so the rebuilt event carries that event's identity. Nothing happens when the
        ''' query returns no record.
        ''' </summary>
        Private Sub AtualizarXMLEventoNaoPeriodico(ByVal dadosEvento As Eventos.Base.DadosBaseEvento)

            Dim eventoReinf As EventoREINFInfo = Nothing
            Dim gerMonitor As New GerMonitorEventosReinf
            Dim monitorEventos As Repositorio.EventoREINF
            Dim evt As Eventos.Modelo.EventoEFDReinf

            Try

                Me.NotificacaoEFDReinf.onExecutarAcao("Atualizando XML Do evento " & dadosEvento.CodigoEvento & " ... ")

                monitorEventos = gerMonitor.ConsultaEventoCadastrado(dadosEvento, "2")

                If Not monitorEventos.DefaultView.BOF Then

                    eventoReinf = New EventoREINFInfo

                    ' Gera o Evento restante
                    eventoReinf = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)

                    eventoReinf.NumEvento_evtr = monitorEventos.NumEvento_evtr
                    eventoReinf.IdRegistro_evtr = monitorEventos.IdRegistro_evtr
                    evt = Me.gerProcessamentoEventos.ProcessaEvento(eventoReinf, Nothing, dadosEvento)

                    ' Tem que estar no método Salvar, pois será executado 
                    ' também para lotes.
                    ' Inicia gravação do XML
                    ' -----------------------------
                    Me.gerProcessamentoEventos.GravarArquivoXMLEventoReinf(evt, eventoReinf.UsrCad_evtr)

                End If

            Catch ex As Exception

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds the XML of the stored events that ConsultaEventoCadastrado returns with "2" for
        ''' dadosEvento's code. For R2060 only the current record is used, and its establishment
        ''' number comes from its saved XML. For R2010, R2020, R4010 and R4020, the matching
        ''' temporary table is built once and then each stored record is replayed: its keys are read
        ''' back from its saved XML, the company is switched to the record's own, and the event is
        ''' rebuilt under the stored number and group. Each XML element read here must exist,
        ''' because GetElementsByTagName(...).Item(0) is Nothing when the tag is absent, and reading
        ''' InnerText then throws.
        ''' </summary>
        Private Sub AtualizarXMLEventoPeriodico(ByVal dadosEvento As Eventos.Base.DadosBaseEvento, empresasGrupo As String)

            Dim eventoReinf As EventoREINFInfo = Nothing
            Dim evt As Eventos.Modelo.EventoEFDReinf
            Dim gerMonitor As New GerMonitorEventosReinf
            Dim monitorEventos As Repositorio.EventoREINF
            Dim xmlEvento As New XmlDocument
            ' empresaOriginal keeps the caller's company so it can be put back after the
            ' per-record loop has changed CodigoEmpresa.
            Dim empresaOriginal As Short = dadosEvento.CodigoEmpresa


            Try

                Me.NotificacaoEFDReinf.onExecutarAcao("Atualizando XML Do evento " & dadosEvento.CodigoEvento & " ... ")

                monitorEventos = gerMonitor.ConsultaEventoCadastrado(dadosEvento, "2")

                ' A default view at BOF is treated as an empty result, and then no event is
                ' rebuilt.
                If Not monitorEventos.DefaultView.BOF Then

                    'Estrutura Eventos Não Periódicos
                    eventoReinf = New EventoREINFInfo

                    ' CodigoEvento holds the enum name, so this test is a text comparison with
                    ' "R2060".
                    If dadosEvento.CodigoEvento = EnEventoREINF.R2060.ToString Then

                        ' Gera o Evento restante
                        xmlEvento.LoadXml(monitorEventos.XMLEvento_evtr)
                        eventoReinf = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        ' nrInscEstab is taken from the first matching element of the stored XML.
                        dadosEvento.nInscEstabelecimento = xmlEvento.GetElementsByTagName("nrInscEstab").Item(0).InnerText
                        eventoReinf.NumEvento_evtr = monitorEventos.NumEvento_evtr
                        eventoReinf.GrupoEvento_evtr = monitorEventos.GrupoEvento_evtr

                        evt = Me.gerProcessamentoEventos.ProcessaEvento(eventoReinf, Nothing, dadosEvento)

                        ' Tem que estar no método Salvar, pois será executado 
                        ' também para lotes.
                        ' Inicia gravação do XML
                        ' -----------------------------
                        Me.gerProcessamentoEventos.GravarArquivoXMLEventoReinf(evt, eventoReinf.UsrCad_evtr)
                    Else

                        ' The temporary tables are built with False and the group's company list
                        ' before the loop starts. R4010 and R4020 use the parceled variants only
                        ' when DataReferenciaMaiorInicioR4000Pagamentos accepts the reference
                        ' date.
                        Select Case dadosEvento.CodigoEvento
                            Case EnEventoREINF.R2010.ToString
                                CriarTabTempNotaFiscalEntrada(dadosEvento, False, empresasGrupo)

                            Case EnEventoREINF.R2020.ToString
                                CriarTabTempNotaFiscalSaida(dadosEvento, False, empresasGrupo)

                            Case EnEventoREINF.R4010.ToString
                                If DataReferenciaMaiorInicioR4000Pagamentos(dadosEvento.DataReferencia) Then
                                    CriarTabTempNFPagtoBeneficiarioPFParcelado(dadosEvento, False, empresasGrupo)
                                Else
                                    CriarTabTempNFPagtoBeneficiarioPF(dadosEvento, False, empresasGrupo)
                                End If

                            Case EnEventoREINF.R4020.ToString
                                If DataReferenciaMaiorInicioR4000Pagamentos(dadosEvento.DataReferencia) Then
                                    CriarTabTempNFPagtoBeneficiarioPJParcelado(dadosEvento, False, empresasGrupo)
                                Else
                                    CriarTabTempNFPagtoBeneficiarioPJ(dadosEvento, False, empresasGrupo)
                                End If

                        End Select

                        ' Starting from the first record makes the loop cover every returned
                        ' event, wherever the cursor stood after the BOF test.
                        monitorEventos.DefaultView.MoveFirst()

                        While Not monitorEventos.DefaultView.EOF

                            xmlEvento.LoadXml(monitorEventos.XMLEvento_evtr)

                            ' Each event type stores its keys under its own tags: R2010 uses
                            ' cnpjPrestador, R2020 uses nrInscEstabPrest and nrInscTomador, R4010
                            ' uses cpfBenef, and R4020 uses cnpjBenef. All four read indRetif into
                            ' TipoEnvio. These values reach MontarEventoReinf and ProcessaEvento
                            ' through dadosEvento.
                            Select Case dadosEvento.CodigoEvento
                                Case EnEventoREINF.R2010.ToString
                                    dadosEvento.nInscEstabelecimento = xmlEvento.GetElementsByTagName("nrInscEstab").Item(0).InnerText
                                    dadosEvento.CnpjPrestadorTomador = xmlEvento.GetElementsByTagName("cnpjPrestador").Item(0).InnerText
                                    dadosEvento.TipoEnvio = xmlEvento.GetElementsByTagName("indRetif").Item(0).InnerText

                                Case EnEventoREINF.R2020.ToString
                                    dadosEvento.nInscEstabelecimento = xmlEvento.GetElementsByTagName("nrInscEstabPrest").Item(0).InnerText
                                    dadosEvento.CnpjPrestadorTomador = xmlEvento.GetElementsByTagName("nrInscTomador").Item(0).InnerText
                                    dadosEvento.TipoEnvio = xmlEvento.GetElementsByTagName("indRetif").Item(0).InnerText

                                Case EnEventoREINF.R4010.ToString
                                    dadosEvento.nInscEstabelecimento = xmlEvento.GetElementsByTagName("nrInscEstab").Item(0).InnerText
                                    dadosEvento.CnpjPrestadorTomador = xmlEvento.GetElementsByTagName("cpfBenef").Item(0).InnerText
                                    dadosEvento.TipoEnvio = xmlEvento.GetElementsByTagName("indRetif").Item(0).InnerText

                                Case EnEventoREINF.R4020.ToString
                                    dadosEvento.nInscEstabelecimento = xmlEvento.GetElementsByTagName("nrInscEstab").Item(0).InnerText
                                    dadosEvento.CnpjPrestadorTomador = xmlEvento.GetElementsByTagName("cnpjBenef").Item(0).InnerText
                                    dadosEvento.TipoEnvio = xmlEvento.GetElementsByTagName("indRetif").Item(0).InnerText

                            End Select

                            ' Taking the company from the stored event keeps each regenerated
                            ' event on its own branch. The original company is restored after the
                            ' loop.
                            dadosEvento.CodigoEmpresa = monitorEventos.Empresa_evtr

                            ' MontarEventoReinf builds fresh info. The stored record's number and
                            ' group are copied onto it so that the rebuilt event keeps the stored
                            ' identity.
                            eventoReinf = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                            eventoReinf.NumEvento_evtr = monitorEventos.NumEvento_evtr
                            eventoReinf.GrupoEvento_evtr = monitorEventos.GrupoEvento_evtr
                            ' The delivery receipt is copied onto the rebuilt event only when the
                            ' stored record's code is R2099.
                            If monitorEventos.CodEvento_evtr = EnEventoREINF.R2099.ToString Then
                                eventoReinf.ReciboEntrega_evtr = monitorEventos.ReciboEntrega_evtr
                            End If

                            ' ProcessaEvento builds the event from the prepared info, and
                            ' GravarArquivoXMLEventoReinf then writes its XML under the info's
                            ' registering user.
                            evt = Me.gerProcessamentoEventos.ProcessaEvento(eventoReinf, Nothing, dadosEvento)

                            Me.gerProcessamentoEventos.GravarArquivoXMLEventoReinf(evt, eventoReinf.UsrCad_evtr)

                            monitorEventos.DefaultView.MoveNext()
                        End While

                        ' After the loop finishes, dadosEvento holds the company it came in with
                        ' again.
                        dadosEvento.CodigoEmpresa = empresaOriginal

                    End If
                End If

            Catch ex As Exception

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Generates one event code for a company and its branches, and reports the outcome in a
        ''' ResultadoExecucao. R1000 is generated first, and the newly created result is returned
        ''' without further checks. Every other code is first checked with
        ''' ValidarPeriodoFechadoPorSerie for the month. R2098, R2099 and R4099 go on even if that
        ''' check fails; the other codes return Sucesso = False when it fails. The closing events
        ''' R2099, R2098, R9000 and R4099 return False when their generator reports failure;
        ''' otherwise the result is True. Exceptions are rethrown unchanged.
        ''' </summary>
        Private Function GerarEventosREINF(ByVal dados As Eventos.Base.DadosBaseEvento, evtAtual As EnEventoREINF, ByVal param As ParametrosEnvioLote) As Comp.ResultadoExecucao
            Try
                Dim rs As UAUADODB.Recordset
                Dim empresaAtual As Short = 0
                Dim validadora As New Talledex.UAU.Fiscal.EFDREINF.Validadora.ValidadoraGerenciadora
                Dim cons As New GerConsultasEventos
                Dim empresasGrupo As String
                Dim validaPeriodo As New ValidadoraGerenciadora
                Dim resultadoGrupoEvento As New Comp.ResultadoExecucao

                ' Cria o objeto dos dados que é utilizar para atualizar
                dados.CodigoEvento = evtAtual.ToString
                ' The desoneration indicator is read from the SPED configuration before any
                ' generator runs, so each generator called below finds it on dados.
                dados.IndDesoneracaoFolhaCPRB = cons.ConsultarDesoneracao(dados.CodigoConfiguracaoSPED)

                ' GERA R1000
                If evtAtual = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R1000 Then GerarEventoR1000(dados, param)

                ' empresaAtual keeps the company passed in, because the R2040 and R2060 loops
                ' overwrite dados.CodigoEmpresa and it must be restored before the closing events.
                empresaAtual = dados.CodigoEmpresa

                If evtAtual <> Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R1000 Then

                    resultadoGrupoEvento = validadora.ValidarPeriodoFechadoPorSerie(evtAtual, dados.CodigoEmpresa, dados.DataInicioMes, dados.DataFimMes, True)

                    If evtAtual = EnEventoREINF.R2098 OrElse evtAtual = EnEventoREINF.R2099 OrElse evtAtual = EnEventoREINF.R4099 OrElse resultadoGrupoEvento.Sucesso Then

                        dados.GrupoEvento = Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnGrupoEvento.Periodicos
                        ' rs lists the branches of the SPED configuration.
                        ' retornaEmpresaFiliaisGrupo turns them into a list such as "1,2,5" and
                        ' rewinds rs, and the R2040 and R2060 loops rely on that rewind to start
                        ' at the first branch.
                        rs = cons.ConsultarEmpresaseFiliais(dados.CodigoEmpresa, dados.CodigoConfiguracaoSPED)
                        empresasGrupo = retornaEmpresaFiliaisGrupo(dados, rs)

                        Select Case evtAtual
                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2010
                                GerarEventoR2010(dados, empresasGrupo)

                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2020
                                GerarEventoR2020(dados, empresasGrupo)

                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R4010
                                If DataReferenciaMaiorInicioR4000Eventos(dados.DataReferencia) Then
                                    GerarEventoR4010(dados, empresasGrupo)
                                End If

                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R4020
                                If DataReferenciaMaiorInicioR4000Eventos(dados.DataReferencia) Then
                                    GerarEventoR4020(dados, empresasGrupo)
                                End If

                        End Select

                        Select Case evtAtual
                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2040
                                'Gera EventoR2040
                                For i As Integer = 0 To rs.RecordCount
                                    GerarEventoR2040(dados)
                                    If i > 0 Then
                                        rs.MoveNext()
                                    End If
                                    If Not rs.EOF Then
                                        dados.CodigoEmpresa = rs.Fields("Empresa_spcg").Value
                                    End If
                                Next
                        End Select

                        Select Case evtAtual
                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2060
                                'Gera EventoR2060
                                For i As Integer = 0 To rs.RecordCount
                                    GerarEventoR2060(dados, Nothing, Nothing, Nothing)

                                    If i > 0 Then
                                        rs.MoveNext()
                                    End If
                                    If Not rs.EOF Then
                                        dados.CodigoEmpresa = rs.Fields("Empresa_spcg").Value
                                    End If
                                Next

                        End Select

                        ' Restoring the original company here means the closing events below run
                        ' for the company passed in, not for the last branch visited.
                        dados.CodigoEmpresa = empresaAtual

                        Select Case evtAtual
                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2099
                                If Not GerarEventoR2099(dados, param) Then
                                    resultadoGrupoEvento.Sucesso = False
                                    Return resultadoGrupoEvento
                                End If

                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R2098
                                If Not GerarEventoR2098(dados, param) Then
                                    resultadoGrupoEvento.Sucesso = False
                                    Return resultadoGrupoEvento
                                End If

                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R9000
                                If Not GerarEventoR9000(dados, param) Then
                                    resultadoGrupoEvento.Sucesso = False
                                    Return resultadoGrupoEvento
                                End If

                            Case Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnEventoREINF.R4099
                                ' R4099 is generated only when the reference date passes
                                ' DataReferenciaMaiorInicioR4000Eventos and ExisteR40Aprovado
                                ' finds an approved event for dados. When either test fails,
                                ' nothing is generated and the result is still True.
                                If DataReferenciaMaiorInicioR4000Eventos(dados.DataReferencia) AndAlso validaPeriodo.ExisteR40Aprovado(dados) Then
                                    If Not GerarEventoR4099(dados, param) Then
                                        resultadoGrupoEvento.Sucesso = False
                                        Return resultadoGrupoEvento
                                    End If
                                End If

                        End Select

                        resultadoGrupoEvento.Sucesso = True
                        Return resultadoGrupoEvento

                    Else

                        resultadoGrupoEvento.Sucesso = False
                        Return resultadoGrupoEvento

                    End If
                End If

                ' This line is reached only for R1000, and the result is returned as it was
                ' created.
                Return resultadoGrupoEvento
            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Returns the highest event number linked to a CPRB assessment detail line, or 0 when none
        ''' is linked, because ISNULL turns the MAX over no rows into 0. For example, a line linked
        ''' to events 12 and 15 returns 15.
        ''' </summary>
        Private Function ConsultaUltimoNumEventoApuracao(numeroApuracao As Integer) As Long

            Dim sqlConsultaApuracao As New System.Text.StringBuilder
            Dim dal As New Repositorio.ApuracaoCPRBDetalhe
            Dim rs As UAUADODB.Recordset
            Dim numeroEvento As Long = 0

            Try

                sqlConsultaApuracao.AppendLine(String.Format("Select ISNULL(MAX(numevento_evapd),0) As Numero FROM EventoREINFApuracaoCPRBDetalhe WHERE NumApCprbD_evapd = {0}", numeroApuracao))
                rs = dal.ExecuteSql(sqlConsultaApuracao.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                If Not rs.EOF Then
                    numeroEvento = rs.Fields("Numero").Value
                End If

            Catch ex As Exception
                Throw
            End Try

            Return numeroEvento


        End Function

        ''' <summary>
        ''' Builds the comma-separated company list handed to the generators, starting with
        ''' dados.CodigoEmpresa and followed by each Empresa_spcg in recordset order. Company 1 with
        ''' rows 2 and 5 gives "1,2,5", and an empty recordset gives "1". When the recordset has
        ''' rows it is rewound afterwards, so the caller can walk it again from the first branch.
        ''' </summary>
        Public Function retornaEmpresaFiliaisGrupo(dados As Eventos.Base.DadosBaseEvento, ByVal rsFiliais As UAUADODB.Recordset) As String

            Try

                Dim empresasGrupo As String = dados.CodigoEmpresa

                While Not rsFiliais.EOF()
                    empresasGrupo = empresasGrupo & "," & rsFiliais.Fields("Empresa_spcg").Value
                    rsFiliais.MoveNext()
                End While

                If rsFiliais.RecordCount > 0 Then
                    rsFiliais.MoveFirst()
                End If

                Return empresasGrupo

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Generates one R-2040 event per row returned by ConsultarProcessosR2040, setting the
        ''' establishment from nrInscEstab before each event. After each event's XML is written, a
        ''' second ConsultarProcessosR2040 call, made with that establishment now on dadosEvento,
        ''' lists payment rows, and each row is stored through GravarEventoREINFProcessoPagamento
        ''' under the new event's number. Returns the last EventoREINFInfo built, or Nothing when
        ''' the first query has no rows.
        ''' </summary>
        Private Function GerarEventoR2040(ByVal dadosEvento As Eventos.Base.DadosBaseEvento) As EventoREINFInfo

            Dim EventoInfo As EventoREINFInfo = Nothing
            Dim sqlCriarTabTempNota As New Text.StringBuilder
            Dim rsProcessos As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim rsProcessos_auxil As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim dal As New Repositorio.NotasFiscais
            Dim gerEsocial As New GerNotaFiscal
            Dim monitorEventos As New GerMonitorEventosReinf
            ' One instance is reused for every payment row. The nine fields set below are
            ' overwritten before each save, so none of them carries over from the previous row.
            Dim eventoProcessoPagt As New EventoREINFProcessoPagamentoInfo

            Try

                rsProcessos = ConsultarProcessosR2040(dadosEvento, True, False, True, "")

                Me.NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento " & dadosEvento.CodigoEvento & "... ")

                If Not rsProcessos.EOF Then

                    rsProcessos.MoveFirst()

                    ' CodigoEvento is fixed to R2040 before the loop, because MontarEventoReinf
                    ' and ProcessaEvento read it from dadosEvento.
                    dadosEvento.CodigoEvento = EnEventoREINF.R2040.ToString

                    While Not rsProcessos.EOF

                        EventoInfo = New EventoREINFInfo
                        dadosEvento.nInscEstabelecimento = rsProcessos.Fields("nrInscEstab").Value

                        ' The class fields gerProcessamentoEventos and EvReinf are replaced on
                        ' every row, so when the method ends they hold the last event processed.
                        gerProcessamentoEventos = New Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras.GerProcessamentoEventos()
                        monitorEventos = New GerMonitorEventosReinf

                        EventoInfo = monitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(EventoInfo, Nothing, dadosEvento)

                        ' Gravando o arquivo para funcionar com lote
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, EventoInfo.UsrCad_evtr)

                        ' Gravando pagamentos do lote na tabela de pagamentos
                        rsProcessos_auxil = ConsultarProcessosR2040(dadosEvento, False, False, False, "")

                        If Not rsProcessos_auxil.EOF Then
                            While Not rsProcessos_auxil.EOF

                                ' Faz a gravação 
                                eventoProcessoPagt.NumEvento_evtrp = EvReinf.InfoEventoReinf.NumEvento_evtr
                                eventoProcessoPagt.EmpresaPag_evtrp = rsProcessos_auxil.Fields("Empresa_pag").Value
                                eventoProcessoPagt.ObraProcPag_evtrp = rsProcessos_auxil.Fields("ObraProc_Pag").Value
                                eventoProcessoPagt.BancoProcPag_evtrp = rsProcessos_auxil.Fields("BancoProc_Pag").Value
                                eventoProcessoPagt.NumProcPag_evtrp = rsProcessos_auxil.Fields("NumProc_Pag").Value
                                eventoProcessoPagt.NumParcPag_evtrp = rsProcessos_auxil.Fields("NumParc_Pag").Value
                                eventoProcessoPagt.NumChqPag_evtrp = rsProcessos_auxil.Fields("NumChq_Pag").Value
                                eventoProcessoPagt.CapPag_evtrp = rsProcessos_auxil.Fields("Cap_Pag").Value
                                eventoProcessoPagt.ValTotalBruto_evtrp = rsProcessos_auxil.Fields("vlrBruto").Value
                                eventoProcessoPagt.ValRetencao_evtrp = rsProcessos_auxil.Fields("vlrRetApur").Value

                                monitorEventos.GravarEventoREINFProcessoPagamento(eventoProcessoPagt)
                                rsProcessos_auxil.MoveNext()
                            End While
                        End If


                        rsProcessos.MoveNext()

                    End While

                End If

                Return EventoInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
