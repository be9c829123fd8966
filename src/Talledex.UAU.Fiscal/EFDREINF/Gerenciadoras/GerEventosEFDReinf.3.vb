' Builds the monthly entry-invoice data for event R2010 and turns it into one event per row of the
' provider query. GerarEventoR2010 first fills the temporary table named by
' dadosEvento.tabelaNotasFiscais through CriarTabTempNotaFiscalEntrada, and only then runs
' ConsultarPrestadores. For each returned row it writes that row's establishment, provider CNPJ
' and company into the shared dadosEvento before building, processing and saving the event. The
' class members gerProcessamentoEventos, gerMonitorEventos and EvReinf are reassigned on every
' pass, so after the loop they hold the last provider's objects. PreencherListaLotes wraps a
' single event in a lot loaded from the database.
Option Explicit On

Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Modelo
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Gerenciadoras
    Partial Public Class GerEventosEFDReinf
        Implements IDisposable

        ''' <summary>
        ''' Returns only the last event built, or Nothing when the provider query has no rows.
        ''' Earlier events survive only through the XML files and table rows written inside the
        ''' loop.
        ''' </summary>
        Private Function GerarEventoR2010(dadosEvento As DadosBaseEvento, empresasGrupo As String) As EventoREINFInfo
            Dim evt As EventoREINFInfo = Nothing
            Dim sSql As New System.Text.StringBuilder
            Dim xNotaFiscal As New NotasFiscaisEnt
            Dim rsPrestadores As New UAUADODB.Recordset

            Try
                'Cria a Temp para selecionar As NFS de Entrada
                CriarTabTempNotaFiscalEntrada(dadosEvento, True, empresasGrupo)

                ' The temp table filter and this message both use the CodigoEvento passed in. It
                ' is set to R2010 only later, and only when rows exist.
                NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento " & dadosEvento.CodigoEvento & "... ")

                'Busca os Prestadores dos registros da TabTemp
                rsPrestadores = ConsultarPrestadores(dadosEvento)

                ' With an empty result the loop is skipped, evt stays Nothing and CodigoEvento
                ' keeps its incoming value.
                If Not rsPrestadores.EOF Then
                    rsPrestadores.MoveFirst()
                    ' Set once before the loop, so every MontarEventoReinf and
                    ' GravarNotasFiscaisEntradaReinf call inside it receives R2010.
                    dadosEvento.CodigoEvento = Enumeradores.EnEventoREINF.R2010.ToString
                    While Not rsPrestadores.EOF
                        evt = New EventoREINFInfo
                        ' These are class members, not locals. A fresh pair is created for each
                        ' provider row.
                        gerProcessamentoEventos = New GerProcessamentoEventos
                        gerMonitorEventos = New GerMonitorEventosReinf
                        ' These three fields are overwritten on every row, so each event is built
                        ' from the current row's establishment number, provider CNPJ and company.
                        dadosEvento.nInscEstabelecimento = rsPrestadores.Fields("nrInscEstab").Value
                        dadosEvento.CnpjPrestadorTomador = rsPrestadores.Fields("cnpjPrestador").Value
                        dadosEvento.CodigoEmpresa = rsPrestadores.Fields("Empresa").Value
                        'Envia Montar o XML 
                        evt = gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        'Envia para assinar o XML
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(evt, Nothing, dadosEvento)
                        'Grava o XML
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, evt.UsrCad_evtr)
                        'Gravar o Evento na tabela
                        gerMonitorEventos.GravarNotasFiscaisEntradaReinf(EvReinf.ListaNotasFiscais, dadosEvento.CodigoEvento, EvReinf.InfoEventoReinf.NumEvento_evtr)

                        ' Without this step the loop would never reach EOF.
                        rsPrestadores.MoveNext()
                    End While
                End If

                Return evt
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns a lot holding exactly one pending event. Five fields are copied from the stored
        ''' lot whose key is evt.NumLote_evtr, and the company code comes from the event, not from
        ''' the lot.
        ''' </summary>
        Private Function PreencherListaLotes(evt As EventoREINFInfo) As LoteEFDReinf
            Try
                Dim loteInfo As LoteEventoREINFInfo
                Dim lote As New LoteEventoREINF
                'Preenchendo Lista
                loteInfo = New LoteEventoREINFInfo
                lote.LoadByPrimaryKey(evt.NumLote_evtr)

                loteInfo.GrupoEvento_loevtr = lote.GrupoEvento_loevtr
                loteInfo.DataGeracao_loevtr = lote.DataGeracao_loevtr
                loteInfo.VerAplRec_loevtr = lote.VerAplRec_loevtr
                loteInfo.StatusProcessamento_loevtr = lote.StatusProcessamento_loevtr
                loteInfo.NumLote_loevtr = lote.NumLote_loevtr

                Dim loteEFD As New LoteEFDReinf(loteInfo) With {.CodigoEmpresa = evt.Empresa_evtr}
                loteEFD.EventosPendentes.Add(evt)
                Return loteEFD

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Drops and rebuilds the temporary table of entry invoices with INSS withheld in the
        ''' month. Returns True on success. Any failure is rethrown, so the caller never sees False.
        ''' </summary>
        Private Function CriarTabTempNotaFiscalEntrada(dadosEvento As DadosBaseEvento, gerando As Boolean, empresasGrupo As String) As Boolean
            Dim sSql As New System.Text.StringBuilder
            Dim xNotaFiscal As New NotasFiscaisEnt

            Try
                ' Stays False until the main query has run.
                CriarTabTempNotaFiscalEntrada = False
                ' The existence check looks only in tempdb, so the drop happens only when
                ' tabelaNotasFiscais names a temporary table.
                sSql.AppendFormat("IF OBJECT_ID('tempdb.dbo.{0}') IS NOT NULL BEGIN DROP TABLE {0} END", dadosEvento.tabelaNotasFiscais)
                xNotaFiscal.ExecuteSql(sSql.ToString())

                NotificacaoEFDReinf.onExecutarAcao("Buscando notas fiscais de entrada - Evento: " & dadosEvento.CodigoEvento.ToString & "... ")
                'Para Cada Prestador cadastrado nas Notas Fiscais - Gera 1 Evento Por Prestador
                sSql.Clear()
                ' Every row is stamped with the event's company code, even though invoices from
                ' all companies in empresasGrupo are read.
                sSql.AppendLine(String.Format("SELECT {0} AS EmpresaEscr_nfe, NotasFiscaisEnt.Obra_nfe, ", dadosEvento.CodigoEmpresa))
                'Pesquisa Obra ou Administrativo "1=Obra/ 2=Matriz+Filiais(Administrativo)"
                sSql.AppendLine("  	CASE IndicadorExecucao_ofisc  ")
                ' IndObra examples: indicator 1 with the invoice's person equal to
                ' CodPesTomPrest_ofisc gives 1, and indicator 1 with another person gives 0.
                ' Indicator 2 gives 2. A missing ObraFiscal row makes the indicator NULL, which
                ' gives 0.
                sSql.AppendLine("  		WHEN 1 THEN ")
                sSql.AppendLine("  			CASE CodPes_nfe  ")
                sSql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sSql.AppendLine("  					THEN 1  ")
                sSql.AppendLine("  					ELSE 0  ")
                sSql.AppendLine("  			END ")
                sSql.AppendLine("  		WHEN 2 THEN 2 ")
                sSql.AppendLine("  		ELSE 0  ")
                sSql.AppendLine("  	END AS IndObra, ")
                'Define o número de Inscrição da Obra ou Administrativo
                sSql.AppendLine("  	CASE IndicadorExecucao_ofisc  ")
                ' Indicator 1 with a matching person takes the obra's CNO, indicator 2 takes
                ' Obras.CEI_obr, and every other case takes the establishment CNPJ.
                sSql.AppendLine("  		WHEN 1 THEN ")
                sSql.AppendLine("  			CASE CodPes_nfe  ")
                sSql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sSql.AppendLine("  					THEN CNOTomPrest_ofisc  ")
                sSql.AppendLine("  					ELSE Estabelecimento.CNPJ_nfee  ")
                sSql.AppendLine("  			END ")
                ' Obras is left-joined, so this value is NULL when the invoice has no matching
                ' obra.
                sSql.AppendLine("  		WHEN 2 THEN Obras.CEI_obr ")
                sSql.AppendLine("  		ELSE Estabelecimento.CNPJ_nfee  ")
                sSql.AppendLine("  	END AS nrInscEstab, ")
                'Define o tipo de Inscrição da Obra ou Administrativo "1=CNPJ/ 4=CEI"
                sSql.AppendLine("  	CASE IndicadorExecucao_ofisc  ")
                ' Follows the same branches as nrInscEstab. The type is 4 whenever the number
                ' comes from the obra, and 1 whenever it is the establishment CNPJ.
                sSql.AppendLine("  		WHEN 1 THEN ")
                sSql.AppendLine("  			CASE CodPes_nfe  ")
                sSql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sSql.AppendLine("  					THEN 4  ")
                sSql.AppendLine("  					ELSE 1  ")
                sSql.AppendLine("  			END ")
                sSql.AppendLine("  		WHEN 2 THEN 4  ")
                sSql.AppendLine("  		ELSE 1  ")
                sSql.AppendLine("  	END AS tpInscEstab, ")
                ' Taken from the emitter address row joined below.
                sSql.AppendLine("  	Prestador.CNPJ_Nfee AS cnpjPrestador, ")
                'Brutos
                sSql.AppendLine("  	NotasFiscaisEnt.ValorTotNota_nfe AS vlrTotalBruto,  ")
                'Retenções 
                sSql.AppendLine("  	NotaFiscalEntTotalServico.ValBaseCalculoINSS_nfets AS vlrTotalBaseRet, ")
                'Retenção Principal
                sSql.AppendLine("  	NotaFiscalEntTotalServico.ValINSS_nfets AS vlrTotalRetPrinc, ")
                'Retenção Adic
                sSql.AppendLine("  	NotaFiscalEntTotalServico.ValINSSAdicional_nfets  AS vlrTotalRetAdic, ")
                'NRet 
                sSql.AppendLine("  	NULL As vlrTotalNRetPrinc,  ")
                ' These columns hold only NULL here.
                sSql.AppendLine("  	NULL AS vlrTotalNRetAdic, ")
                'cpRB
                sSql.AppendLine("  	ISNULL(PesFiscal.IndDesFolhaCPRB_pfis,0) AS indCPRB, ")

                sSql.AppendLine("  	NotasFiscaisEnt.Serie_nfe AS serie,  ")
                sSql.AppendLine("  	NotasFiscaisEnt.NumNfAux_nfe AS numDocto,  ")
                sSql.AppendLine("  	NotasFiscaisEnt.DataEmis_nfe AS dtEmissaoNF,  ")
                sSql.AppendLine("  	NotasFiscaisEnt.ValorTotNota_nfe AS vlrBruto,  ")
                ' Only the first 250 characters of the notes are kept.
                sSql.AppendLine("  	SUBSTRING(NotasFiscaisEnt.Obs_nfe, 1, 250) AS obs, ")
                sSql.AppendLine("  	NotasFiscaisEnt.Num_nfe AS NumNF, ")
                sSql.AppendLine("  	NotasFiscaisEnt.Empresa_nfe, ")
                sSql.AppendLine("  	CodigoTtsr_nfe AS tpServico,  ")
                sSql.AppendLine("  	NotaFiscalEntTotalServico.ValBaseCalculoINSS_nfets AS vlrBaseRet,  ")
                sSql.AppendLine("  	NotaFiscalEntTotalServico.ValINSS_nfets AS vlrRetencao, ")
                sSql.AppendLine("  	NULL AS vlrRetSub, ")
                sSql.AppendLine("  	NULL AS vlrNRetPrinc, ")

                'vlr15
                sSql.AppendLine("  	Case WHEN TipoINSSAdicional_nfets  = 0 And ValInssAdicional_nfets > 0 ")
                sSql.AppendLine("  	    THEN ValBaseCalculoInssAdicional_nfets ")
                sSql.AppendLine("  	End AS vlrServicos15,  ")

                'vlr20
                sSql.AppendLine("  	Case WHEN TipoINSSAdicional_nfets = 1 And ValInssAdicional_nfets > 0  ")
                sSql.AppendLine("  	    THEN ValBaseCalculoInssAdicional_nfets  ")
                sSql.AppendLine("  	End AS vlrServicos20,  ")

                'vlr25
                sSql.AppendLine("  	Case WHEN TipoINSSAdicional_nfets = 2 And ValInssAdicional_nfets > 0  ")
                sSql.AppendLine("  	    THEN ValBaseCalculoInssAdicional_nfets  ")
                sSql.AppendLine("  	End AS vlrServicos25,  ")

                'Valor Adic
                sSql.AppendLine("  	Case WHEN ValInssAdicional_nfets > 0  ")
                sSql.AppendLine("  	    THEN ValInssAdicional_nfets  ")
                sSql.AppendLine("  	End AS vlrAdicional,  ")
                sSql.AppendLine("  	NULL AS vlrNRetAdic ")
                sSql.AppendLine(String.Format("INTO {0} ", dadosEvento.tabelaNotasFiscais))
                sSql.AppendLine("FROM NotasFiscaisEnt ")
                ' Inner join: invoices without a service-total row are left out.
                sSql.AppendLine("INNER JOIN NotaFiscalEntTotalServico  ")
                sSql.AppendLine("  	ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe  ")
                sSql.AppendLine("  	AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
                sSql.AppendLine("INNER JOIN NotasFiscaisEntEndereco As Estabelecimento ")
                sSql.AppendLine("  	ON Estabelecimento.NumNfe_nfee = NotasFiscaisEnt.Num_nfe  ")
                sSql.AppendLine("  	AND Estabelecimento.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
                ' The enum member is cast to its integer so that the SQL text holds a number.
                sSql.AppendLine(String.Format(" 	AND Estabelecimento.Tipo_nfee = {0} /* Empresa de escrituração */ ", CInt(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao)))
                ' Left join, so invoices without an obra are kept, with NULL obra columns.
                sSql.AppendLine("LEFT JOIN ObraFiscal  ")
                sSql.AppendLine("  	ON ObraFiscal.Empresa_ofisc = Empresa_nfe  ")
                sSql.AppendLine("  	AND ObraFiscal.Obra_ofisc = Obra_nfe  ")
                sSql.AppendLine("LEFT JOIN Obras ")
                sSql.AppendLine("  	ON Obras.Empresa_obr = NotasFiscaisEnt.Empresa_nfe ")
                sSql.AppendLine("  	AND Obras.cod_obr = NotasFiscaisEnt.Obra_nfe ")
                sSql.AppendLine("INNER JOIN NotasFiscaisEntEndereco As Prestador ")
                sSql.AppendLine("  	ON Prestador.NumNfe_nfee = NotasFiscaisEnt.Num_nfe  ")
                sSql.AppendLine("  	AND Prestador.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
                ' Inner join: an invoice needs an emitter address row to be kept.
                sSql.AppendLine(String.Format(" 	AND Prestador.Tipo_nfee = {0} /* Emitente */ ", CInt(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente)))
                sSql.AppendLine("LEFT JOIN PesFiscal  ")
                sSql.AppendLine("  	ON PesFiscal.CodPes_pfis = CodPes_nfe ")
                'Apenas as não transmitidas - Não migrar as já transmitidas
                sSql.AppendLine("LEFT JOIN ( ")
                sSql.AppendLine("  		    SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr ")
                sSql.AppendLine("  		    FROM EventoREINF ")
                sSql.AppendLine("  		    INNER JOIN ( ")
                sSql.AppendLine("  			            SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf ")
                sSql.AppendLine("  			            FROM EventoREINFNotaFiscalEntrada ")
                sSql.AppendLine("						INNER JOIN EventoREINF ")
                sSql.AppendLine("			                ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
                ' The code filter appears in both the inner and the outer query, so events of
                ' other codes affect neither the MAX nor the situation.
                sSql.AppendLine(String.Format("						WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                sSql.AppendLine("  			            GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf ")
                sSql.AppendLine("  		    ) AS EventoREINFNotaFiscalEntrada ")
                sSql.AppendLine("  		        ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                sSql.AppendLine(String.Format("			WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                sSql.AppendLine("  ) AS EventoReinf ")
                sSql.AppendLine("  	ON NotasFiscaisEnt.Num_nfe = EventoReinf.NumNF_evtrnf ")
                sSql.AppendLine("  	AND NotasFiscaisEnt.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
                ' Keeps active invoices of types 0 to 2 that are flagged for Reinf, of species NF
                ' or CT, with person type 1 on both the establishment and the provider.
                sSql.AppendLine("WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                sSql.AppendLine("    AND NotasFiscaisEnt.Tipo_nfe In (0, 1, 2) ")
                sSql.AppendLine("    AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                sSql.AppendLine("    AND NotasFiscaisEnt.Especie_nfe in ('NF','CT') ")
                sSql.AppendLine("    AND Estabelecimento.TipoPes_Nfee = 1 ")
                sSql.AppendLine("    AND Prestador.TipoPes_Nfee = 1 ")
                ' Both dates go in as quoted text, and BETWEEN includes both ends.
                sSql.AppendLine(String.Format("   AND NotasFiscaisEnt.DataEmis_nfe BETWEEN  '{0}'  AND  '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                ' empresasGrupo is inserted verbatim, so it must be a non-empty, comma-separated
                ' list of company codes.
                sSql.AppendLine(String.Format("   AND NotasFiscaisEnt.EmpresaEscr_nfe in ({0}) ", empresasGrupo))
                sSql.AppendLine("    AND NotaFiscalEntTotalServico.ValINSS_nfets > 0 ")
                ' When generating, an invoice is included if it has no event of this code, or if
                ' its latest event is rejected.
                If gerando Then
                    'Gerando - Se o evento for gerado e estiver rejeitado não estará na lista de notas já migradas (EventoReinf) 
                    sSql.AppendLine("    AND (EventoReinf.NumNF_evtrnf IS NULL ")
                    sSql.AppendLine(String.Format("   OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", CInt(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                Else
                    'Excluindo - A Exclusão sempre gera um evento rejeitado, para não continuar selecionando as notas devemos ignora-las
                    'Na tela, as notas rejeitadas pela exclusão, podem ser vistar no monitor como evento de exclusão rejeitado
                    sSql.AppendLine("    AND ((EventoReinf.NumNF_evtrnf IS NULL ")
                    ' When excluding, rows whose latest event is in Processamento are accepted as
                    ' well. The outer parentheses make that alternative independent of the first
                    ' two.
                    sSql.AppendLine(String.Format("   OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", CInt(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                    sSql.AppendLine(String.Format("	OR Situacao_evtr = ({0})) ", CInt(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Processamento)))
                End If

                ' SELECT INTO creates the table from the column list above, so any renamed alias
                ' changes the table's shape.
                xNotaFiscal.ExecuteSql(sSql.ToString())

                CriarTabTempNotaFiscalEntrada = True
            Catch ex As Exception
                ' A failure after the drop leaves the temporary table missing.
                Throw
            End Try
        End Function

    End Class
End Namespace
