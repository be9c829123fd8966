' Reads and maintains EFD-Reinf event data for the UI layer. It lists bank transfers and event
' lots for a reference month, deletes events and lots, checks whether lots share an event code,
' and lists installed certificates. It also passes event generation and sending on to manager
' classes. ListarTransferenciasBcos and ListarLote share the class-level oEventoReinf, sql and
' result fields, and each clears the builder before writing its query. The generate and send
' methods report progress through NotificacaoEFDReinf before the work and clear the message
' afterwards.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Servicos
    Partial Public Class ServicoEventos

        ''' <summary>
        ''' Shared by every query method here; all SQL text is run through its LoadSqlRecordset.
        ''' </summary>
        Dim oEventoReinf As New EventoREINF
        ''' <summary>
        ''' Class-level builder reused by ListarTransferenciasBcos and ListarLote, which is why both
        ''' call Clear first; PossuiEventoNoMesmoLote declares its own local builder with the same
        ''' name instead.
        ''' </summary>
        Dim sql As New Text.StringBuilder
        ''' <summary>
        ''' Holds the last recordset read; ListarTransferenciasBcos sets it to Nothing when done,
        ''' while ListarLote leaves it assigned.
        ''' </summary>
        Dim result As New UAUADODB.Recordset
        ''' <summary>
        ''' Returns one item per bank transfer linked to an event whose start date falls in the
        ''' month and year of dtReferencia; the day part of dtReferencia is ignored.
        ''' </summary>
        Public Function ListarTransferenciasBcos(dtReferencia As Date) As List(Of TransferenciasBcos)
            Dim lstTransferencias As New List(Of TransferenciasBcos)

            sql.Clear()
            ' DISTINCT collapses rows that match on every selected column, but a transfer linked
            ' to two event numbers still gives two rows because NumEvento_evtrtb is selected.
            sql.AppendLine("SELECT DISTINCT TransfBco.Empresa_tb, TransfBco.NumDoc_tb, TransfBco.Data_tb, ")
            sql.AppendLine("    TransfBco.BcoDeb_tb, TransfBco.ContaDeb_tb, TransfBco.BcoCred_tb, TransfBco.ContaCred_tb, ")
            sql.AppendLine("	EventoREINFTransfBco.NumEvento_evtrtb, TransfBco.Valor_tb, ")
            sql.AppendLine("    Beneficiario.Codigo_emp AS EmpresaCred, ")
            sql.AppendLine("    Beneficiario.Desc_emp AS DescrEmpCred, ")
            sql.AppendLine("    Beneficiario.CGC_emp AS CNPJEmpresaCred ")
            sql.AppendLine("FROM TransfBco ")

            ' The link table is matched on the five transfer key columns, so a link row must agree
            ' on company, document, date, debit bank and debit account.
            sql.AppendLine("INNER JOIN EventoREINFTransfBco ")
            sql.AppendLine("	ON EventoREINFTransfBco.EmpresaTb_evtrtb = TransfBco.Empresa_tb ")
            sql.AppendLine("	AND EventoREINFTransfBco.NumDocTb_evtrtb = TransfBco.NumDoc_tb ")
            sql.AppendLine("	AND EventoREINFTransfBco.DataTb_evtrtb = TransfBco.Data_tb ")
            sql.AppendLine("	AND EventoREINFTransfBco.BcoDebTb_evtrtb = TransfBco.BcoDeb_tb ")
            sql.AppendLine("	AND EventoREINFTransfBco.ContaDebTb_evtrtb = TransfBco.ContaDeb_tb ")
            ' EventoREINF is joined only so its DataInicio_evtr can drive the month filter below.
            sql.AppendLine("INNER JOIN EventoREINF  ")
            sql.AppendLine("	ON EventoREINF.NumEvento_evtr = EventoREINFTransfBco.NumEvento_evtrtb ")

            ' Inner join, so a transfer whose credited company has no Empresas row is left out of
            ' the list.
            sql.AppendLine("INNER JOIN Empresas As Beneficiario ")
            sql.AppendLine("	ON TransfBco.EmpresaCred_tb = Beneficiario.Codigo_emp ")

            ' No Pessoas column is selected, so this join does not change what is returned beyond
            ' rows that DISTINCT already merges.
            sql.AppendLine("LEFT JOIN Pessoas ")
            sql.AppendLine("    ON Pessoas.Cod_pes = Beneficiario.CodPesEmpresa_emp ")

            ' Style 103 renders the date as dd/mm/yyyy and RIGHT(...,7) keeps mm/yyyy; for
            ' example, day 15 of month 03 becomes 15/03/YYYY, then 03/YYYY, which must equal
            ' dtReferencia formatted as MM/yyyy.
            sql.AppendFormat("WHERE RIGHT(CONVERT(VARCHAR(10), DataInicio_evtr, 103), 7) = '{0}'", Trim(dtReferencia.ToString("MM/yyyy")))

            result = oEventoReinf.LoadSqlRecordset(sql.ToString)
            If Not result.EOF Then
                While Not result.EOF
                    Dim objTransfBco As New TransferenciasBcos
                    objTransfBco.Empresa = result.Fields("Empresa_tb").Value
                    objTransfBco.Numero = result.Fields("NumDoc_tb").Value
                    objTransfBco.NumEvento = result.Fields("NumEvento_evtrtb").Value
                    objTransfBco.DtEmissao = result.Fields("Data_tb").Value
                    objTransfBco.ValorNota = result.Fields("Valor_tb").Value
                    ' The person code, name and CNPJ come from the credited company
                    ' (Beneficiario), not from Pessoas.
                    objTransfBco.CodPessoa = result.Fields("EmpresaCred").Value
                    objTransfBco.NomePessoa = result.Fields("DescrEmpCred").Value
                    objTransfBco.CNPJPessoa = result.Fields("CNPJEmpresaCred").Value
                    ' Every transfer is tagged as an outgoing note type with TipoDado 1, whatever
                    ' the row contains.
                    objTransfBco.TipoNota = EnTipoNota.Saida
                    objTransfBco.TipoDado = 1
                    objTransfBco.BancoDeb = result.Fields("BcoDeb_tb").Value
                    objTransfBco.ContaDeb = result.Fields("ContaDeb_tb").Value
                    objTransfBco.BancoCred = result.Fields("BcoCred_tb").Value
                    objTransfBco.ContaCred = result.Fields("ContaCred_tb").Value

                    lstTransferencias.Add(objTransfBco)
                    ' Without this advance the loop would never reach EOF.
                    result.MoveNext()
                End While
            End If
            result = Nothing
            Return lstTransferencias
        End Function

        ''' <summary>
        ''' Deletes every record tied to the event through the manager, then removes the EventoREINF
        ''' row last. The calls are not wrapped here, so if one throws, the deletions before it stay
        ''' done and the rest, including the event row, are skipped.
        ''' </summary>
        Public Sub RemoverEvento(numEvento As Long)
            Dim objEvento As New Repositorio.EventoREINF
            Dim objGeren As New GerMonitorEventosReinf()
            Call objGeren.ExcluirOcorrenciaEventoREINF(numEvento)
            Call objGeren.ExcluirEventoREINFNotaFiscalEntrada(numEvento)
            Call objGeren.ExcluirEventoREINFNotaFiscalSaida(numEvento)
            Call objGeren.RemoverEventoApuracao(numEvento)
            Call objGeren.ExcluirEventoREINFProcessoPagamento(numEvento)
            Call objGeren.ExcluirEventoREINFTransfBco(numEvento)
            Call objGeren.ExcluirEventoREINFRendimentosExternos(numEvento)
            Call objGeren.ExcuirEventoREINFAlteracao(numEvento)
            objEvento.Delete(numEvento)
        End Sub

        ''' <summary>
        ''' Lot deletion is left entirely to the manager's ExcluirLoteReinf.
        ''' </summary>
        Public Sub RemoverLote(numLote As Long)
            Dim objGerLoteReinf As New GerMonitorEventosReinf()
            Call objGerLoteReinf.ExcluirLoteReinf(numLote)
        End Sub

        ''' <summary>
        ''' Counts events with codEvento in the lot holding numEvento, which includes numEvento
        ''' itself if its code matches. If the event has no lot or does not exist, the IN list
        ''' matches nothing and the result is False.
        ''' </summary>
        Public Function PossuiEventoNoMesmoLote(numEvento As Long, codEvento As String) As Boolean
            Dim sql As New Text.StringBuilder
            sql.Append("SELECT COUNT(*) AS C")
            sql.Append("  FROM EventoREINF")
            ' Single quotes in codEvento are doubled so the value stays inside the SQL string
            ' literal.
            sql.Append(" WHERE CodEvento_evtr = '" & Replace(codEvento, "'", "''") & "'")
            sql.Append("   AND NumLote_evtr IN")
            sql.Append("       (SELECT NumLote_evtr FROM EventoREINF WHERE NumEvento_evtr = " & numEvento & ")")
            ' COUNT(*) always yields exactly one row, so reading field C directly does not hit an
            ' empty recordset.
            Return CLng(oEventoReinf.LoadSqlRecordset(sql.ToString).Fields("C").Value) > 0
        End Function

        ''' <summary>
        ''' Returns the certificate names in index order from 0 to count minus 1; with no
        ''' certificates the list is empty.
        ''' </summary>
        Public Function ListarCertificado() As List(Of SelecaoCertificado)
            Dim oCertificadoLista As New List(Of SelecaoCertificado)
            Dim oCertificado As SelecaoCertificado
            Dim objCert As New UAU.Comp.Utilitarios.Certificado.x509.X509Certificados()
            If (objCert.CertificadoDigitalQuantidade() > 0) Then
                For i As Integer = 0 To objCert.CertificadoDigitalQuantidade() - 1
                    oCertificado = New SelecaoCertificado
                    oCertificado.Certificado = objCert.CertificadoDigitalNome(i)
                    oCertificadoLista.Add(oCertificado)
                Next
            End If
            Return oCertificadoLista
        End Function


        ''' <summary>
        ''' Initialised once per instance; every generate and send method here posts its start and
        ''' clear messages through this notifier.
        ''' </summary>
        Public Property NotificacaoEFDReinf As Eventos.Notificacao.EFDREINFNotificacao = Utils.ReinfUtil.NotifacaoesEFDREINF(False)

        ''' <summary>
        ''' Looks up the certificate by name and returns its CNPJ; any exception from the lookup is
        ''' rethrown unchanged.
        ''' </summary>
        Public Function RetornarCnpjCertificado(ByVal NomeCertificado As String) As String
            Dim objCert As New UAU.Comp.Utilitarios.Certificado.x509.X509Certificados()
            Try
                Return objCert.CertificadoDigitalCNPJ(NomeCertificado).CNPJ
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when GerarEventoEFDReinf reports success, passing Nothing and
        ''' Date.MinValue as its second and third arguments. If an exception occurs, the clearing
        ''' message is not sent.
        ''' </summary>
        Public Function GerarEvento(dadosBase As Eventos.Base.DadosBaseEvento) As Boolean
            Dim objGerenEventosEFDReinf As New GerEventosEFDReinf()
            Dim objValidGen As New Validadora.ValidadoraGerenciadora()
            Try
                GerarEvento = False
                NotificacaoEFDReinf.onExecutarAcao("Iniciando geração do(s) evento(s) EFDReinf... ")

                If objGerenEventosEFDReinf.GerarEventoEFDReinf(dadosBase, Nothing, Date.MinValue) Then
                    GerarEvento = True
                End If

                NotificacaoEFDReinf.onExecutarAcao("")
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the send parameters from the certificate and dadosBase, then sends the events in
        ''' listaEventos as a lot and returns the manager's result object.
        ''' </summary>
        Public Function EnviarEvento(dadosBase As Eventos.Base.DadosBaseEvento, nomeCert As String, cnpjCert As String, listaEventos As List(Of Enumeradores.EnEventoREINF)) As Estrutura.Utilitarios.EnvioEventosResultado
            Dim objGerProcessmentoEventos As New GerProcessamentoEventos
            Dim objParam As New Estrutura.Utilitarios.ParametrosEnvioLote()
            Try
                NotificacaoEFDReinf.onExecutarAcao("Iniciando envio do(s) evento(s) EFDReinf... ")
                ' The four send methods fill the same six parameters in the same way, always with
                ' EnvioLote set to True; only the manager call differs.
                objParam.CertificadoNome = nomeCert
                objParam.CnpjTransmissor = cnpjCert
                objParam.EnvioLote = True
                objParam.VersaoUAU = dadosBase.VersaoUAU
                objParam.Empresa = dadosBase.CodigoEmpresa
                objParam.Usuario = dadosBase.Usuario

                ' The empty notification that follows runs only when this call returns normally.
                Dim t = objGerProcessmentoEventos.EnviarLoteEvento(objParam, listaEventos, dadosBase)
                NotificacaoEFDReinf.onExecutarAcao("")
                objParam = Nothing
                Return t
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same parameter setup as EnviarEvento, but asks the manager for a query of event status
        ''' and takes no event list.
        ''' </summary>
        Public Function EnviarConsulta(dadosBase As Eventos.Base.DadosBaseEvento, nomeCert As String, cnpjCert As String) As Estrutura.Utilitarios.EnvioEventosResultado
            Dim objGerProcessmentoEventos As New GerProcessamentoEventos
            Dim objParam As New Estrutura.Utilitarios.ParametrosEnvioLote()
            Try
                NotificacaoEFDReinf.onExecutarAcao("Iniciando envio do(s) evento(s) EFDReinf... ")
                objParam.CertificadoNome = nomeCert
                objParam.CnpjTransmissor = cnpjCert
                objParam.EnvioLote = True
                objParam.VersaoUAU = dadosBase.VersaoUAU
                objParam.Empresa = dadosBase.CodigoEmpresa
                objParam.Usuario = dadosBase.Usuario

                Dim t = objGerProcessmentoEventos.EnviarConsultaEvento(objParam, dadosBase)
                NotificacaoEFDReinf.onExecutarAcao("")
                objParam = Nothing
                Return t
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same setup, passing listaEventos to the lot-processing query instead of a send.
        ''' </summary>
        Public Function EnviarConsultaLoteProcessamento(dadosBase As Eventos.Base.DadosBaseEvento, nomeCert As String, cnpjCert As String, listaEventos As List(Of Enumeradores.EnEventoREINF)) As Estrutura.Utilitarios.EnvioEventosResultado
            Dim objGerProcessmentoEventos As New GerProcessamentoEventos
            Dim objParam As New Estrutura.Utilitarios.ParametrosEnvioLote()
            Try
                NotificacaoEFDReinf.onExecutarAcao("Iniciando envio do(s) evento(s) EFDReinf... ")
                objParam.CertificadoNome = nomeCert
                objParam.CnpjTransmissor = cnpjCert
                objParam.EnvioLote = True
                objParam.VersaoUAU = dadosBase.VersaoUAU
                objParam.Empresa = dadosBase.CodigoEmpresa
                objParam.Usuario = dadosBase.Usuario

                Dim t = objGerProcessmentoEventos.EnviarConsultaLoteProcessamento(objParam, dadosBase, listaEventos)
                NotificacaoEFDReinf.onExecutarAcao("")
                objParam = Nothing
                Return t
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same setup, calling EnviarEventoLimparBase; the function name doubles as the result
        ''' variable before it is returned.
        ''' </summary>
        Public Function EnviarR1000Limpar(dadosBase As Eventos.Base.DadosBaseEvento, nomeCert As String, cnpjCert As String) As Estrutura.Utilitarios.EnvioEventosResultado
            Dim objGerProcessmentoEventos As New GerProcessamentoEventos
            Dim objParam As New Estrutura.Utilitarios.ParametrosEnvioLote()
            Try
                NotificacaoEFDReinf.onExecutarAcao("Iniciando envio do(s) evento(s) EFDReinf... ")
                objParam.CertificadoNome = nomeCert
                objParam.CnpjTransmissor = cnpjCert
                objParam.EnvioLote = True
                objParam.VersaoUAU = dadosBase.VersaoUAU
                objParam.Empresa = dadosBase.CodigoEmpresa
                objParam.Usuario = dadosBase.Usuario

                EnviarR1000Limpar = objGerProcessmentoEventos.EnviarEventoLimparBase(objParam, dadosBase)
                NotificacaoEFDReinf.onExecutarAcao("")
                objParam = Nothing
                Return EnviarR1000Limpar
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Combines two result sets. The first holds lots for the reference month that contain
        ''' events still not sent, pending or processing. The second holds, for each company, the
        ''' most recent lot with an R1000 event in those same situations.
        ''' </summary>
        Public Function ListarLote(dtReferencia As Date) As List(Of LoteEnviado)
            Try
                Dim lstLotes As New List(Of LoteEnviado)

                sql.Clear()
                sql.AppendLine("SELECT	EmpresaEscr_evtr, NumLote_evtr, GrupoEvento_loevtr, StatusEnvio_loevtr, UsrCad_loevtr, ")
                sql.AppendLine("ProtocoloEnvio_loevtr, DataEnvio_loevtr, DataGeracao_loevtr ")
                sql.AppendLine("FROM LoteEventoREINF ")
                sql.AppendLine("INNER JOIN EventoREINF ")
                sql.AppendLine("   ON NumLote_evtr = LoteEventoREINF.NumLote_loevtr ")
                ' Placeholder {1} takes the three situation values joined with commas for the IN
                ' list, and {0} takes the MM/yyyy month text matched as in
                ' ListarTransferenciasBcos.
                sql.AppendFormat("WHERE Situacao_evtr IN ({1}) AND RIGHT(CONVERT(VARCHAR(10), DataInicio_evtr, 103), 7) = '{0}'", Trim(dtReferencia.ToString("MM/yyyy")), (Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Pendente) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Processamento)))
                ' Lots are listed through their other events; events with these codes do not
                ' qualify a lot in this first part.
                sql.AppendLine("AND CodEvento_evtr NOT IN ('R1000','R5001','R9001','R9005')")
                ' Excludes any lot containing an R9000 event whose lot has StatusEnvio_loevtr 2
                ' and whose start date is in the same month.
                sql.AppendLine("AND NumLote_loevtr NOT IN (")
                sql.AppendLine("   SELECT EvtR9000.NumLote_evtr")
                sql.AppendLine("		FROM EventoReinf AS EvtR9000")
                sql.AppendLine("		INNER Join LoteEventoREINF ")
                sql.AppendLine("		    On NumLote_evtr = NumLote_loevtr ")
                sql.AppendLine("		    And StatusEnvio_loevtr = 2 ")
                sql.AppendLine("		WHERE EvtR9000.CodEvento_evtr = 'R9000'")
                sql.AppendLine("		AND EvtR9000.NumLote_evtr IS NOT NULL")
                sql.AppendFormat("      AND (RIGHT(CONVERT(VARCHAR(10), DataInicio_evtr, 103), 7) = '{0}') ", Trim(dtReferencia.ToString("MM/yyyy")))
                sql.AppendLine(")")
                ' Grouping on all selected columns turns the per-event rows into one row per lot.
                sql.AppendLine("GROUP BY EmpresaEscr_evtr, NumLote_evtr, GrupoEvento_loevtr, StatusEnvio_loevtr, UsrCad_loevtr, ")
                sql.AppendLine("ProtocoloEnvio_loevtr, DataEnvio_loevtr, DataGeracao_loevtr")
                ' UNION ALL keeps duplicates, so a lot qualifying in both parts would appear
                ' twice.
                sql.AppendLine("UNION ALL")
                sql.AppendLine("SELECT EmpresaEscr_evtr, NumLote_evtr, GrupoEvento_loevtr, StatusEnvio_loevtr, UsrCad_loevtr, ProtocoloEnvio_loevtr, DataEnvio_loevtr, DataGeracao_loevtr")
                sql.AppendLine("FROM( SELECT EmpresaEscr_evtr, NumLote_evtr, GrupoEvento_loevtr, StatusEnvio_loevtr, UsrCad_loevtr, ")
                ' ROW_NUMBER restarts for each company and orders by send date descending, so
                ' Ordem = 1 is that company's latest R1000 lot; this part has no month filter.
                sql.AppendLine("ProtocoloEnvio_loevtr, DataEnvio_loevtr, DataGeracao_loevtr, ROW_NUMBER() OVER (PARTITION BY EmpresaEscr_evtr ORDER BY DataEnvio_loevtr desc) AS Ordem ")
                sql.AppendLine("FROM LoteEventoREINF ")
                sql.AppendLine("INNER JOIN EventoREINF ")
                sql.AppendLine("ON NumLote_evtr = LoteEventoREINF.NumLote_loevtr ")
                sql.AppendFormat("WHERE Situacao_evtr IN ({0})", (Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Pendente) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Processamento)))
                sql.AppendFormat("   And CodEvento_evtr = 'R1000') LoteEventoREINF")
                sql.AppendFormat("   WHERE Ordem = 1")
                ' This ORDER BY sorts the whole union: lowest send status first, then highest lot
                ' number.
                sql.AppendFormat("   ORDER BY StatusEnvio_loevtr ASC, NumLote_evtr DESC ")

                result = oEventoReinf.LoadSqlRecordset(sql.ToString)

                If Not result.EOF Then
                    While Not result.EOF
                        Dim objLoteEnviado As New LoteEnviado


                        objLoteEnviado.Empresa = result.Fields("EmpresaEscr_evtr").Value
                        ' The head-office company is always set to the same code as Empresa.
                        objLoteEnviado.EmpresaMatriz = objLoteEnviado.Empresa
                        objLoteEnviado.NumLote = result.Fields("NumLote_evtr").Value
                        objLoteEnviado.GrupoEvento = result.Fields("GrupoEvento_loevtr").Value
                        ' Only the status, protocol and send date are checked for DBNull; the
                        ' other columns are assigned as read.
                        If Not IsDBNull(result.Fields("StatusEnvio_loevtr").Value) Then objLoteEnviado.StatusEnvio = result.Fields("StatusEnvio_loevtr").Value
                        objLoteEnviado.Usuario = result.Fields("UsrCad_loevtr").Value
                        If Not IsDBNull(result.Fields("ProtocoloEnvio_loevtr").Value) Then objLoteEnviado.Protocolo = result.Fields("ProtocoloEnvio_loevtr").Value
                        If Not IsDBNull(result.Fields("DataEnvio_loevtr").Value) Then objLoteEnviado.DataEnvio = result.Fields("DataEnvio_loevtr").Value
                        objLoteEnviado.DtCadastro = result.Fields("DataGeracao_loevtr").Value

                        lstLotes.Add(objLoteEnviado)
                        result.MoveNext()
                    End While
                End If

                Return lstLotes
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
