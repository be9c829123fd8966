' Builds the SQL work tables and the queries that feed EFD-Reinf event generation for
' GerEventosEFDReinf. Two preparation methods drop and recreate a caller-named table: one builds
' an entry-invoice layout out of existing schema columns, the other fills the exit-invoice table
' directly with SELECT ... INTO for the month and the group's companies. The query methods then
' read the table named by dadosEvento.tabelaNotasFiscais and return ADO recordsets. Those
' recordsets list providers, beneficiaries, SCP identifiers, and the invoices of one establishment
' and beneficiary. A table must therefore be prepared before any query that reads the same table
' name.
Imports System.Text

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Sistema.Data
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.REINF

Imports Talledex.UAU.Fiscal.Cofins
Imports Talledex.UAU.Fiscal.CSLL
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Geral
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.evtRetPagto
Imports Talledex.UAU.Fiscal.EFDREINF.tipos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base

Namespace EFDREINF.Gerenciadoras
    Partial Public Class GerEventosEFDReinf

#Region "Métodos"

#Region "PrepararAmbiente"

        ''' <summary>
        ''' Cria a tabela temporária para agrupamento por notas fiscais de entrada, utilizadas no evento R-4020
        ''' </summary>
        ''' <param name="nomeTabela">Nome da tabela temporária</param>
        ''' <returns>Retorna true se criar a tabela</returns>
        ''' <remarks></remarks>
        Private Function CriarTabTempNFParaAgrupamento(nomeTabela As String) As Boolean
            Dim sCriar As New StringBuilder
            ' The NotasFiscaisEnt instance serves only to run the two statements below; no invoice
            ' data is read through it here.
            Dim ne As New NotasFiscaisEnt
            Dim tab_temp As New GerTabelaTemporaria

            Try
                ' The existence check looks up the name in TempDB, so only a table living there is
                ' dropped before the CREATE below.
                sCriar.AppendFormat(String.Format("IF (OBJECT_ID('TempDB.dbo.{0}') IS NOT NULL) DROP TABLE {1}", nomeTabela, nomeTabela))
                ne.ExecuteSql(sCriar.ToString)

                ' Each call pairs an existing column, named together with its table, with the name
                ' it takes in the work table. For example, Cpf_pes of Pessoas becomes Beneficiario
                ' and DataSorteioREINF_nfe becomes DataPagamento, the names the later queries
                ' filter and select on.
                With tab_temp
                    .AddColunaExiste("EmpresaEscr_nfe", "NotasFiscaisEnt", "EmpresaEscr_nfe")
                    .AddColunaExiste("CodigoTnrr_nfe", "NotasFiscaisEnt", "NatRend")
                    .AddColunaExiste("Tipo_nfe", "NotasFiscaisEnt", "Tipo")
                    .AddColunaExiste("Cpf_pes", "Pessoas", "Beneficiario")
                    .AddColunaExiste("Nome_pes", "Pessoas", "NomeBeneficiario")
                    .AddColunaExiste("DataSorteioREINF_nfe", "NotasFiscaisEnt", "DataPagamento")
                    .AddColunaExiste("Empresa_nfe", "NotasFiscaisEnt", "Empresa_nfe")
                    .AddColunaExiste("Num_nfe", "NotasFiscaisEnt", "Num_nfe")
                    .AddColunaExiste("ValorPremioREINF_nfe", "NotasFiscaisEnt", "ValorPagamento")
                    .AddColunaExiste("ValBaseCalculoIRRF_nfets", "NotaFiscalEntTotalServico", "ValBaseCalculo")
                    .AddColunaExiste("ValIRRF_nfets", "NotaFiscalEntTotalServico", "TotalImposto")
                    .AddColunaExiste("CNPJ_Nfee", "NotasFiscaisEntEndereco", "nrInscEstab")
                    .AddColunaExiste("TipoImposto_imp", "TipoImposto", "TipoImposto_imp")
                    .AddColunaExiste("TipoPes_Nfee", "NotasFiscaisEntEndereco", "tpInscEstab")
                    .AddColunaExiste("CodPes_nfe", "NotasFiscaisEnt", "CodPes_nfe")
                    .AddColunaExiste("Tipo_pes", "Pessoas", "tipoDado")
                    ' The four TransfBco columns become NumDocTransf, DataTransf, BancoDebTransf
                    ' and ContaDebTransf, which ConsultarNFEvento selects and groups by.
                    .AddColunaExiste("NumDoc_tb", "TransfBco", "NumDocTransf")
                    .AddColunaExiste("Data_tb", "TransfBco", "DataTransf")
                    .AddColunaExiste("BcoDeb_tb", "TransfBco", "BancoDebTransf")
                    .AddColunaExiste("ContaDeb_tb", "TransfBco", "ContaDebTransf")
                    .AddColunaExiste("PorcCota_css", "ContratoSocialSocioEmpresa", "PorcCota_css")
                    .AddColunaExiste("NumRend_ree", "RendimentosExternosREINF", "RendimentoExterno")

                End With

                sCriar.Clear()
                ' The column definitions come from RetornaSintaxeSQL of the helper filled above.
                ' The CREATE is skipped when sys.tables already lists a table with this exact
                ' name.
                sCriar.AppendFormat("IF NOT EXISTS (SELECT [name] FROM sys.tables WHERE [name] = '{0}' ) CREATE TABLE {0}({1})", nomeTabela, tab_temp.RetornaSintaxeSQL())

                ne.ExecuteSql(sCriar.ToString)

                ' True is the only value returned. Any failure in either statement is rethrown, so
                ' callers get either True or an exception, never False.
                Return True
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Cria a tabela temporária que conterá os registros de notas fiscais de saída
        ''' </summary>
        ''' <param name="dadosEvento"></param>
        ''' <returns>Retorna true caso não ocorra erro na execução</returns>
        ''' <remarks></remarks>
        Private Function CriarTabTempNotaFiscalSaida(ByVal dadosEvento As DadosBaseEvento, ByVal gerando As Boolean, ByVal empresasGrupo As String) As Boolean
            Dim sSQL As New StringBuilder
            Dim ns As New Repositorio.NotasFiscais

            Try
                ' The result starts as False and becomes True only after the SELECT INTO runs.
                ' Errors are rethrown, so False never actually reaches the caller.
                CriarTabTempNotaFiscalSaida = False

                ' SELECT INTO fails if the target table already exists, so this drop must run
                ' before the main query on every call.
                sSQL.AppendFormat("IF OBJECT_ID('tempdb.dbo.{0}') IS NOT NULL BEGIN DROP TABLE {0} END",
                                  dadosEvento.tabelaNotasFiscais)
                ns.ExecuteSql(sSQL.ToString)

                ' Progress is reported before the query, which can be the slowest step, and the
                ' message names the event code being prepared.
                NotificacaoEFDReinf.onExecutarAcao("Buscando notas fiscais de saída - Evento: " & dadosEvento.CodigoEvento.ToString & "... ")

                sSQL.Clear()
                ' The escrituration company column is the literal dadosEvento.CodigoEmpresa. Every
                ' row therefore carries the event's company, while the note's own EmpresaEscr_nf
                ' is used only in the filter further down.
                sSQL.AppendLine(String.Format("SELECT {0} AS EmpresaEscr_nf, NotasFiscais.Obra_nf, ", dadosEvento.CodigoEmpresa))
                ' IndObra is 1 or 2 only when the obra indicator is 1 or 2 and the note's person
                ' is the obra's tomador/prestador; otherwise it is 0. For example, indicator 2
                ' with CodPes_nf equal to CodPesTomPrest_ofisc gives 2, while another person gives
                ' 0. A note with no ObraFiscal row has a NULL indicator and falls to ELSE 0.
                sSQL.AppendLine("  	CASE ObraFiscal.IndicadorObra_ofisc ")
                sSQL.AppendLine("  		WHEN 1 THEN ")
                sSQL.AppendLine("  			CASE NotasFiscais.CodPes_nf ")
                sSQL.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sSQL.AppendLine("  					THEN 1 ")
                sSQL.AppendLine("  					ELSE 0 ")
                sSQL.AppendLine("  			END ")
                sSQL.AppendLine("  		WHEN 2 THEN ")
                sSQL.AppendLine("  			CASE NotasFiscais.CodPes_nf ")
                sSQL.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sSQL.AppendLine("  					THEN 2 ")
                sSQL.AppendLine("  					ELSE 0 ")
                sSQL.AppendLine("  			END ")
                sSQL.AppendLine("  		ELSE 0 ")
                sSQL.AppendLine("  	END AS IndObra, ")
                ' nrInscTomador uses the Obras CEI when the indicator is 1 and the person matches,
                ' and the ObraFiscal CNO when the indicator is 2 and the person matches. In every
                ' other case it falls back to the recipient's CNPJ.
                sSQL.AppendLine("  	CASE ObraFiscal.IndicadorObra_ofisc ")
                sSQL.AppendLine("  		WHEN 1 THEN ")
                sSQL.AppendLine("  			CASE NotasFiscais.CodPes_nf ")
                sSQL.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sSQL.AppendLine("  					THEN Obras.CEI_obr ")
                sSQL.AppendLine("  					ELSE Destinatario.CNPJ_NfEnd ")
                sSQL.AppendLine("  			END ")
                sSQL.AppendLine("  		WHEN 2 THEN ")
                sSQL.AppendLine("  			CASE NotasFiscais.CodPes_nf ")
                sSQL.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sSQL.AppendLine("  					THEN CNOTomPrest_ofisc ")
                sSQL.AppendLine("  					ELSE Destinatario.CNPJ_NfEnd ")
                sSQL.AppendLine("  			END	")
                sSQL.AppendLine("  		ELSE Destinatario.CNPJ_NfEnd ")
                sSQL.AppendLine("  	END AS nrInscTomador, ")
                ' tpInscTomador mirrors the previous CASE branch by branch. It is 4 whenever the
                ' obra's registration was chosen as nrInscTomador and 1 whenever the recipient
                ' CNPJ was, so the number and its type always agree.
                sSQL.AppendLine("  	CASE ObraFiscal.IndicadorObra_ofisc ")
                sSQL.AppendLine("  		WHEN 1 THEN ")
                sSQL.AppendLine("  			CASE NotasFiscais.CodPes_nf ")
                sSQL.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sSQL.AppendLine("  					THEN 4 ")
                sSQL.AppendLine("  					ELSE 1 ")
                sSQL.AppendLine("  			END ")
                sSQL.AppendLine("  		WHEN 2 THEN ")
                sSQL.AppendLine("  			CASE NotasFiscais.CodPes_nf ")
                sSQL.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sSQL.AppendLine("  					THEN 4 ")
                sSQL.AppendLine("  					ELSE 1 ")
                sSQL.AppendLine("  			END	")
                sSQL.AppendLine("  		ELSE 1 ")
                sSQL.AppendLine("  	END AS tpInscTomador, ")
                ' The establishment registration type is fixed at 1, which matches the filter
                ' below requiring Estabelecimento.TipoPes_NfEnd = 1.
                sSQL.AppendLine("  	1 AS tpInscEstabPrest, ")
                sSQL.AppendLine("  	Estabelecimento.CNPJ_NfEnd As nrInscEstabPrest, ")
                ' The total and per-note values repeat the same sources: ValorTotNota_nf feeds
                ' both gross amounts, and the INSS base and value feed both the total and
                ' per-service retention columns.
                sSQL.AppendLine("  	NotasFiscais.ValorTotNota_nf AS vlrTotalBruto, ")
                sSQL.AppendLine("  	NotaFiscalTotalServico.ValBaseCalculoINSS_nfts AS vlrTotalBaseRet, ")
                sSQL.AppendLine("  	NotaFiscalTotalServico.ValINSS_nfts AS vlrTotalRetPrinc, ")
                ' The NULL columns exist only to give the new table these column names; every row
                ' holds NULL in them.
                sSQL.AppendLine("  	NULL AS vlrTotalRetAdic, ")
                sSQL.AppendLine("  	NULL AS vlrTotalNRetPrinc, ")
                sSQL.AppendLine("  	NULL AS vlrTotalNRetAdic, ")
                sSQL.AppendLine("  	NotasFiscais.Serie_nf AS serie, ")
                sSQL.AppendLine("  	NotasFiscais.NumNfAux_nf AS numDocto, ")
                sSQL.AppendLine("  	NotasFiscais.DataEmis_nf AS dtEmissaoNF, ")
                sSQL.AppendLine("  	NotasFiscais.ValorTotNota_nf AS vlrBruto, ")
                ' Only the first 250 characters of the note's observation are kept.
                sSQL.AppendLine("  	SUBSTRING(NotasFiscais.Obs_nf,1,250) AS obs, ")
                sSQL.AppendLine("  	NotasFiscais.Num_nf, ")
                sSQL.AppendLine("  	NotasFiscais.Empresa_nf, ")
                sSQL.AppendLine("  	CodigoTtsr_nf AS tpServico, ")
                sSQL.AppendLine("  	NotaFiscalTotalServico.ValBaseCalculoINSS_nfts AS vlrBaseRet, ")
                sSQL.AppendLine("  	NotaFiscalTotalServico.ValINSS_nfts AS vlrRetencao, ")
                sSQL.AppendLine("  	NULL AS vlrRetSub, ")
                sSQL.AppendLine("  	NULL AS vlrNRetPrinc, ")
                sSQL.AppendLine("  	NULL AS vlrServicos15, ")
                sSQL.AppendLine("  	NULL AS vlrServicos20, ")
                sSQL.AppendLine("  	NULL AS vlrServicos25, ")
                sSQL.AppendLine("  	NULL AS vlrAdicional, ")
                ' INTO creates the table from this select list, so its columns and their types
                ' come entirely from the query above.
                sSQL.AppendLine("  	NULL AS vlrNRetAdic INTO " & dadosEvento.tabelaNotasFiscais & " ")
                sSQL.AppendLine("FROM NotasFiscais ")
                ' NotaFiscalEndereco is joined twice, once for the issuing establishment and once
                ' for the recipient. Because these are inner joins, a note lacking either address
                ' or a NotaFiscalTotalServico row is left out.
                sSQL.AppendLine("INNER JOIN NotaFiscalEndereco AS Estabelecimento ")
                sSQL.AppendLine("  	ON Estabelecimento.NumNf_NfEnd = NotasFiscais.Num_nf ")
                sSQL.AppendLine("  	AND Estabelecimento.Empresa_NfEnd = NotasFiscais.Empresa_nf ")
                sSQL.AppendLine("  	AND Estabelecimento.Tipo_NfEnd = " & Int(GerNotaFiscal.TipoEnderecoSaida.EmpresaEscrituracao) & " /* Empresa de escrituração */ ")
                sSQL.AppendLine("INNER JOIN NotaFiscalEndereco AS Destinatario ")
                sSQL.AppendLine("  	ON Destinatario.NumNf_NfEnd = NotasFiscais.Num_nf ")
                sSQL.AppendLine("  	AND Destinatario.Empresa_NfEnd = NotasFiscais.Empresa_nf ")
                sSQL.AppendLine("  	AND Destinatario.Tipo_NfEnd = " & Int(GerNotaFiscal.TipoEnderecoSaida.Destinatario) & " /* Destinatário */ ")
                sSQL.AppendLine("INNER JOIN NotaFiscalTotalServico ")
                sSQL.AppendLine(" 	ON NotaFiscalTotalServico.Empresa_nfts = NotasFiscais.Empresa_nf ")
                sSQL.AppendLine(" 	AND NotaFiscalTotalServico.NumNf_nfts = NotasFiscais.Num_nf	 ")
                ' The obra joins are LEFT joins, so notes without an obra are still included and
                ' take the ELSE branches of the CASE expressions.
                sSQL.AppendLine("LEFT JOIN ObraFiscal ")
                sSQL.AppendLine("  	ON ObraFiscal.Empresa_ofisc = Empresa_nf ")
                sSQL.AppendLine("    AND ObraFiscal.Obra_ofisc = Obra_nf")
                sSQL.AppendLine("LEFT JOIN Obras ")
                sSQL.AppendLine("  	ON Obras.Empresa_obr = NotasFiscais.Empresa_nf ")
                sSQL.AppendLine("  	AND Obras.cod_obr = NotasFiscais.Obra_nf ")
                ' The subquery keeps, for each note, only its highest event number and that
                ' event's Situacao_evtr. For example, a note linked to events 10 and 12 is judged
                ' by event 12 alone.
                sSQL.AppendLine("LEFT JOIN ( ")
                sSQL.AppendLine("  		    SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr ")
                sSQL.AppendLine("  		    FROM EventoREINF ")
                sSQL.AppendLine("  		    INNER JOIN ( ")
                sSQL.AppendLine("  			            SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) AS NumEvento_evtrnf ")
                sSQL.AppendLine("  			            FROM EventoREINFNotaFiscalSaida ")
                sSQL.AppendLine("  			            GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf ")
                sSQL.AppendLine("  		    ) AS EventoREINFNotaFiscalSaida ")
                sSQL.AppendLine("  		ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                sSQL.AppendLine(") AS EventoReinf ")
                sSQL.AppendLine("  	ON NotasFiscais.Num_nf = EventoReinf.NumNF_evtrnf ")
                sSQL.AppendLine("  	AND NotasFiscais.Empresa_nf = EventoReinf.EmpresaNF_evtrnf ")
                ' A note qualifies only if its status is 0, its type is 1 or 2, it is flagged for
                ' Reinf, it has a NumNfAux other than '0', its species is NF, both addresses have
                ' person type 1, and the recipient is not foreign.
                sSQL.AppendLine("WHERE Status_nf = 0 ")
                sSQL.AppendLine("    AND NotasFiscais.Tipo_nf IN (1, 2) ")
                sSQL.AppendLine("    AND NotasFiscais.EnviarSPEDReinf_nf = 1 ")
                sSQL.AppendLine("    AND NotasFiscais.NumNfAux_nf <> '0' ")
                sSQL.AppendLine("    AND NotasFiscais.Especie_nf = 'NF' ")
                sSQL.AppendLine("    AND Estabelecimento.TipoPes_NfEnd = 1 ")
                sSQL.AppendLine("    AND Destinatario.TipoPes_NfEnd = 1 ")
                sSQL.AppendLine("    AND Destinatario.Estrangeiro_NfEnd = 0")
                ' Converting with style 101 and back drops the time of day. A note issued at any
                ' hour on the month's last day then still falls inside the BETWEEN range.
                sSQL.AppendLine(String.Format("    AND CONVERT(DATETIME, CONVERT(VARCHAR, NotasFiscais.DataEmis_nf, 101)) BETWEEN  '{0}'  AND  '{1}' ",
                                              dadosEvento.DataInicioMes, dadosEvento.DataFimMes))

                ' empresasGrupo is placed raw inside IN, so it must be a non-empty comma-separated
                ' list of company codes; an empty string yields IN (), which SQL Server rejects.
                sSQL.AppendLine(String.Format("    AND NotasFiscais.EmpresaEscr_nf in ({0}) ", empresasGrupo))

                ' When generating, a note is included if it has no event or its latest event is
                ' still NaoEnviado. Otherwise a note whose latest event is Excluido is included too.
                If gerando Then
                    sSQL.AppendLine("    AND (EventoReinf.NumNF_evtrnf IS NULL ")
                    sSQL.AppendLine("    OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = " & Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado) & ")) ")
                Else
                    sSQL.AppendLine("    AND ((EventoReinf.NumNF_evtrnf IS NULL ")
                    sSQL.AppendLine("    OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = " & Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado) & ")) ")
                    ' The outer parentheses keep the Excluido alternative inside the same AND as
                    ' the NaoEnviado condition, so it does not bypass the other WHERE filters.
                    sSQL.AppendLine("    OR Situacao_evtr = (" & Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Excluido) & ")) ")
                End If

                ' Running this single statement both creates and fills the table named by
                ' dadosEvento.tabelaNotasFiscais.
                ns.ExecuteSql(sSQL.ToString)

                CriarTabTempNotaFiscalSaida = True

                CriarTabTempNotaFiscalSaida = CriarTabTempNotaFiscalSaida

            Catch ex As Exception
                Throw
            End Try
        End Function


#End Region

#Region "Gerar"

        ''' <summary>
        ''' Consulta os prestadores a partir de uma tabela temporária de notas fiscais
        ''' </summary>
        ''' <param name="dadosEvento">Dados do evento a ser gerado</param>
        ''' <returns>Retorna um recordset com os prestadores</returns>
        ''' <remarks>Quando a nota possui mais de uma empresa de escrituração, será selecionada apenas uma
        ''' empresa de escrituração para geração do evento, neste caso, será utilizada a matriz.</remarks>
        Private Function ConsultarPrestadores(dadosEvento As DadosBaseEvento) As UAUADODB.Recordset

            Dim sSQL As New StringBuilder
            Dim ne As New NotasFiscaisEnt
            Dim rsPrestadores As UAUADODB.Recordset = New UAUADODB.Recordset()
            Dim gerador As GerNotaFiscal = New GerNotaFiscal

            Try
                'SELECIONANDO O PRESTADOR
                sSQL.AppendLine("SELECT DISTINCT Notas.nrInscEstab, Notas.cnpjPrestador,")
                sSQL.AppendLine("                CASE WHEN Escr.QTDE = 1 THEN Empresa_nfe ELSE EmpresaEscr_nfe END AS Empresa")
                sSQL.AppendLine("FROM " & dadosEvento.tabelaNotasFiscais & " AS Notas")
                sSQL.AppendLine("LEFT JOIN (")
                sSQL.AppendLine("            SELECT DISTINCT NotasEscr.nrInscEstab, NotasEscr.cnpjPrestador, COUNT(NotasEscr.Empresa_nfe) AS QTDE")
                sSQL.AppendLine("           FROM " & dadosEvento.tabelaNotasFiscais & " NotasEscr")
                sSQL.AppendLine("           WHERE NotasEscr.EmpresaEscr_nfe = " & dadosEvento.CodigoEmpresaMatriz)
                sSQL.AppendLine("            GROUP BY NotasEscr.nrInscEstab, NotasEscr.cnpjPrestador")
                sSQL.AppendLine(") AS Escr")
                sSQL.AppendLine("    ON Escr.nrInscEstab = Notas.nrInscEstab")
                sSQL.AppendLine("    AND Escr.cnpjPrestador = Notas.cnpjPrestador")

                ' On failure the error is logged under "REINF" and Nothing is returned instead of
                ' rethrown, so callers must test the result before using it.
                Return ne.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception

                Helpers.Sistema.UAUInfra.UAULogger.LogError(ex, "REINF")
                Return Nothing

            End Try
        End Function

        ''' <summary>
        ''' Consulta os beneficiários a partir de uma tabela temporária de notas fiscais
        ''' </summary>
        ''' <param name="dadosEvento">Dados do evento a ser gerado</param>
        ''' <param name="tipoPessoa">Tipo de pessoa utilizada para a consulta. Caso seja para Pessoa Física,
        ''' utilizar a constante tipos.TIPOPESSOA.PESSOAFISICA e, para Pessoa Jurídica, utilizar a
        ''' constante tipos.TIPOPESSOA.PESSOAJURIDICA</param>
        ''' <returns></returns>
        ''' <remarks>Quando a nota possui mais de uma empresa de escrituração, será selecionada apenas uma 
        ''' empresa de escrituração para geração do evento, neste caso, será utilizada a matriz.</remarks>
        Private Function ConsultarBeneficiarios(dadosEvento As DadosBaseEvento, tipoPessoa As Integer) As UAUADODB.Recordset

            Dim sSQL As New StringBuilder
            Dim ne As New NotasFiscaisEnt
            Dim rsPessoas As UAUADODB.Recordset = New UAUADODB.Recordset()
            Dim gerador As GerNotaFiscal = New GerNotaFiscal

            Try
                'SELECIONANDO O BENEFICIÁRIO E O PRESTADOR
                sSQL.AppendLine("SELECT DISTINCT Notas.nrInscEstab, Notas.beneficiario, ")
                sSQL.AppendLine("	CASE WHEN Eventos.QTDE = 1 THEN Empresa_nfe ELSE EmpresaEscr_nfe END AS Empresa ")
                sSQL.AppendLine("FROM " & dadosEvento.tabelaNotasFiscais & " AS Notas ")
                sSQL.AppendLine(" LEFT JOIN ( ")
                sSQL.AppendLine("			SELECT Eventos.nrInscEstab, Eventos.beneficiario, COUNT(Eventos.Empresa_nfe) AS QTDE ")
                sSQL.AppendLine("			FROM ( ")
                sSQL.AppendLine("					SELECT nrInscEstab, beneficiario, Empresa_nfe ")
                sSQL.AppendLine("					FROM " & dadosEvento.tabelaNotasFiscais & " ")
                ' tipoPessoa filters both the counting subquery and the outer rows, so the company
                ' count and the returned pairs cover the same person type.
                sSQL.AppendLine("					WHERE Tipo = " & tipoPessoa & " ")
                sSQL.AppendLine("					GROUP BY nrInscEstab, beneficiario, Empresa_nfe ")
                sSQL.AppendLine("			) AS Eventos ")
                sSQL.AppendLine("			GROUP BY Eventos.nrInscEstab, Eventos.beneficiario ")
                sSQL.AppendLine(") AS Eventos ")
                sSQL.AppendLine("    ON Eventos.nrInscEstab = Notas.nrInscEstab ")
                sSQL.AppendLine("    AND Eventos.beneficiario = Notas.beneficiario ")
                sSQL.AppendLine("WHERE Notas.Tipo = " & tipoPessoa & " ")

                Return ne.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception

                Helpers.Sistema.UAUInfra.UAULogger.LogError(ex, "REINF")
                ' As in ConsultarPrestadores, errors are logged and Nothing is returned, so
                ' callers must check for it.
                Return Nothing

            End Try
        End Function

        ''' <summary>
        ''' Consulta as entidades que não possuem eventos gerados. As entidades podem ser "Prestadores", "Beneficiários"
        ''' e "Estabelecimentos", dependendo do evento que está sendo consultado.
        ''' </summary>
        ''' <param name="dadosEvento">Dados do evento a ser gerado</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConsultarEntidadesLigadas(dadosEvento As DadosBaseEvento) As UAUADODB.Recordset

            Dim sSQL As New StringBuilder
            Dim ne As New NotasFiscaisEnt

            Try
                'SELECIONANDO SCP
                sSQL.AppendLine("SELECT DISTINCT Notas.nrInscEstab, Notas.nrInscSCP ")
                sSQL.AppendLine("FROM " & dadosEvento.tabelaNotasFiscais & " AS Notas")
                sSQL.AppendLine("LEFT JOIN ( ")
                sSQL.AppendLine("	   		SELECT IdentificadorSCP_evtr, Situacao_evtr ")
                sSQL.AppendLine("	   		FROM EventoREINF ")
                sSQL.AppendLine("			WHERE EmpresaEscr_evtr = " & dadosEvento.CodigoEmpresaMatriz & " ")
                ' DataReferencia is formatted as MM/dd/yyyy so the string literal compares with
                ' DataInicio_evtr as a date.
                sSQL.AppendLine("               AND EventoREINF.DataInicio_evtr = '" & dadosEvento.DataReferencia.ToString("MM/dd/yyyy") & "' ")
                sSQL.AppendLine(String.Format("				AND EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                sSQL.AppendLine(") AS EventoREINF ")
                ' The event is matched by SCP identifier only, since the subquery already
                ' restricts events to the matrix, reference date and event code.
                sSQL.AppendLine("	ON Notas.nrInscSCP = EventoREINF.IdentificadorSCP_evtr ")
                sSQL.AppendLine("WHERE Notas.nrInscSCP IS NOT NULL ")
                sSQL.AppendLine("    AND (EventoREINF.IdentificadorSCP_evtr IS NULL ")
                sSQL.AppendLine("    OR (EventoREINF.IdentificadorSCP_evtr IS NOT NULL AND Situacao_evtr = " & Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado) & ")) ")


                Return ne.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception
                ' Unlike the other query methods, this one rethrows instead of logging and
                ' returning Nothing.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Consulta as notas geradoras
        ''' </summary>
        ''' <param name="dadosEvento">Dados do evento a ser gerado</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConsultarNFEvento(ByVal dadosEvento As DadosBaseEvento) As UAUADODB.Recordset
            Dim sSql As New StringBuilder
            Dim ne As New NotasFiscaisEnt
            Dim rsNotas As UAUADODB.Recordset = New UAUADODB.Recordset()

            Try
                ' ISNULL turns a missing SCP into '' and every missing amount into 0, so callers
                ' can read the fields without NULL checks.
                sSql.AppendLine("SELECT	Empresa_nfe, Num_nfe, DataPagamento, ISNULL(nrInscSCP, '') AS nrInscSCP, tipoDado, NumDocTransf, DataTransf, BancoDebTransf, ContaDebTransf, ")
                sSql.AppendLine("        ISNULL(TotalNota, 0) AS TotalNota, ISNULL(ValBaseIRRF, 0) AS ValBaseIRRF, ISNULL(ValImpIRRF, 0) AS ValImpIRRF, ISNULL(ValBasePIS, 0) AS ValBasePIS, ")
                sSql.AppendLine("        ISNULL(ValImpPIS, 0) AS ValImpPIS, ISNULL(ValBaseCOFINS, 0) AS ValBaseCOFINS, ISNULL(ValImpCOFINS, 0) AS ValImpCOFINS, ISNULL(ValBaseCSLL, 0) AS ValBaseCSLL,")
                sSql.AppendLine("        ISNULL(ValImpCSLL, 0) AS ValImpCSLL, ISNULL(ValBaseAgregado, 0) AS ValBaseAgregado, ISNULL(ValImpAgregado, 0) AS ValImpAgregado, RendimentoExterno")
                sSql.AppendLine("FROM " & dadosEvento.tabelaNotasFiscais & " ")
                ' Single quotes in the establishment and beneficiary values are doubled so they
                ' stay inside the SQL string literals.
                sSql.AppendLine("WHERE nrInscEstab = '" & Replace(dadosEvento.nInscEstabelecimento, "'", "''") & "' ")
                sSql.AppendLine("   AND Beneficiario = '" & Replace(dadosEvento.CnpjPrestadorTomador, "'", "''") & "' ")
                ' Grouping by every selected column works like DISTINCT: identical rows of the
                ' same note collapse into one, while rows differing in any column stay separate.
                sSql.AppendLine("GROUP BY Empresa_nfe, Num_nfe, DataPagamento, nrInscSCP, tipoDado, NumDocTransf, DataTransf, BancoDebTransf, ContaDebTransf,")
                sSql.AppendLine(" TotalNota, ValBaseIRRF, ValImpIRRF, ValBasePIS, ValImpPIS, ValBaseCOFINS, ValImpCOFINS, ValBaseCSLL, ValImpCSLL, ValBaseAgregado, ValImpAgregado, RendimentoExterno")

                Return ne.LoadSqlRecordset(sSql.ToString)

            Catch ex As Exception

                Helpers.Sistema.UAUInfra.UAULogger.LogError(ex, "REINF")
                ' On any error the failure is logged under "REINF" and Nothing is returned rather
                ' than an empty recordset.
                Return Nothing

            End Try
        End Function
#End Region

#End Region

    End Class
End Namespace
