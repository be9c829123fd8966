' Generates EFD-Reinf events and persists what is linked to them: R2020 builds one event per row
' from ConsultarTomadores, R4010 and R4020 build one event per row from ConsultarBeneficiarios,
' and R2099 and R4099 build or rebuild closing and reopening events. Each event follows the same
' chain: dadosEvento is filled, MontarEventoReinf builds the event, ProcessaEvento turns it into
' EvReinf, GravarArquivoXMLEventoReinf stores its XML, and the GerMonitorEventosReinf save methods
' link documents to EvReinf's event number. The class fields EvReinf, gerProcessamentoEventos and
' gerMonitorEventos are shared by these methods and overwritten on every row.
' AdicionarDadosFinanceirosReinf writes into EvReinf's lists, so EvReinf and its lists must exist
' before it is called. dadosEvento is changed in place, so callers see the values from the last
' row processed.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Modelo
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Fiscal.EFDREINF.Estrutura
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Fiscal.EFDREINF.Validadora
Imports Talledex.UAU.Fiscal.EFDREINF.Estrutura.Utilitarios

Namespace EFDREINF.Gerenciadoras
    Partial Public Class GerEventosEFDReinf
        Implements IDisposable

        ''' <summary>
        ''' Builds one R2020 event per provider-establishment, taker and company row and returns
        ''' only the last event built, or Nothing when the query returns no rows.
        ''' </summary>
        Private Function GerarEventoR2020(dadosEvento As DadosBaseEvento, empresasGrupo As String) As EventoREINFInfo
            Dim eventoRetorno As EventoREINFInfo = Nothing
            Dim msgerro As New StringBuilder

            Dim rs As Recordset = New RecordsetClass
            Dim gerNotasFiscais As New Repositorio.NotasFiscais
            Dim gerNotaFiscal As New GerNotaFiscal

            Try
                CriarTabTempNotaFiscalSaida(dadosEvento, True, empresasGrupo)

                NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento " & dadosEvento.CodigoEvento & "... ")

                rs = ConsultarTomadores(dadosEvento)

                ' With no rows, no event is built, nothing is saved, and the method returns
                ' Nothing.
                If Not rs.EOF Then
                    rs.MoveFirst()
                    ' Set once, before the loop, so every row's event is built as R2020 and the
                    ' caller's dadosEvento keeps this code after the call.
                    dadosEvento.CodigoEvento = EnEventoREINF.R2020.ToString()
                    'modelos de eventos e a notificação

                    While Not rs.EOF

                        eventoRetorno = New EventoREINFInfo
                        ' New managers for each row are stored in the class fields, so after the
                        ' loop these fields and EvReinf hold only the last row's objects.
                        gerProcessamentoEventos = New GerProcessamentoEventos
                        gerMonitorEventos = New GerMonitorEventosReinf
                        ' These three fields overwrite the same dadosEvento on each row. CStr and
                        ' CInt raise an error if a column holds DBNull.
                        dadosEvento.nInscEstabelecimento = CStr(rs.Fields("nrInscEstabPrest").Value)
                        dadosEvento.CnpjPrestadorTomador = CStr(rs.Fields("nrInscTomador").Value)
                        dadosEvento.CodigoEmpresa = CInt(rs.Fields("Empresa").Value)
                        eventoRetorno = gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        ' The same dadosEvento, now holding this row's establishment, taker and
                        ' company, is passed so that ProcessaEvento works on the current row.
                        EvReinf = Me.gerProcessamentoEventos.ProcessaEvento(eventoRetorno, Nothing, dadosEvento)

                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoRetorno.UsrCad_evtr)
                        ' The outgoing invoices are taken from the list that EvReinf holds after
                        ' ProcessaEvento. They are saved under the event number assigned to this
                        ' row's event.
                        gerMonitorEventos.GravarNotasFiscaisSaidaReinf(EvReinf.ListaNotasFiscais, dadosEvento.CodigoEvento, EvReinf.InfoEventoReinf.NumEvento_evtr)

                        rs.MoveNext()

                    End While

                End If

                ' Returns the event of the last row iterated.
                Return eventoRetorno

            Catch ex As Exception
                ' Rethrows the exception with its original stack. The recordset is not closed on
                ' either path.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one R4020 event per row of ConsultarBeneficiarios(…, 1), saves its invoices, bank
        ''' transfers and external income, then calls GerarEventoR1050 once if any row existed.
        ''' </summary>
        Private Function GerarEventoR4020(dadosEvento As DadosBaseEvento, empresasGrupo As String) As EventoREINFInfo
            Dim eventoRetorno As EventoREINFInfo = Nothing
            Dim msgerro As New StringBuilder

            Dim rs As Recordset = New RecordsetClass
            Dim rsNotasFiscais As Recordset = New RecordsetClass
            Dim gerNotasFiscais As New Repositorio.NotasFiscais
            Dim gerNotaFiscal As New GerNotaFiscal

            Try
                ' The reference date picks the temp table. The installment variant is used when
                ' DataReferenciaMaiorInicioR4000Pagamentos returns True, and the plain variant
                ' otherwise.
                If DataReferenciaMaiorInicioR4000Pagamentos(dadosEvento.DataReferencia) Then
                    CriarTabTempNFPagtoBeneficiarioPJParcelado(dadosEvento, True, empresasGrupo)
                Else
                    CriarTabTempNFPagtoBeneficiarioPJ(dadosEvento, True, empresasGrupo)
                End If
                NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento " & dadosEvento.CodigoEvento & "... ")
                ' The second argument is 1 here and 0 in GerarEventoR4010. Apart from the
                ' temp-table builders, this is the only difference between the two methods.
                rs = ConsultarBeneficiarios(dadosEvento, 1)

                If Not rs.EOF Then
                    rs.MoveFirst()
                    dadosEvento.CodigoEvento = EnEventoREINF.R4020.ToString()
                    'modelos de eventos e a notificação

                    While Not rs.EOF

                        eventoRetorno = New EventoREINFInfo
                        gerProcessamentoEventos = New GerProcessamentoEventos
                        gerMonitorEventos = New GerMonitorEventosReinf
                        dadosEvento.nInscEstabelecimento = CStr(rs.Fields("nrInscEstab").Value)
                        dadosEvento.CnpjPrestadorTomador = CStr(rs.Fields("Beneficiario").Value)
                        dadosEvento.CodigoEmpresa = CInt(rs.Fields("Empresa").Value)
                        ' Cleared on every row, so an SCP identifier set by the caller or left by
                        ' another event is never carried into these events.
                        dadosEvento.IdentificadorSCP = Nothing

                        eventoRetorno = gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoRetorno, Nothing, dadosEvento)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoRetorno.UsrCad_evtr)

                        ' This query runs after the event's XML is saved, using dadosEvento as
                        ' filled for the current row.
                        rsNotasFiscais = ConsultarNFEvento(dadosEvento)

                        If Not rsNotasFiscais.EOF Then

                            'Grava as notas fiscais de entrada para serem incluidas todas em um mesmo lote
                            EvReinf.ListaNotasFiscais = New List(Of NotasFiscaisReinf)
                            EvReinf.ListaTransferencias = New List(Of TransfBcoReinf)
                            EvReinf.ListaRendimentosExternos = New List(Of RendExtReinf)

                            ' Each row goes into exactly one of the three lists, chosen by its
                            ' tipoDado column.
                            While Not rsNotasFiscais.EOF
                                AdicionarDadosFinanceirosReinf(rsNotasFiscais)
                                rsNotasFiscais.MoveNext()
                            End While

                        End If
                        ' All three saves use this row's event number. External income is saved
                        ' without the event code, unlike the invoices and the transfers.
                        gerMonitorEventos.GravarNotasFiscaisEntradaReinf(EvReinf.ListaNotasFiscais, dadosEvento.CodigoEvento, EvReinf.InfoEventoReinf.NumEvento_evtr)
                        gerMonitorEventos.GravarTransferenciasBancariasReinf(EvReinf.ListaTransferencias, dadosEvento.CodigoEvento, EvReinf.InfoEventoReinf.NumEvento_evtr)
                        gerMonitorEventos.GravarRendimentosExternosReinf(EvReinf.ListaRendimentosExternos, EvReinf.InfoEventoReinf.NumEvento_evtr)

                        rs.MoveNext()

                    End While
                    ' Runs once, after every beneficiary row has been processed, and only when at
                    ' least one row existed. Its return value is ignored.
                    GerarEventoR1050(dadosEvento, empresasGrupo)
                End If

                Return eventoRetorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Mirrors GerarEventoR4020 for the R4010 event. It uses the PF temp-table builders and
        ''' passes 0 to ConsultarBeneficiarios.
        ''' </summary>
        Private Function GerarEventoR4010(dadosEvento As DadosBaseEvento, empresasGrupo As String) As EventoREINFInfo
            Dim eventoRetorno As EventoREINFInfo = Nothing
            Dim msgerro As New StringBuilder

            Dim rs As Recordset = New RecordsetClass
            Dim rsNotasFiscais As Recordset = New RecordsetClass
            Dim gerNotasFiscais As New Repositorio.NotasFiscais
            Dim gerNotaFiscal As New GerNotaFiscal

            Try

                ' The same date rule as in R4020 picks between the installment temp table and the
                ' plain one.
                If DataReferenciaMaiorInicioR4000Pagamentos(dadosEvento.DataReferencia) Then
                    CriarTabTempNFPagtoBeneficiarioPFParcelado(dadosEvento, True, empresasGrupo)
                Else
                    CriarTabTempNFPagtoBeneficiarioPF(dadosEvento, True, empresasGrupo)
                End If
                NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento " & dadosEvento.CodigoEvento & "... ")
                rs = ConsultarBeneficiarios(dadosEvento, 0)

                If Not rs.EOF Then
                    rs.MoveFirst()
                    dadosEvento.CodigoEvento = EnEventoREINF.R4010.ToString()
                    'modelos de eventos e a notificação

                    While Not rs.EOF

                        eventoRetorno = New EventoREINFInfo
                        gerProcessamentoEventos = New GerProcessamentoEventos
                        gerMonitorEventos = New GerMonitorEventosReinf
                        dadosEvento.nInscEstabelecimento = CStr(rs.Fields("nrInscEstab").Value)
                        dadosEvento.CnpjPrestadorTomador = CStr(rs.Fields("Beneficiario").Value)
                        dadosEvento.CodigoEmpresa = CInt(rs.Fields("Empresa").Value)
                        ' As in R4020, the SCP identifier is reset on every row before the event
                        ' is built.
                        dadosEvento.IdentificadorSCP = Nothing

                        eventoRetorno = gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoRetorno, Nothing, dadosEvento)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoRetorno.UsrCad_evtr)

                        ' This lookup uses the dadosEvento filled for the current beneficiary,
                        ' after that beneficiary's XML has been saved.
                        rsNotasFiscais = ConsultarNFEvento(dadosEvento)

                        ' When there are no rows, the lists are not recreated, and the saves below
                        ' receive EvReinf's lists as ProcessaEvento left them.
                        If Not rsNotasFiscais.EOF Then

                            'Grava as notas fiscais de entrada para serem incluidas todas em um mesmo lote
                            EvReinf.ListaNotasFiscais = New List(Of NotasFiscaisReinf)
                            EvReinf.ListaTransferencias = New List(Of TransfBcoReinf)
                            EvReinf.ListaRendimentosExternos = New List(Of RendExtReinf)

                            While Not rsNotasFiscais.EOF
                                AdicionarDadosFinanceirosReinf(rsNotasFiscais)
                                rsNotasFiscais.MoveNext()
                            End While

                        End If
                        ' The invoices, transfers and external income are linked to the event
                        ' number of the beneficiary just processed.
                        gerMonitorEventos.GravarNotasFiscaisEntradaReinf(EvReinf.ListaNotasFiscais, dadosEvento.CodigoEvento, EvReinf.InfoEventoReinf.NumEvento_evtr)
                        gerMonitorEventos.GravarTransferenciasBancariasReinf(EvReinf.ListaTransferencias, dadosEvento.CodigoEvento, EvReinf.InfoEventoReinf.NumEvento_evtr)
                        gerMonitorEventos.GravarRendimentosExternosReinf(EvReinf.ListaRendimentosExternos, EvReinf.InfoEventoReinf.NumEvento_evtr)

                        rs.MoveNext()

                    End While
                    ' Called after the loop has finished, only when the beneficiary query returned
                    ' rows.
                    GerarEventoR1050(dadosEvento, empresasGrupo)
                End If

                Return eventoRetorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Appends the current recordset row to one of EvReinf's three lists. It relies on the
        ''' caller having created the lists on EvReinf and does not move the recordset.
        ''' </summary>
        Private Sub AdicionarDadosFinanceirosReinf(rsNotasFiscais As Recordset)

            Dim tipoDado As Object = rsNotasFiscais.Fields("tipoDado").Value


            ' tipoDado 1 adds a bank transfer and 2 adds an external-income item. Any other value
            ' adds an invoice, so an unexpected code is treated as an invoice row. For example, a
            ' row with tipoDado 2 and RendimentoExterno 15 adds RendExtReinf(15).
            If tipoDado = 1 Then
                EvReinf.ListaTransferencias.Add(New TransfBcoReinf(CShort(rsNotasFiscais.Fields("Empresa_nfe").Value),
                                                                   CStr(rsNotasFiscais.Fields("NumDocTransf").Value),
                                                                   CDate(rsNotasFiscais.Fields("DataTransf").Value),
                                                                   CInt(rsNotasFiscais.Fields("BancoDebTransf").Value),
                                                                   CStr(rsNotasFiscais.Fields("ContaDebTransf").Value)))
            ElseIf tipoDado = 2 Then
                EvReinf.ListaRendimentosExternos.Add(New RendExtReinf(CInt(rsNotasFiscais.Fields("RendimentoExterno").Value)))
            Else
                ' Invoice rows must supply all the value columns. CShort, CInt, CDate and CDbl
                ' each raise an error if a column is DBNull or out of range.
                EvReinf.ListaNotasFiscais.Add(New NotasFiscaisReinf(CShort(rsNotasFiscais.Fields("Empresa_nfe").Value),
                                                                    CInt(rsNotasFiscais.Fields("Num_nfe").Value),
                                                                    CDate(rsNotasFiscais.Fields("DataPagamento").Value),
                                                                    CDbl(rsNotasFiscais.Fields("TotalNota").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValBaseIRRF").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValImpIRRF").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValBasePIS").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValImpPIS").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValBaseCOFINS").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValImpCOFINS").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValBaseCSLL").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValImpCSLL").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValBaseAgregado").Value),
                                                                    CDbl(rsNotasFiscais.Fields("ValImpAgregado").Value)))
            End If

        End Sub

        ''' <summary>
        ''' Builds the R2099 closing event when ValidarR2099 passes. It returns True when an event's
        ''' XML is produced, either new or rebuilt from a pending record, and False when validation
        ''' fails or a closing already exists.
        ''' </summary>
        Function GerarEventoR2099(dadosEvento As DadosBaseEvento, Optional param As ParametrosEnvioLote = Nothing) As Boolean

            Dim eventoRetorno As EventoREINFInfo = Nothing
            Dim validaGeracaoEvento As New ValidadoraGerenciadora
            Dim gerMonitorEventos As New GerMonitorEventosReinf

            Try

                dadosEvento.CodigoEvento = EnEventoREINF.R2099.ToString()

                If validaGeracaoEvento.ValidarR2099(dadosEvento) Then

                    NotificacaoEFDReinf.onExecutarAcao("Gerando o evento de fechamento R2099... ")

                    ' The -1 arguments are passed as given. The same arguments are used for the
                    ' R2098 lookup.
                    Dim rsUltimoEventoR2099 = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, -1, -1)

                    dadosEvento.CodigoEvento = EnEventoREINF.R2098.ToString
                    Dim rsUltimoEventoR2098 = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, -1, -1)
                    dadosEvento.CodigoEvento = EnEventoREINF.R2099.ToString

                    ' A new closing event is built when no R2099 exists, or when the latest R2098
                    ' is newer. For example, an R2099 registered on day 10 and an R2098 on day 12
                    ' gives 12 > 10, so a new R2099 is built. OrElse keeps the R2099 fields from
                    ' being read when that lookup is empty.
                    If rsUltimoEventoR2099.DefaultView.BOF OrElse (Not rsUltimoEventoR2098.DefaultView.BOF AndAlso rsUltimoEventoR2098.Fields("DataCadastro_evtr").Value > rsUltimoEventoR2099.Fields("DataCadastro_evtr").Value) Then

                        eventoRetorno = New EventoREINFInfo
                        eventoRetorno = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoRetorno, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoRetorno.UsrCad_evtr)

                        Return True
                    ElseIf rsUltimoEventoR2099.Fields("Situacao_evtr").Value = EnSituacaoEvento.Pendente Or _
                        rsUltimoEventoR2099.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado Then

                        NotificacaoEFDReinf.onExecutarAcao("Evento de fechamento R2099 encontrado, realizando atualização do xml... ")

                        ' The existing record's data is reprocessed instead of building a new
                        ' event, and its XML is saved under the user stored on that record.
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(rsUltimoEventoR2099.GetInfoData, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, rsUltimoEventoR2099.Fields("UsrCad_evtr").Value)
                        Return True
                    Else
                        ' Reached when an R2099 exists, no newer R2098 exists, and the R2099
                        ' status is neither pending nor not sent.
                        NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer o fechamento para a série R-2000. Já existe um evento de fechamento para o período especificado.")
                        Return False
                    End If

                End If

                ' Reached only when ValidarR2099 fails.
                Return False

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Handles the R4099 event in two modes chosen by AcaoEvento. Inclusao closes the period,
        ''' and any other action goes through the reopening checks. Each mode builds a new event,
        ''' rebuilds a pending one, or alerts and returns False.
        ''' </summary>
        Function GerarEventoR4099(dadosEvento As DadosBaseEvento, Optional param As ParametrosEnvioLote = Nothing) As Boolean

            Dim eventoRetorno As EventoREINFInfo = Nothing
            Dim validaGeracaoEvento As New ValidadoraGerenciadora
            Dim gerMonitorEventos As New GerMonitorEventosReinf

            Try

                dadosEvento.CodigoEvento = EnEventoREINF.R4099.ToString()

                If dadosEvento.AcaoEvento = EnAcaoEvento.Inclusao Then

                    If validaGeracaoEvento.ValidarR4099(dadosEvento) Then

                        NotificacaoEFDReinf.onExecutarAcao("Gerando o evento de fechamento R4099... ")

                        dadosEvento.CodigoEvento = EnEventoREINF.R4099.ToString()

                        ' Two lookups are run for R4099, with 1 and with 9 as the last argument.
                        ' The second one's registration date decides whether a new closing is
                        ' allowed.
                        Dim rsUltimoEventoR4099 = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, -1, 1)
                        Dim rsUltimoEventoR4099ContranReabertura = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, -1, 9)
                        dadosEvento.CodigoEvento = EnEventoREINF.R4099.ToString

                        ' A new closing is built when no prior closing exists, or when the second
                        ' lookup's record is newer than it. This follows the same date comparison
                        ' as R2099.
                        If rsUltimoEventoR4099.DefaultView.BOF OrElse (Not rsUltimoEventoR4099ContranReabertura.DefaultView.BOF AndAlso rsUltimoEventoR4099ContranReabertura.Fields("DataCadastro_evtr").Value > rsUltimoEventoR4099.Fields("DataCadastro_evtr").Value) Then

                            eventoRetorno = New EventoREINFInfo
                            eventoRetorno = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                            EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoRetorno, Nothing, Nothing)
                            gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoRetorno.UsrCad_evtr)

                            Return True
                        ElseIf rsUltimoEventoR4099.Fields("Situacao_evtr").Value = EnSituacaoEvento.Pendente Or _
                        rsUltimoEventoR4099.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado Then

                            NotificacaoEFDReinf.onExecutarAcao("Evento de fechamento R4099 encontrado, realizando atualização do xml... ")
                            EvReinf = gerProcessamentoEventos.ProcessaEvento(rsUltimoEventoR4099.GetInfoData, Nothing, Nothing)
                            gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, rsUltimoEventoR4099.Fields("UsrCad_evtr").Value)
                            Return True
                        Else
                            ' Reached when a closing exists, nothing newer overrides it, and its
                            ' status is neither pending nor not sent.
                            NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer o fechamento, Já existe um evento de fechamento R-4099 para o período especificado.")
                            Return False
                        End If

                    End If
                ElseIf validaGeracaoEvento.ValidarR4099Reabertura(dadosEvento) Then

                    NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento de reabertura R4099... ")

                    ' Both reopening lookups are made with arguments 3 and 2 and the current
                    ' dadosEvento, whose CodigoEvento is R4099.
                    Dim rsUltimoEventoR4099Inclusao = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 3, 2)
                    Dim rsUltimoEventoR4099ReabeContigencia = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 3, 2)

                    If rsUltimoEventoR4099Inclusao.DefaultView.BOF OrElse (Not rsUltimoEventoR4099ReabeContigencia.DefaultView.BOF AndAlso rsUltimoEventoR4099ReabeContigencia.Fields("DataCadastro_evtr").Value > rsUltimoEventoR4099Inclusao.Fields("DataCadastro_evtr").Value) Then

                        eventoRetorno = New EventoREINFInfo
                        eventoRetorno = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoRetorno, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoRetorno.UsrCad_evtr)

                        Return True
                    ElseIf rsUltimoEventoR4099Inclusao.Fields("Situacao_evtr").Value = EnSituacaoEvento.Pendente Or _
                        rsUltimoEventoR4099Inclusao.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado Then

                        NotificacaoEFDReinf.onExecutarAcao("Evento de reabertura R4099 encontrado, realizando atualização do xml... ")

                        ' The pending reopening record is reprocessed from its stored data and
                        ' saved under its original user.
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(rsUltimoEventoR4099Inclusao.GetInfoData, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, rsUltimoEventoR4099Inclusao.Fields("UsrCad_evtr").Value)
                        Return True
                    Else
                        NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, Já existe um evento de reabertura R-4099 para o período especificado.")
                        Return False
                    End If

                End If

                ' Reached when validation fails in either mode.
                Return False

            Catch ex As Exception
                Throw
            End Try


        End Function

    End Class

End Namespace
