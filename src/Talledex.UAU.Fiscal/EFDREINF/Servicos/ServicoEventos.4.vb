' Reads EFD-Reinf event data from the database for screens and checks in the event service. Each
' method builds SQL text and runs it through a repository's LoadSqlRecordset. The rows are then
' either mapped into lists of detail objects or reduced to a yes/no answer or a single value. The
' listing methods share the instance fields Me.sql and Me.result, so each one clears the builder
' before appending. Every method that queries directly overwrites Me.result, so a recordset from
' one call is replaced by the next call on the same instance. The remaining methods hand the work
' to other managers or services and only reshape or pass on what they return.
Imports System.Collections.Generic
Imports System.Text
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Servicos
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports UAUADODB

Namespace EFDREINF.Servicos
    Partial Public Class ServicoEventos

#Region "Metodos Grid"

        ''' <summary>
        ''' Returns sent events for one writing company (EmpresaEscr_evtr = codEmpresa), each with a
        ''' total gross value summed from all its detail tables. Only events already assigned to a
        ''' lot and in one of three situations are returned. They must also have a start date in the
        ''' same month and year as dtCadastro, unless the event code is R1000. Rows come back in
        ''' registration-date order.
        ''' </summary>
        Public Function ListarEventoEnviadoDetalhado(ByVal dtCadastro As DateTime, ByVal codEmpresa As Integer) As List(Of EventoEnviadoDetalhado)
            Dim eventosEnviadosDetalhado As New List(Of EventoEnviadoDetalhado)

            Me.sql.Clear()
            Me.sql.AppendLine("SELECT EventoREINF.*, ValoresTotais.* ")
            Me.sql.AppendLine(" FROM EventoREINF ")
            ' The join is LEFT so that an event with no detail rows in any source still appears;
            ' its ValorBruto is then NULL, which the mapping turns into 0.
            Me.sql.AppendLine(" LEFT JOIN (  ")
            Me.sql.AppendLine("            SELECT ValoresEventos.NumEvento, SUM(ValoresEventos.ValorBruto) AS ValorBruto ")
            Me.sql.AppendLine("            FROM ( ")
            Me.sql.AppendLine(" 			--EventoREINFNotaFiscalEntrada ")
            Me.sql.AppendLine("            SELECT EventoREINFNotaFiscalEntrada.NumEvento_evtrnf AS NumEvento,")
            ' For codes starting with R4 each invoice contributes its whole invoice total instead
            ' of the summed event lines. Grouping also by NumNF_evtrnf gives one row per invoice,
            ' and the outer SUM adds them. Example: an R4 event with invoices of 100 and 50 yields
            ' rows 100 and 50, so the event's ValorBruto is 150.
            Me.sql.AppendLine("		           CASE WHEN EventoREINF.CodEvento_evtr LIKE 'R4%'")
            Me.sql.AppendLine("			            THEN NotasFiscaisEnt.ValorTotNota_nfe")
            Me.sql.AppendLine("			            ELSE SUM(EventoREINFNotaFiscalEntrada.ValTotalBruto_evtrnf)")
            Me.sql.AppendLine("		           END AS ValorBruto")
            Me.sql.AppendLine("            FROM EventoREINFNotaFiscalEntrada")
            Me.sql.AppendLine("            INNER JOIN NotasFiscaisEnt")
            Me.sql.AppendLine("	            ON Empresa_nfe = EventoREINFNotaFiscalEntrada.EmpresaNF_evtrnf")
            Me.sql.AppendLine("	            AND Num_nfe = EventoREINFNotaFiscalEntrada.NumNF_evtrnf")
            Me.sql.AppendLine("            INNER JOIN	EventoREINF")
            Me.sql.AppendLine("	            ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf")
            ' ValorTotNota_nfe and CodEvento_evtr must be in the GROUP BY because the CASE selects
            ' them without an aggregate.
            Me.sql.AppendLine("            GROUP BY EventoREINFNotaFiscalEntrada.NumEvento_evtrnf, EventoREINF.CodEvento_evtr,")
            Me.sql.AppendLine("		             NotasFiscaisEnt.ValorTotNota_nfe, EventoREINFNotaFiscalEntrada.NumNF_evtrnf")
            Me.sql.AppendLine(" 			--EventoREINFNotaFiscalSaida ")
            ' UNION ALL keeps identical rows from different sources, so two sources giving the
            ' same value for one event are both counted rather than collapsed into one.
            Me.sql.AppendLine(" 			UNION ALL  ")
            Me.sql.AppendLine(" 			SELECT EventoREINFNotaFiscalSaida.NumEvento_evtrnf,  ")
            Me.sql.AppendLine(" 				SUM(ValTotalBruto_evtrnf) AS ValorBruto ")
            Me.sql.AppendLine(" 			FROM EventoREINFNotaFiscalSaida ")
            Me.sql.AppendLine(" 			GROUP BY EventoREINFNotaFiscalSaida.NumEvento_evtrnf ")
            Me.sql.AppendLine(" 			--EventoREINFProcessoPagamento ")
            Me.sql.AppendLine(" 			UNION ALL  ")
            Me.sql.AppendLine(" 			SELECT EventoREINFProcessoPagamento.NumEvento_evtrp,  ")
            Me.sql.AppendLine(" 				SUM(ValTotalBruto_evtrp) AS ValorBruto ")
            Me.sql.AppendLine(" 			FROM EventoREINFProcessoPagamento ")
            Me.sql.AppendLine(" 			GROUP BY EventoREINFProcessoPagamento.NumEvento_evtrp ")
            Me.sql.AppendLine(" 			--EventoREINFApuracaoCPRBDetalhe ")
            Me.sql.AppendLine(" 			UNION ALL  ")
            Me.sql.AppendLine(" 			SELECT EventoREINFApuracaoCPRBDetalhe.NumEvento_evapd,  ")
            Me.sql.AppendLine(" 				SUM(ValTotalBruto_evapd) AS ValorBruto ")
            Me.sql.AppendLine(" 			FROM EventoREINFApuracaoCPRBDetalhe ")
            Me.sql.AppendLine(" 			GROUP BY EventoREINFApuracaoCPRBDetalhe.NumEvento_evapd ")
            Me.sql.AppendLine(" 			--EventoREINFTransfBco ")
            Me.sql.AppendLine(" 			UNION ALL  ")
            Me.sql.AppendLine(" 			SELECT  ")
            Me.sql.AppendLine(" 				EventoREINFTransfBco.NumEvento_evtrtb,  ")
            Me.sql.AppendLine(" 				SUM(Valor_tb) AS ValorBruto ")
            Me.sql.AppendLine(" 			FROM EventoREINFTransfBco ")
            ' A transfer is matched on five columns together (company, document number, date,
            ' debit bank and debit account), and the summed amount comes from TransfBco rather
            ' than from the link table.
            Me.sql.AppendLine(" 			INNER JOIN TransfBco ")
            Me.sql.AppendLine(" 				ON EventoREINFTransfBco.EmpresaTb_evtrtb = TransfBco.Empresa_tb   ")
            Me.sql.AppendLine(" 					AND EventoREINFTransfBco.NumDocTb_evtrtb = TransfBco.NumDoc_tb   ")
            Me.sql.AppendLine(" 					AND EventoREINFTransfBco.DataTb_evtrtb = TransfBco.Data_tb   ")
            Me.sql.AppendLine(" 					AND EventoREINFTransfBco.BcoDebTb_evtrtb = TransfBco.BcoDeb_tb  ")
            Me.sql.AppendLine(" 					AND EventoREINFTransfBco.ContaDebTb_evtrtb = TransfBco.ContaDeb_tb  ")
            Me.sql.AppendLine(" 			GROUP BY EventoREINFTransfBco.NumEvento_evtrtb ")
            Me.sql.AppendLine(" 			        --EventoREINFRendimentosExternos ")
            Me.sql.AppendLine(" 			        UNION ALL  ")
            Me.sql.AppendLine(" 			        SELECT  ")
            Me.sql.AppendLine(" 				        EventoREINFRendimentosExternos.NumEvento_evtre,  ")
            Me.sql.AppendLine(" 				        SUM(RendimentosExternosREINF.ValorRendBruto_ree) AS ValorBruto ")
            Me.sql.AppendLine(" 			        FROM EventoREINFRendimentosExternos ")
            Me.sql.AppendLine(" 			        INNER JOIN RendimentosExternosREINF ")
            Me.sql.AppendLine(" 				        ON EventoREINFRendimentosExternos.NumRend_evtre = RendimentosExternosREINF.NumRend_ree  ")
            Me.sql.AppendLine(" 			        GROUP BY EventoREINFRendimentosExternos.NumEvento_evtre ")
            Me.sql.AppendLine("            ) AS ValoresEventos ")
            ' The outer grouping adds the per-source subtotals, so an event linked to several
            ' sources gets one combined ValorBruto row and the LEFT JOIN cannot multiply event
            ' rows.
            Me.sql.AppendLine("            GROUP BY ValoresEventos.NumEvento ")
            Me.sql.AppendLine("        ) AS ValoresTotais ")
            Me.sql.AppendLine("            ON ValoresTotais.NumEvento = EventoREINF.NumEvento_evtr  ")
            ' The three situation values are joined with commas into the IN list, and NumLote_evtr
            ' IS NOT NULL restricts the result to events already placed in a lot.
            Me.sql.AppendLine(String.Format("WHERE EventoREINF.NumLote_evtr Is Not NULL And EventoREINF.Situacao_evtr In( {0})", Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Transmitido_Sem_Retorno) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Enviado)))
            ' Style 103 formats the start date as dd/mm/yyyy and RIGHT(…, 7) keeps mm/yyyy, which
            ' matches dtCadastro formatted as MM/yyyy. For example, day 05 of month 03 becomes
            ' "05/03/…" and then "03/…". R1000 events skip this month test.
            Me.sql.AppendLine(String.Format("   AND (RIGHT(CONVERT(VARCHAR(10), EventoREINF.DataInicio_evtr, 103), 7) = '{0}' OR EventoREINF.CodEvento_evtr = 'R1000')", dtCadastro.ToString("MM/yyyy")))
            Me.sql.AppendLine(String.Format("   AND EventoREINF.EmpresaEscr_evtr = {0}", codEmpresa))
            Me.sql.AppendLine("ORDER BY EventoREINF.DataCadastro_evtr")

            ' The recordset is kept in the shared result field, so the loop below reads from
            ' Me.result.
            Me.result = Me.oEventoReinf.LoadSqlRecordset(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            Do While Not Me.result.EOF
                Dim eventoEnviadoDetalhado = New EventoEnviadoDetalhado
                eventoEnviadoDetalhado.Empresa = CShort(result.Fields("Empresa_evtr").Value)

                ' Lote and Recibo are assigned only when their columns are non-null; otherwise the
                ' detail object keeps its default values.
                If Not IsDBNull(result.Fields("NumLote_evtr").Value) Then
                    eventoEnviadoDetalhado.Lote = CLng(result.Fields("NumLote_evtr").Value)
                End If
                eventoEnviadoDetalhado.NumEvento = CLng(result.Fields("NumEvento_evtr").Value)
                eventoEnviadoDetalhado.CodEvento = CStr(result.Fields("CodEvento_evtr").Value)
                eventoEnviadoDetalhado.Situacao = CStr(result.Fields("Situacao_evtr").Value)
                eventoEnviadoDetalhado.GrupoEvento = CStr(result.Fields("GrupoEvento_evtr").Value)

                If Not IsDBNull(result.Fields("ReciboEntrega_evtr").Value) Then
                    eventoEnviadoDetalhado.Recibo = CStr(result.Fields("ReciboEntrega_evtr").Value)
                End If

                eventoEnviadoDetalhado.DtCadastro = CDate(result.Fields("DataCadastro_evtr").Value)
                eventoEnviadoDetalhado.XML = CStr(result.Fields("XMLEvento_evtr").Value)
                eventoEnviadoDetalhado.EmpresaMatriz = CShort(result.Fields("EmpresaEscr_evtr").Value)
                eventoEnviadoDetalhado.Usuario = CStr(result.Fields("UsrCad_evtr").Value)
                ' Events that had no detail rows arrive with a NULL ValorBruto from the LEFT JOIN
                ' and are reported as 0.
                eventoEnviadoDetalhado.ValorTotalEvento = CDec(IIf(IsDBNull(result.Fields("ValorBruto").Value), 0, result.Fields("ValorBruto").Value))

                eventosEnviadosDetalhado.Add(eventoEnviadoDetalhado)

                Me.result.MoveNext()
            Loop

            Return eventosEnviadosDetalhado
        End Function

        ''' <summary>
        ''' Lists R1000 events with Situacao_evtr = 1, across all companies, except the first-ranked
        ''' one per writing company. Rows are numbered per EmpresaEscr_evtr by lot send date
        ''' ascending, then by receipt descending, and only Ordem 1 is dropped. Example: sends at t1
        ''' &lt; t2 &lt; t3 get ranks 1, 2 and 3, so t3 and t2 are returned, newest first.
        ''' ValorTotalEvento is not filled here.
        ''' </summary>
        Public Function ListarHistoricoEventos() As List(Of EventoEnviadoDetalhado)
            Dim eventosEnviadosDetalhado As New List(Of EventoEnviadoDetalhado)

            Me.sql.Clear()
            Me.sql.AppendLine("SELECT * FROM (")
            Me.sql.AppendLine("SELECT NumEvento_evtr, Empresa_evtr, NumLote_evtr, CodEvento_evtr, Situacao_evtr, ReciboEntrega_evtr, DataCadastro_evtr, DataEnvio_loevtr,")
            Me.sql.AppendLine("GrupoEvento_evtr, XMLEvento_evtr, EmpresaEscr_evtr, UsrCad_evtr, ROW_NUMBER() OVER ( PARTITION BY EmpresaEscr_evtr ORDER BY DataEnvio_loevtr, ReciboEntrega_evtr DESC) AS Ordem")
            Me.sql.AppendLine("FROM EventoREINF")
            ' The inner join to LoteEventoREINF supplies DataEnvio_loevtr for the ranking, so
            ' events without a matching lot are excluded.
            Me.sql.AppendLine("INNER JOIN LoteEventoREINF")
            Me.sql.AppendLine("   ON NumLote_loevtr = NumLote_evtr")
            Me.sql.AppendLine("WHERE Situacao_evtr = 1 ")
            Me.sql.AppendLine("   AND CodEvento_evtr = 'R1000'")
            Me.sql.AppendLine(") Eventos")
            Me.sql.AppendLine("WHERE Ordem <> 1")
            Me.sql.AppendLine("ORDER BY DataEnvio_loevtr DESC")

            Me.result = Me.oEventoReinf.LoadSqlRecordset(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            Do While Not Me.result.EOF
                Dim eventoEnviadoDetalhado = New EventoEnviadoDetalhado
                eventoEnviadoDetalhado.Empresa = CShort(result.Fields("Empresa_evtr").Value)

                If Not IsDBNull(result.Fields("NumLote_evtr").Value) Then
                    eventoEnviadoDetalhado.Lote = CLng(result.Fields("NumLote_evtr").Value)
                End If
                eventoEnviadoDetalhado.NumEvento = CLng(result.Fields("NumEvento_evtr").Value)
                eventoEnviadoDetalhado.CodEvento = CStr(result.Fields("CodEvento_evtr").Value)
                eventoEnviadoDetalhado.Situacao = CStr(result.Fields("Situacao_evtr").Value)
                eventoEnviadoDetalhado.GrupoEvento = CStr(result.Fields("GrupoEvento_evtr").Value)

                If Not IsDBNull(result.Fields("ReciboEntrega_evtr").Value) Then
                    eventoEnviadoDetalhado.Recibo = CStr(result.Fields("ReciboEntrega_evtr").Value)
                End If

                eventoEnviadoDetalhado.DtCadastro = CDate(result.Fields("DataCadastro_evtr").Value)
                eventoEnviadoDetalhado.XML = CStr(result.Fields("XMLEvento_evtr").Value)
                eventoEnviadoDetalhado.EmpresaMatriz = CShort(result.Fields("EmpresaEscr_evtr").Value)
                eventoEnviadoDetalhado.Usuario = CStr(result.Fields("UsrCad_evtr").Value)

                eventosEnviadosDetalhado.Add(eventoEnviadoDetalhado)

                Me.result.MoveNext()
            Loop

            Return eventosEnviadosDetalhado
        End Function

#End Region
        ''' <summary>
        ''' Returns True when at least one event row names NumeroEvento in NumEventoAlterado_evtr.
        ''' It uses its own repository object and a local builder, but it still overwrites the
        ''' shared result field.
        ''' </summary>
        Function VerificaEventoRetificacao(NumeroEvento As Long) As Boolean

            Dim evento = New Repositorio.EventoREINF()
            Dim sql As StringBuilder = New StringBuilder
            Try

                sql.AppendLine("  SELECT * ")
                sql.AppendLine(" FROM  EventoReinf ")
                sql.AppendLine(String.Format(" where NumEventoAlterado_evtr = '{0}' ", NumeroEvento))

                result = evento.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

                ' A recordset that is at EOF right after opening has no rows, so no event
                ' references this number.
                If (result.EOF) Then
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace, so callers see the same
                ' exception as if there were no handler.
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Returns True when the occurrence table holds at least one row for NumeroEvento, using
        ''' the same EOF test as the retification check.
        ''' </summary>
        Function VerificaOcorrenciaEvento(NumeroEvento As Long) As Boolean

            Dim evento = New Repositorio.EventoREINF()
            Dim sql As StringBuilder = New StringBuilder
            Try

                sql.AppendLine("  SELECT * ")
                sql.AppendLine(" FROM  OcorrenciaEventoReinf ")
                sql.AppendLine(String.Format(" where NumEvento_oevtr = '{0}' ", NumeroEvento))

                result = evento.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

                If (result.EOF) Then
                    Return False
                End If

                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns True only if the lot exists and its StatusEnvio_loevtr equals 2. A lot in any
        ''' other status, or a missing lot, gives False.
        ''' </summary>
        Function VerificaProcessamentoLote(NumeroLote As Long) As Boolean

            Dim lote = New Repositorio.LoteEventoREINF()
            Dim sql As StringBuilder = New StringBuilder
            Try

                sql.AppendLine(" SELECT NumLote_loevtr FROM LoteEventoREINF ")
                sql.AppendLine(String.Format(" WHERE NumLote_loevtr = {0} ", NumeroLote))
                sql.AppendLine(" AND StatusEnvio_loevtr = 2 ")

                result = lote.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

                If (result.EOF) Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Expects an existing event number: the code is read from the current row without an EOF
        ''' check. An unknown number therefore surfaces as an ADO error on the field read, which is
        ''' rethrown.
        ''' </summary>
        Function retornaCodigoEvento(NumeroEvento As Long) As String

            Dim codigoEvento As String
            Dim evento = New Repositorio.EventoREINF()
            Dim sql As StringBuilder = New StringBuilder
            Try

                sql.AppendLine("  SELECT CodEvento_evtr ")
                sql.AppendLine(" FROM  EventoReinf ")
                sql.AppendLine(String.Format(" where NumEvento_evtr = '{0}' ", NumeroEvento))

                result = evento.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)


                codigoEvento = CStr(result.Fields("CodEvento_evtr").Value)


            Catch ex As Exception
                Throw
            End Try

            Return codigoEvento

        End Function

        ''' <summary>
        ''' Loads every event occurrence, for all events, in Num_oevtr order, with no filter by
        ''' event or company.
        ''' </summary>
        Function ListarOcorrencias() As List(Of EventoOcorrencia)
            Try
                Dim listaOcorrencias As New List(Of EventoOcorrencia)
                Me.sql.Clear()
                Me.sql.AppendLine("SELECT * FROM OcorrenciaEventoREINF")
                Me.sql.AppendLine("ORDER BY Num_oevtr")

                Me.result = Me.oEventoReinf.LoadSqlRecordset(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText)

                While Not result.EOF
                    listaOcorrencias.Add(New EventoOcorrencia() With {
                                         .Numero = CLng(result.Fields("Num_oevtr").Value),
                                         .Codigo = CStr(result.Fields("CodOcorrencia_oevtr").Value),
                                         .Descricao = CStr(result.Fields("Descricao_oevtr").Value),
                                         .Tipo = CByte(result.Fields("TipoOcorrencia_oevtr").Value),
                                         .DataCadastro = CDate(result.Fields("DataCad_oevtr").Value),
                                         .Usuario = CStr(result.Fields("UsrCad_oevtr").Value),
                                         .numeroEvento = CLng(Me.result.Fields("NumEvento_oevtr").Value),
                                         .Localizacao = CStr(Me.result.Fields("Localizacao_oevtr").Value & "")
                                         })

                    result.MoveNext()
                End While

                Return listaOcorrencias

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as ListarOcorrencias, but for lot-level occurrences: all rows, ordered by
        ''' Num_oloevtr, each carrying its lot number.
        ''' </summary>
        Function ListarOcorrenciasLote() As List(Of EventoOcorrenciaLote)
            Try

                Dim listaOcorrencias As New List(Of EventoOcorrenciaLote)
                Me.sql.Clear()
                Me.sql.AppendLine("SELECT * FROM OcorrenciaLoteEventoREINF")
                Me.sql.AppendLine("ORDER BY Num_oloevtr")

                Me.result = Me.oEventoReinf.LoadSqlRecordset(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText)

                While Not result.EOF
                    listaOcorrencias.Add(New EventoOcorrenciaLote() With {
                                         .Numero = CLng(result.Fields("Num_oloevtr").Value),
                                         .Codigo = CStr(result.Fields("CodOcorrencia_oloevtr").Value),
                                         .Descricao = CStr(result.Fields("Descricao_oloevtr").Value),
                                         .Tipo = CByte(result.Fields("TipoOcorrencia_oloevtr").Value),
                                         .DataCadastro = CDate(result.Fields("DataCad_oloevtr").Value),
                                         .Usuario = CStr(result.Fields("UsrCad_oloevtr").Value),
                                         .numeroLote = CLng(Me.result.Fields("NumLote_oloevtr").Value),
                                         .Localizacao = CStr(Me.result.Fields("Localizacao_oloevtr").Value & "")
                                         })

                    result.MoveNext()
                End While

                Return listaOcorrencias
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Collects Empresa_spcg from the recordset returned by GerConsultasEventos for the company
        ''' and configuration, in the order the recordset gives. An empty recordset yields an empty
        ''' list.
        ''' </summary>
        Function EmpresasFiliais(codigoEmpresa As Integer, codigoConfiguracao As Integer) As List(Of Integer)
            Try
                Dim listaEmpresas As New List(Of Integer)
                Dim gerenciadorConsultaEventos As GerConsultasEventos
                Dim rs As Recordset

                gerenciadorConsultaEventos = New GerConsultasEventos()
                rs = gerenciadorConsultaEventos.ConsultarEmpresaseFiliais(codigoEmpresa, codigoConfiguracao)

                While Not rs.EOF
                    listaEmpresas.Add(CInt(rs.Fields.Item("Empresa_spcg").Value))
                    rs.MoveNext()
                End While

                Return listaEmpresas
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Loads the company's fiscal record by primary key and returns its Reinf environment type
        ''' as stored.
        ''' </summary>
        Public Function ConsultarAmbienteEmpresa(CodigoEmpresaMatriz As Integer) As Byte

            Dim empresaFiscal As EmpFiscal = New EmpFiscal

            Try
                ' The Integer key is narrowed with CShort, so a company number outside the Short
                ' range raises an OverflowException before any lookup.
                empresaFiscal.LoadByPrimaryKey(CShort(CodigoEmpresaMatriz))
                Return empresaFiscal.TipoAmbienteReinf_efisc


            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Passes the XML element and target object straight to a new ServicoEnvioLote instance and
        ''' returns whatever its DeserializaXmlInfo produces.
        ''' </summary>
        Function DeserializaXmlInfo(Of T)(xmlEvento As System.Xml.XmlElement, objeto As T) As T
            Dim servicoEnvio = New ServicoEnvioLote()

            Try
                Return servicoEnvio.DeserializaXmlInfo(Of T)(xmlEvento, objeto)
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Finds the exclusion event that was created for numEventoAlterado and returns its
        ''' NumEvento_evtr.
        ''' </summary>
        Function BuscarNumEventoExclusao(numEventoAlterado As Long) As Long
            Dim gerEventoRejeitado As GerMonitorEventosReinf
            Dim numEvento As Long

            gerEventoRejeitado = New GerMonitorEventosReinf()
            Dim oEvento = New Repositorio.EventoREINF()

            Try
                ' The progress message is raised before the lookup, so listeners receive it even
                ' if the query then fails.
                Me.NotificacaoEFDReinf.onExecutarAcao("Iniciando o envio de(s) evento(s) EFDReinf... ")

                ' The number is read from the current row of the DefaultView in the result
                ' returned by GerMonitorEventosReinf and converted with CLng.
                numEvento = CLng(gerEventoRejeitado.ConsultarEventoExclusaoPorNumero(numEventoAlterado).DefaultView.Fields.Item("NumEvento_evtr").Value)
            Catch ex As Exception
                Throw
            End Try
            Return numEvento
        End Function

    End Class
End Namespace
