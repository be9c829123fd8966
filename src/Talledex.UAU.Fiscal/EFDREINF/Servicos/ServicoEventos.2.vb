' Reads EFD-REINF events, the companies and active configurations a user may pick, and the
' invoices tied to events, from the database into lists of plain objects for the caller. Every
' method shares the class-level sql builder, result recordset and oEventoReinf loader: it clears
' sql, builds one statement, runs it through oEventoReinf.LoadSqlRecordset, copies each row until
' EOF, then sets result to Nothing. Because sql and result are shared, two of these methods must
' not run at the same time on one instance. ListarNotasFiscais runs this cycle twice and merges
' outbound and inbound invoices into one list.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Servicos
    Partial Public Class ServicoEventos

#Region "Variáveis"

#End Region

        ''' <summary>
        ''' Lists the events for the month of dtReferencia that are waiting to be sent, or that were
        ''' already sent when buscarEventoEnviado is True. It returns one item per company, event
        ''' code and registration month, not one per event row.
        ''' </summary>
        Public Function ListarEvento(dtReferencia As Date, Optional buscarEventoEnviado As Boolean = False) As List(Of EventoPendente)

            Dim retorno = New List(Of EventoPendente)

            ' The builder is shared with the other methods, so it must be emptied before a new
            ' statement is built.
            sql.Clear()
            ' CONVERT style 103 renders a date as dd/mm/yyyy and RIGHT(..., 7) keeps mm/yyyy. So a
            ' registration on day 15 of month 03 becomes '03/yyyy', and DtCadastro ends up as that
            ' month/year text rather than a date.
            sql.AppendLine("SELECT EmpresaEscr_evtr, CodEvento_evtr, RIGHT(CONVERT(VARCHAR(10), DataCadastro_evtr, 103), 7) AS DataCadastro")
            sql.AppendLine("FROM EventoREINF")
            ' dtReferencia.ToString("MM/yyyy") yields the same mm/yyyy shape as the SQL
            ' expression, so the comparison is a plain text match on month and year. The opening
            ' parenthesis closes on the next line, so the situation filter that follows applies to
            ' both branches of the OR.
            sql.AppendFormat("WHERE (RIGHT(CONVERT(VARCHAR(10), DataInicio_evtr, 103), 7) = '{0}'", Trim(dtReferencia.ToString("MM/yyyy")))
            ' R1000 events match whatever their start month, so they are listed for every
            ' reference month.
            sql.AppendLine("OR CodEvento_evtr = 'R1000')")

            ' The two modes select disjoint sets of situations: Enviado/Aprovado when looking for
            ' sent events, NaoEnviado/Rejeitado when looking for pending ones.
            If buscarEventoEnviado Then
                sql.AppendLine(String.Format("AND Situacao_evtr IN ({0},{1})", Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Enviado), Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Aprovado)))
                ' In the sent mode, R5001, R9000 and R9001 events are left out of the list.
                sql.AppendLine(" AND CodEvento_evtr <> 'R5001' AND CodEvento_evtr <> 'R9001' AND CodEvento_evtr <> 'R9000' ")
            Else
                sql.AppendLine(String.Format("AND Situacao_evtr IN ({0})", Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado) & "," & Integer.Parse(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
            End If

            ' The grouping collapses every event of the same company, code and registration month
            ' into one row. That is why only these three columns can be selected.
            sql.AppendLine("GROUP BY EmpresaEscr_evtr, CodEvento_evtr, RIGHT(CONVERT(VARCHAR(10), DataCadastro_evtr, 103), 7)")

            result = oEventoReinf.LoadSqlRecordset(sql.ToString)

            While Not result.EOF

                Dim oEvento = New EventoPendente

                oEvento.CodEvento = result.Fields("CodEvento_evtr").Value
                oEvento.DtCadastro = result.Fields("DataCadastro").Value
                oEvento.EmpresaMatriz = result.Fields("EmpresaEscr_evtr").Value
                ' The query returns only the bookkeeping company, so Empresa is filled with the
                ' same value as EmpresaMatriz.
                oEvento.Empresa = oEvento.EmpresaMatriz

                retorno.Add(oEvento)
                result.MoveNext()

            End While

            result = Nothing

            Return retorno
        End Function

        ''' <summary>
        ''' Lists every EventoREINF row with no month, situation or grouping filter. The same
        ''' company, code and registration month can therefore appear many times, one item per
        ''' stored event.
        ''' </summary>
        Public Function ListarEventosAuditoria(dtReferencia As Date) As List(Of EventoPendente)

            Dim retorno = New List(Of EventoPendente)

            sql.Clear()
            ' DataCadastro uses the same dd/mm/yyyy to mm/yyyy trim as ListarEvento, so both
            ' methods fill DtCadastro with text in one format.
            sql.AppendLine("SELECT EmpresaEscr_evtr, CodEvento_evtr, RIGHT(CONVERT(VARCHAR(10), DataCadastro_evtr, 103), 7) AS DataCadastro")
            sql.AppendLine("FROM EventoREINF")

            result = oEventoReinf.LoadSqlRecordset(sql.ToString)

            While Not result.EOF

                Dim oEvento = New EventoPendente

                oEvento.CodEvento = result.Fields("CodEvento_evtr").Value
                oEvento.DtCadastro = result.Fields("DataCadastro").Value
                oEvento.EmpresaMatriz = result.Fields("EmpresaEscr_evtr").Value
                oEvento.Empresa = oEvento.EmpresaMatriz

                retorno.Add(oEvento)
                result.MoveNext()

            End While

            result = Nothing

            Return retorno
        End Function

        ''' <summary>
        ''' Returns the companies the user reaches through at least one work in ObrUsr/Obras that
        ''' are flagged to send EFD-REINF. Their tax IDs come back masked, and the environment comes
        ''' back as display text.
        ''' </summary>
        Public Function ListarEmpresa(usuario As String) As List(Of SelecaoEmpresa)

            Dim retorno = New List(Of SelecaoEmpresa)
            Dim oConfigSPEDPisCofins = New ConfigSPEDPisCofins

            sql.Clear()
            sql.AppendLine("Select emp_uo, Desc_emp, ")
            sql.AppendLine("    Case TipoInsc_emp  ")
            ' A TipoInsc_emp of 1 formats 14 digits as a CNPJ: '12345678000199' becomes
            ' '12.345.678/0001-99'. Any other value formats 11 digits as a CPF: '12345678901'
            ' becomes '123.456.789-01'.
            sql.AppendLine("    When 1 Then LEFT(CGC_emp, 2) + '.' + SUBSTRING(CGC_emp,3,3)+ '.' + SUBSTRING(CGC_emp,6,3) + '/' + SUBSTRING(CGC_emp,9,4) + '-' + RIGHT(CGC_emp,2) ")
            sql.AppendLine("    Else LEFT(CGC_emp,3) + '.' + SUBSTRING(CGC_emp,4,3) + '.' + SUBSTRING(CGC_emp,7,3) + '-' + RIGHT(CGC_emp,2) ")
            sql.AppendLine("    End As CGC_emp , ")
            ' Tipo is always the literal '1 - Matriz'. Rows with EmpRH.Tipo_erh = 2 are filtered
            ' out below rather than labelled differently.
            sql.AppendLine("    '1 - Matriz' AS Tipo_erh,")
            ' Only a value of 1 is shown as production. Any other value, including NULL, is shown
            ' as homologation.
            sql.AppendLine("    CASE TipoAmbienteReinf_efisc WHEN 1 THEN '1 - Produção' ELSE '2 - Homologação' END AS TipoAmbienteReinf_efisc ")
            sql.AppendLine("From Empresas ")
            sql.AppendLine("INNER JOIN ObrUsr ")
            sql.AppendLine("    On Empresas.Codigo_emp = ObrUsr.emp_uo ")
            sql.AppendLine("INNER JOIN Obras  ")
            ' Joining through Obras keeps only work links that exist for the same company. A user
            ' with several works in one company yields several rows, which the GROUP BY below
            ' merges into one per company.
            sql.AppendLine("    On ObrUsr.obr_uo = Obras.cod_obr ")
            sql.AppendLine("    And ObrUsr.Emp_uo = Obras.Empresa_obr ")
            sql.AppendLine("INNER JOIN EmpRH ")
            sql.AppendLine("    On EmpRH.Empresa_erh = Empresas.Codigo_emp ")
            sql.AppendLine("INNER JOIN EmpFiscal")
            sql.AppendLine("    ON Empresa_efisc = Codigo_emp")
            ' Single quotes in the user name are doubled, so a name such as O'Neil stays inside
            ' the SQL string literal.
            sql.AppendFormat("WHERE ObrUsr.usr_uo = '{0}' ", Replace(usuario, "'", "''"))
            sql.AppendLine("    AND EmpRH.Tipo_erh <> 2")
            sql.AppendLine("    AND EnviarEFDReinf_efisc = 1")
            sql.AppendLine("GROUP BY emp_uo, Desc_emp, TipoInsc_emp, CGC_emp, Tipo_erh, TipoAmbienteReinf_efisc")
            sql.AppendLine("ORDER BY emp_uo")


            result = oEventoReinf.LoadSqlRecordset(sql.ToString)

            If Not result.EOF Then
                While Not result.EOF
                    Dim oEmpresa = New SelecaoEmpresa
                    oEmpresa.Codigo = result.Fields("emp_uo").Value
                    oEmpresa.Descricao = result.Fields("Desc_emp").Value
                    oEmpresa.CGC = result.Fields("CGC_emp").Value
                    oEmpresa.Tipo = result.Fields("Tipo_erh").Value
                    oEmpresa.TipoAmbiente = result.Fields("TipoAmbienteReinf_efisc").Value
                    retorno.Add(oEmpresa)
                    result.MoveNext()
                End While
            End If

            result = Nothing

            Return retorno

        End Function

        ''' <summary>
        ''' Lists the active PIS/COFINS SPED configurations of the companies the user is linked to
        ''' in ObrUsr. DISTINCT removes the repeats caused by a user having several works in the
        ''' same company.
        ''' </summary>
        Public Function ListarConfiguracao(usuario As String) As List(Of SelecaoConfiguracao)

            Dim retorno = New List(Of SelecaoConfiguracao)

            sql.Clear()
            sql.AppendLine("SELECT DISTINCT Num_cspc, Descricao_cspc, EmpresaEscr_cspc, Tributacao_cspc, ")
            sql.AppendLine("       Empresas.Desc_emp, Empresas.CGC_emp, EmpFiscal.RegTributario_efisc ")
            sql.AppendLine("FROM ConfigSPEDPisCofins  ")
            sql.AppendLine("INNER JOIN Empresas ")
            sql.AppendLine("	ON ConfigSPEDPisCofins.EmpresaEscr_cspc = Empresas.Codigo_emp ")
            sql.AppendLine("INNER JOIN EmpFiscal ")
            sql.AppendLine("	ON Empresas.Codigo_emp = EmpFiscal.Empresa_efisc ")
            sql.AppendLine("INNER JOIN ObrUsr ")
            sql.AppendLine("	ON Empresas.Codigo_emp = ObrUsr.emp_uo ")
            sql.AppendFormat("WHERE ObrUsr.usr_uo = '{0}' ", Replace(usuario, "'", "''"))
            ' AtivoInat_cspc = 0 is the condition used to keep a configuration in the list.
            sql.AppendLine("AND ConfigSPEDPisCofins.AtivoInat_cspc = 0 ")

            result = oEventoReinf.LoadSqlRecordset(sql.ToString)

            If Not result.EOF Then
                While Not result.EOF
                    Dim oConfiguracao = New SelecaoConfiguracao
                    ' Only number, description, company and taxation are copied. The company and
                    ' tax-regime columns in the SELECT do not reach the returned objects.
                    oConfiguracao.Codigo = result.Fields("Num_cspc").Value
                    oConfiguracao.Descricao = result.Fields("Descricao_cspc").Value
                    oConfiguracao.Empresa = result.Fields("EmpresaEscr_cspc").Value
                    oConfiguracao.Tributacao = result.Fields("Tributacao_cspc").Value
                    retorno.Add(oConfiguracao)
                    result.MoveNext()
                End While
            End If

            result = Nothing

            Return retorno

        End Function

        ''' <summary>
        ''' Builds one list of invoices linked to events that start in the month of dtReferencia.
        ''' Outbound invoices come first, tagged EnTipoNota.Saida, then inbound ones tagged
        ''' EnTipoNota.Entrada. Status, type and electronic flag are turned into 'code - label'
        ''' text.
        ''' </summary>
        Public Function ListarNotasFiscais(dtReferencia As Date) As List(Of NotasFiscais)

            Dim retorno = New List(Of NotasFiscais)

            sql.Clear()
            ' The outbound query has no GROUP BY. An invoice linked to several events, or several
            ' times, yields one item per link, each carrying that link's event number and values.
            sql.AppendLine("SELECT NotasFiscais.Empresa_nf, NotasFiscais.Especie_nf, CAST( NotasFiscais.Num_nf AS varchar) AS Num_nf, NotasFiscais.Tipo_nf, ")
            sql.AppendLine("		NotasFiscais.Serie_nf, NotasFiscais.NumNfAux_nf, NotasFiscais.Status_nf, NotasFiscais.DataEmis_nf, ")
            sql.AppendLine("		NotasFiscais.DataSaiEnt_nf, NotasFiscais.SituacaoAux_nf, NotasFiscais.NfEletronica_nf,  ")
            sql.AppendLine("		EventoREINFNotaFiscalSaida.NumEvento_evtrnf, NotasFiscais.ValorTotNota_nf, CodPes_nf, Nome_pes , Pessoas.cpf_pes AS CNPJPessoa,")
            sql.AppendLine("		ValTotalBruto_evtrnf AS ValorBruto, ValBaseCalculoINSS_evtrnf AS ValorBaseINSS, ValINSS_evtrnf AS ValorINSS")
            sql.AppendLine("FROM NotasFiscais  ")
            sql.AppendLine("INNER JOIN EventoREINFNotaFiscalSaida ")
            sql.AppendLine("	ON EventoREINFNotaFiscalSaida.EmpresaNF_evtrnf = NotasFiscais.Empresa_nf ")
            sql.AppendLine("	AND EventoREINFNotaFiscalSaida.NumNF_evtrnf = NotasFiscais.Num_nf  ")
            sql.AppendLine("INNER JOIN EventoREINF  ")
            sql.AppendLine("	ON NumEvento_evtr = EventoREINFNotaFiscalSaida.NumEvento_evtrnf ")
            sql.AppendLine("LEFT JOIN Pessoas ")
            sql.AppendLine("    ON CodPes_nf = Cod_pes  ")
            ' Events are matched by start month with the same mm/yyyy text comparison used in
            ' ListarEvento.
            sql.AppendFormat("WHERE RIGHT(CONVERT(VARCHAR(10), DataInicio_evtr, 103), 7) = '{0}'", Trim(dtReferencia.ToString("MM/yyyy")))

            result = oEventoReinf.LoadSqlRecordset(sql.ToString)

            If Not result.EOF Then
                While Not result.EOF
                    Dim nf = New NotasFiscais()
                    nf.Empresa = result.Fields("Empresa_nf").Value
                    nf.Numero = result.Fields("NumNfAux_nf").Value
                    nf.NumEvento = result.Fields("NumEvento_evtrnf").Value

                    ' Outbound status codes are 0 Normal and 1 Cancelada. Any other value leaves
                    ' Status as an empty string.
                    Select Case result.Fields("Status_nf").Value

                        Case 0
                            nf.Status = "0 - Normal"

                        Case 1
                            nf.Status = "1 - Cancelada"

                        Case Else
                            nf.Status = ""

                    End Select


                    ' Type codes 0, 1 and 2 map to Estadual, Municipal and Mista, and the same
                    ' mapping is repeated for inbound invoices. Unknown codes give an empty
                    ' string.
                    Select Case result.Fields("Tipo_nf").Value

                        Case 0
                            nf.Tipo = "0 - Estadual"

                        Case 1
                            nf.Tipo = "1 - Municipal"

                        Case 2
                            nf.Tipo = "2 - Mista"

                        Case Else
                            nf.Tipo = ""

                    End Select

                    nf.Especie = result.Fields("Especie_nf").Value

                    ' Only False and True are handled. Any other field value leaves Eletronica as
                    ' the NotasFiscais object set it.
                    Select Case result.Fields("NfEletronica_nf").Value

                        Case False
                            nf.Eletronica = "0 - Não"


                        Case True
                            nf.Eletronica = "1 - Sim"

                    End Select


                    nf.DtEmissao = result.Fields("DataEmis_nf").Value
                    ' ValorNota takes the gross amount stored on the event link, not the invoice
                    ' total ValorTotNota_nf that the query also reads.
                    nf.ValorNota = result.Fields("ValorBruto").Value
                    nf.CodPessoa = result.Fields("CodPes_nf").Value
                    nf.NomePessoa = result.Fields("Nome_pes").Value
                    nf.CNPJPessoa = result.Fields("CNPJPessoa").Value
                    ' Outbound items carry only INSS values. The IR, PIS, COFINS, CSLL and
                    ' aggregate fields are filled only for inbound items.
                    nf.TipoNota = EnTipoNota.Saida
                    nf.TipoDado = 0
                    nf.valorInss = result.Fields("ValorINSS").Value
                    nf.valorBaseInss = result.Fields("ValorBaseINSS").Value
                    retorno.Add(nf)
                    result.MoveNext()

                End While
            End If

            result = Nothing

            ' The second query reuses the same builder and recordset. This is only possible
            ' because the outbound loop has finished and result was released just above.
            sql.Clear()
            sql.AppendLine("SELECT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.Tipo_nfe,")
            sql.AppendLine("	   NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.DataSaiEnt_nfe, NotasFiscaisEnt.Especie_nfe,")
            sql.AppendLine("	   NotasFiscaisEnt.Status_nfe, NotasFiscaisEnt.NfEletronica_nfe, NotasFiscaisEnt.CodPes_nfe,")
            sql.AppendLine("	   Pessoas.Nome_pes, Pessoas.cpf_pes AS CNPJPessoa, EventoREINFNotaFiscalEntrada.NumEvento_evtrnf,")
            ' For event codes starting with R4, the gross value is the invoice's own total. For
            ' other codes it is the sum of the linked gross amounts. An invoice with two links of
            ' 100 and 50 under a non-R4 event reports 150, but under an R4 event it reports
            ' ValorTotNota_nfe.
            sql.AppendLine("	   CASE WHEN EventoREINF.CodEvento_evtr LIKE 'R4%'")
            sql.AppendLine("			THEN NotasFiscaisEnt.ValorTotNota_nfe")
            sql.AppendLine("			ELSE SUM(EventoREINFNotaFiscalEntrada.ValTotalBruto_evtrnf)")
            sql.AppendLine("	   END AS ValorBruto,")
            ' Every tax value is summed over the links that share one invoice and one event. With
            ' the GROUP BY below, each inbound invoice appears once per event it belongs to.
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoIR_evtrnf) AS ValorBaseIR,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValIR_evtrnf) AS ValorIR,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoPIS_evtrnf) AS ValorBasePIS,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValPIS_evtrnf) AS ValorPIS,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoCOFINS_evtrnf) AS ValorBaseCOFINS,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValCOFINS_evtrnf) AS ValorCOFINS,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoCSLL_evtrnf) AS ValorBaseCSLL,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValCSLL_evtrnf) AS ValorCSLL,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoAgreg_evtrnf) AS ValorBaseAgregado,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValAgreg_evtrnf) AS ValorAgregado,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoINSS_evtrnf) AS ValorBaseINSS,")
            sql.AppendLine("	   SUM(EventoREINFNotaFiscalEntrada.ValINSS_evtrnf) AS ValorINSS")
            sql.AppendLine("FROM NotasFiscaisEnt")
            sql.AppendLine("INNER JOIN EventoREINFNotaFiscalEntrada")
            sql.AppendLine("	ON Empresa_nfe = EventoREINFNotaFiscalEntrada.EmpresaNF_evtrnf")
            sql.AppendLine("	AND Num_nfe = EventoREINFNotaFiscalEntrada.NumNF_evtrnf")
            sql.AppendLine("INNER JOIN	EventoREINF")
            sql.AppendLine("	ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf")
            ' The NotaFiscalEntElet join adds no selected or grouped column. It only keeps every
            ' invoice whether or not such a row exists.
            sql.AppendLine("LEFT JOIN NotaFiscalEntElet")
            sql.AppendLine("	ON NotaFiscalEntElet.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe")
            sql.AppendLine("	AND NotaFiscalEntElet.NumNfe_nfee = NotasFiscaisEnt.Num_nfe")
            sql.AppendLine("LEFT JOIN Pessoas")
            sql.AppendLine("	ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes")
            sql.AppendLine(String.Format("WHERE RIGHT(CONVERT(VARCHAR(10), EventoREINF.DataInicio_evtr, 103), 7) = '{0}'", Trim(dtReferencia.ToString("MM/yyyy"))))
            sql.AppendLine("GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe,")
            sql.AppendLine("		 NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.Tipo_nfe,")
            sql.AppendLine("	     NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.DataSaiEnt_nfe,")
            ' ValorTotNota_nfe and CodEvento_evtr have to be in the GROUP BY, because the CASE
            ' above uses them outside an aggregate.
            sql.AppendLine("		 NotasFiscaisEnt.ValorTotNota_nfe, NotasFiscaisEnt.Especie_nfe,")
            sql.AppendLine("		 NotasFiscaisEnt.Status_nfe, NotasFiscaisEnt.NfEletronica_nfe,")
            sql.AppendLine("	     NotasFiscaisEnt.CodPes_nfe, Pessoas.Nome_pes, Pessoas.cpf_pes,")
            sql.AppendLine("	     EventoREINFNotaFiscalEntrada.NumEvento_evtrnf, EventoREINF.CodEvento_evtr")

            result = oEventoReinf.LoadSqlRecordset(sql.ToString)

            If Not result.EOF Then
                While Not result.EOF
                    Dim nf = New NotasFiscais()
                    nf.Empresa = result.Fields("Empresa_nfe").Value
                    nf.Numero = result.Fields("NumNfAux_nfe").Value
                    nf.NumEvento = result.Fields("NumEvento_evtrnf").Value

                    ' Inbound status codes differ from outbound ones: 0 Pendente, 1 Conferida and
                    ' 2 Cancelada. Anything else gives an empty string.
                    Select Case result.Fields("Status_nfe").Value

                        Case 0
                            nf.Status = "0 - Pendente"

                        Case 1
                            nf.Status = "1 - Conferida"

                        Case 2
                            nf.Status = "2 - Cancelada"

                        Case Else
                            nf.Status = ""

                    End Select


                    Select Case result.Fields("Tipo_nfe").Value

                        Case 0
                            nf.Tipo = "0 - Estadual"

                        Case 1
                            nf.Tipo = "1 - Municipal"

                        Case 2
                            nf.Tipo = "2 - Mista"

                        Case Else
                            nf.Tipo = ""

                    End Select

                    nf.Especie = result.Fields("Especie_nfe").Value

                    Select Case result.Fields("NfEletronica_nfe").Value

                        Case False
                            nf.Eletronica = "0 - Não"


                        Case True
                            nf.Eletronica = "1 - Sim"

                    End Select


                    nf.DtEmissao = result.Fields("DataEmis_nfe").Value
                    nf.ValorNota = result.Fields("ValorBruto").Value
                    nf.TipoNota = EnTipoNota.Entrada
                    nf.CodPessoa = result.Fields("CodPes_nfe").Value
                    nf.NomePessoa = result.Fields("Nome_pes").Value
                    nf.CNPJPessoa = result.Fields("CNPJPessoa").Value
                    nf.TipoDado = 0
                    ' The lower-case names match the ValorBase... aliases of the query, because
                    ' ADO looks up field names without regard to case.
                    nf.valorBaseIR = result.Fields("valorBaseIR").Value
                    nf.valorIR = result.Fields("valorIR").Value
                    nf.valorBasePIS = result.Fields("valorBasePIS").Value
                    nf.valorPIS = result.Fields("valorPIS").Value
                    nf.valorBaseCOFINS = result.Fields("valorBaseCOFINS").Value
                    nf.valorCOFINS = result.Fields("valorCOFINS").Value
                    nf.valorBaseCSLL = result.Fields("valorBaseCSLL").Value
                    nf.valorCSLL = result.Fields("valorCSLL").Value
                    nf.valorBaseAgregado = result.Fields("valorBaseAgregado").Value
                    nf.valorAgregado = result.Fields("valorAgregado").Value
                    nf.valorInss = result.Fields("ValorINSS").Value
                    nf.valorBaseInss = result.Fields("ValorBaseINSS").Value
                    retorno.Add(nf)
                    result.MoveNext()
                End While
            End If

            result = Nothing

            Return retorno

        End Function

    End Class
End Namespace
