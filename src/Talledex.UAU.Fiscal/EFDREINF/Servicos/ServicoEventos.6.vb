' Builds the audit list for EFD-Reinf event R2010 for one company and reference month. It first
' works out the sending deadline from a configured day of the following month, then resolves the
' company's group of companies and branches, runs the R2010 query for that group, and maps each
' returned row into an EventoAuditoriaR2010R2020. Each row is also flagged against that deadline
' and the company's closing state. A notification message is raised while the search runs and
' cleared once the list is built.
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.DAO
Imports Talledex.UAU.Comp
Imports UAUADODB


Namespace EFDREINF.Servicos

    Partial Public Class ServicoEventos


#Region "PROP"
#End Region


#Region " CONSTRUTOR "
#End Region


#Region "EVENTOS"

        ''' <summary>
        ''' Método Público que Retorna os dados do Evento R2010
        ''' </summary>
        ''' <param name="dadosBase"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BuscarEventosAuditoriaR2010(dadosBase As DadosBaseEvento) As List(Of EventoAuditoriaR2010R2020)

            Dim eventos As New List(Of EventoAuditoriaR2010R2020)

            Dim gerEventos As New GerEventosEFDReinf
            Dim consultas As New GerConsultasEventos
            Dim empresasGrupo As String
            Dim rst As Recordset = New Recordset
            Dim rstEmpresas As Recordset = New Recordset

            ' Read once before the loop, so every row is flagged against the same closing state.
            Dim fechamentoAtivo = ExisteFechamentoAtivo(dadosBase.CodigoEmpresa, dadosBase.DataReferencia)

            ' The configured day of the month by which events must be sent; zero or less means no
            ' day is configured.
            Dim vlrDiaEnvio As Int16 = BuscaUltimoDiaEnvioReinf()

            Dim dataHoje As DateTime = DateTime.Now
            Dim ultima As DateTime = Now
            Dim AuxData As New GerTipoVencimento

            Try
                If vlrDiaEnvio > 0 Then
                    ' Builds a day/month/year string for that day in the month after the reference
                    ' month and converts it implicitly to a date. For example, a day of 15 gives
                    ' "15/" followed by the next month and its year. A day that the month lacks
                    ' makes the conversion throw, and the catch below falls back to that month's
                    ' last day. With no day configured, the deadline stays at the current moment.
                    ultima = (vlrDiaEnvio & "/" & dadosBase.DataReferencia.AddMonths(1).ToString("MM/yyyy"))
                End If
            Catch ex As Exception
                ultima = RetornaInicioFimMes(TipoDataRetorno.FinalMes, dadosBase.DataReferencia.AddMonths(1))
            End Try

            ' Every later deadline check uses the date returned here, not the raw value built
            ' above.
            ultima = AuxData.RetornaDataUtil(ultima, 0, 0, "", 1)

            Try

                NotificacaoEFDReinf.onExecutarAcao("Buscando o Evento R2010... ")

                'Não troquem o DAO por rstEmpresas para rst que quebra o SQL
                rstEmpresas = consultas.ConsultarEmpresaseFiliais(dadosBase.CodigoEmpresa, dadosBase.CodigoConfiguracaoSPED)

                ' The string built from the company and branch list is what limits the R2010 query
                ' to the whole group.
                empresasGrupo = gerEventos.retornaEmpresaFiliaisGrupo(dadosBase, rstEmpresas)

                rst = gerEventos.ConsultarEventoREINFR2010(dadosBase, empresasGrupo)

                If Not rst.EOF Then
                    While Not rst.EOF
                        Dim eventoAuditoria As New EventoAuditoriaR2010R2020
                        With eventoAuditoria
                            .empresaEscr = dadosBase.CodigoEmpresa
                            ' Missing columns become empty strings, including the numeric value
                            ' and rate fields, so consumers must accept "" as well as numbers.
                            .Obra = IIf(IsDBNull(rst.Fields("Obra_nfe").Value) = True, "", rst.Fields("Obra_nfe").Value.ToString)
                            .Estabelecimento = IIf(IsDBNull(rst.Fields("nrInscEstab").Value) = True, "", rst.Fields("nrInscEstab").Value)
                            .CNO = IIf(IsDBNull(rst.Fields("CEI_obr").Value) = True, "", rst.Fields("CEI_obr").Value)
                            .ValINSSREINF = IIf(IsDBNull(rst.Fields("vlrINSSReinf").Value) = True, "", rst.Fields("vlrINSSReinf").Value)
                            .AliqINSS = IIf(IsDBNull(rst.Fields("aliquotaINSS").Value) = True, "", rst.Fields("aliquotaINSS").Value)
                            .ValDoc = IIf(IsDBNull(rst.Fields("vlrDocumento").Value) = True, "", rst.Fields("vlrDocumento").Value.ToString)
                            .NumDoc = IIf(IsDBNull(rst.Fields("numDocto").Value) = True, "", rst.Fields("numDocto").Value.ToString)
                            .Especie = IIf(IsDBNull(rst.Fields("especieNF").Value) = True, "", rst.Fields("especieNF").Value)

                            ' Dates are stored as dd/MM/yyyy text. When the column is null, the
                            ' property is left at its default.
                            If Not IsDBNull(rst.Fields("dtEmissaoNF").Value) Then
                                .DtEmissao = DateTime.Parse(rst.Fields("dtEmissaoNF").Value).ToString("dd/MM/yyyy")
                            End If
                            If Not IsDBNull(rst.Fields("dtEntradaNF").Value) Then
                                .DtEntrada = DateTime.Parse(rst.Fields("dtEntradaNF").Value).ToString("dd/MM/yyyy")
                            End If

                            If Not IsDBNull(rst.Fields("fornecedor").Value) Then
                                .Fornecedor = rst.Fields("fornecedor").Value
                            End If
                            .NomeFornecedor = IIf(IsDBNull(rst.Fields("nomeFornecedor").Value) = True, "", rst.Fields("nomeFornecedor").Value)
                            .CNPJFornecedor = IIf(IsDBNull(rst.Fields("cnpjFornecedor").Value) = True, "", rst.Fields("cnpjFornecedor").Value)
                            .CodServicoREINF = IIf(IsDBNull(rst.Fields("tpServico").Value) = True, "", rst.Fields("tpServico").Value)
                            .ServicoREINF = IIf(IsDBNull(rst.Fields("servicoREINF").Value) = True, "", rst.Fields("servicoREINF").Value)
                            If Not IsDBNull(rst.Fields("NumEvento_evtrnf").Value) Then
                                .NumEvento = rst.Fields("NumEvento_evtrnf").Value
                            End If
                            .Recibo = IIf(IsDBNull(rst.Fields("ReciboEntrega_evtr").Value) = True, "", rst.Fields("ReciboEntrega_evtr").Value)
                            If Not IsDBNull(rst.Fields("Processo").Value) Then
                                .Processo = rst.Fields("Processo").Value
                            End If
                            .ValINSSDoc = IIf(IsDBNull(rst.Fields("vlrINSSDoc").Value) = True, "", rst.Fields("vlrINSSDoc").Value)
                            .ValINSSProc = IIf(IsDBNull(rst.Fields("vlrINSSProc").Value) = True, "", rst.Fields("vlrINSSProc").Value)
                            .StatusProc = IIf(IsDBNull(rst.Fields("StatusProc").Value) = True, "", rst.Fields("StatusProc").Value)
                            .DifDocProc = IIf(IsDBNull(rst.Fields("vlrDifINSS").Value) = True, "", rst.Fields("vlrDifINSS").Value)

                            ' Only rows not yet sent can be flagged. They are flagged when the
                            ' current time is past the deadline or when a closing is active. Rows
                            ' that were already sent always get 0.
                            If (IsDBNull(rst.Fields("DataEnvio").Value) And (Now() > ultima)) Or (IsDBNull(rst.Fields("DataEnvio").Value) And fechamentoAtivo) Then
                                .UltimoDiaEnvio = 1
                            Else
                                .UltimoDiaEnvio = 0
                            End If

                            If Not IsDBNull(rst.Fields("DataEnvio").Value) Then
                                .DataEnvio = DateTime.Parse(rst.Fields("DataEnvio").Value).ToString("dd/MM/yyyy HH:mm:ss")
                            End If

                            ' Three states: "" when unknown, "1" when the column is true or holds
                            ' "1", and "0" otherwise.
                            If IsDBNull(rst.Fields("DesoneracaoFolha").Value) Then
                                .DesFolha = ""
                            ElseIf rst.Fields("DesoneracaoFolha").Value = True Or rst.Fields("DesoneracaoFolha").Value.ToString = "1" Then
                                .DesFolha = "1"
                            Else
                                .DesFolha = "0"
                            End If

                            ' AndAlso binds tighter than OrElse, so this reads as (not sent and
                            ' today past deadline) or (sent and send date past deadline). Both
                            ' sides compare yyyy/MM/dd strings, which sort like dates and ignore
                            ' the time of day. The check at 112 compares full timestamps instead,
                            ' so on the deadline day itself a pending row can get UltimoDiaEnvio 1
                            ' while NFExtemporanea stays "0 - Não".
                            If IsDBNull(rst.Fields("DataEnvio").Value) AndAlso Now.ToString("yyyy/MM/dd") > ultima.ToString("yyyy/MM/dd") OrElse
                               Not IsDBNull(rst.Fields("DataEnvio").Value) AndAlso Convert.ToDateTime(rst.Fields("DataEnvio").Value.ToString).ToString("yyyy/MM/dd") > ultima.ToString("yyyy/MM/dd") Then
                                .NFExtemporanea = "1 - Sim"
                            Else
                                .NFExtemporanea = "0 - Não"
                            End If

                            If Not IsDBNull(rst.Fields("Empresa_nfe").Value) Then
                                .Empresa = rst.Fields("Empresa_nfe").Value
                            End If
                            .StatusNF = IIf(IsDBNull(rst.Fields("StatusNF").Value) = True, "", rst.Fields("StatusNF").Value)
                            .Situacao = IIf(IsDBNull(rst.Fields("Situacao").Value) = True, "", rst.Fields("Situacao").Value)
                        End With
                        eventos.Add(eventoAuditoria)
                        ' Advancing here is what ends the loop. Without it, the same row would be
                        ' added forever.
                        rst.MoveNext()
                    End While
                End If

                ' Clears the progress message only on success. When an error is rethrown below,
                ' the "Buscando" message is left as it was.
                NotificacaoEFDReinf.onExecutarAcao("")
                Return eventos
            Catch ex As Exception
                ' Rethrows with the original stack trace, so callers see the database or
                ' conversion error unchanged. A partly built list is never returned.
                Throw
            End Try

        End Function


#End Region


    End Class

End Namespace
