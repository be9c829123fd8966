' Imports accounting entries of two kinds, fiscal and societario, validates them and writes them
' to the LancFiscal and LancSocietario tables. A spreadsheet-style ADO recordset is checked for
' its columns and cell types, turned into Importacao.Lancamentos, serialized to XML and checked
' against the XSD, then handed to the XML overload, which callers may also use directly. That
' overload deserializes, sorts, checks mandatory fields, runs the database validations and, if all
' pass, stages the rows and saves both tables inside one transaction. Every stage reports through
' Comp.ResultadoExecucao, and most validators keep just the last failure message they meet.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Repositorio

Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Fiscal.Importacao
Imports Talledex.UAU.Fiscal.Impostos

''' <summary>
''' Exposed to COM through ComClass; members marked ComVisible(False) stay hidden from COM clients
''' and are reachable from .NET code alone.
''' </summary>
<ComClass()>
Public Class GerLancamentoFiscalImp
    Implements IDisposable
    ''' <summary>
    ''' Set to True by Dispose(Boolean); the class holds nothing else to release, so disposing has
    ''' no further effect.
    ''' </summary>
    Private disposedValue As Boolean = False

    ''' <summary>
    ''' XML entry point. Stages run in a fixed order, each reached only when the previous one
    ''' returned Sucesso: deserialization, mandatory fields, database validation, insertion.
    ''' gerenciaTransacaoExternamente is forwarded to InserirLancamentos, where True leaves the
    ''' commit to the caller and stores IDLanc and Observacao from the input. Exceptions escape
    ''' unchanged, unlike the recordset overload, which turns them into a failed result.
    ''' </summary>
    <ComVisible(False)>
    Public Function ImportarLancamentosContabeis(ByVal dadosLacamentosXml As String, usrLogin As String, Optional gerenciaTransacaoExternamente As Boolean = False) As Comp.ResultadoExecucao
        Try
            Dim xMLSerializador As New Comp.Utilitarios.Web.XML.XMLSerializador
            Dim Lancamentos As New Importacao.Lancamentos
            Dim err As New System.Exception
            Dim resultado As New Comp.ResultadoExecucao
            ' err is handed to the serializer to receive deserialization problems; the branch
            ' below reads err instead of a return value.
            xMLSerializador.Deserializar(dadosLacamentosXml, Lancamentos, err)

            Lancamentos.PreencherLancFisc()

            ' Deserialization counts as successful when err carries no InnerException; otherwise
            ' err.Message becomes the failure message and no validation runs.
            If err.InnerException Is Nothing Then

                ' Sorting by Empresa, then NumSequencia, then TipoLancamento puts rows of one
                ' company and one sequence side by side. InserirLancamentos re-sorts by Empresa
                ' alone with OrderBy, which is stable, so rows that reach it in this order keep it
                ' and each sequence forms one contiguous run for its "new sequence when
                ' NumSequencia changes" rule.
                Lancamentos.listaLancamentoFiscal = Lancamentos.listaLancamentoFiscal.OrderBy(Function(l) l.Empresa).ThenBy(Function(l) l.NumSequencia).ThenBy(Function(l) l.TipoLancamento).ToList
                Lancamentos.listaLancamentoSocietario = Lancamentos.listaLancamentoSocietario.OrderBy(Function(l) l.Empresa).ThenBy(Function(l) l.NumSequencia).ThenBy(Function(l) l.TipoLancamento).ToList

                ' Mandatory-field checks run first; the database-backed checks in
                ' ValidarLancamentosFiscais run only on input that passed them, and insertion only
                ' after both succeed.
                resultado = Me.ValidarDadosObrigatoriosLancamentoFiscais(Lancamentos.listaLancamento)
                If resultado.Sucesso Then
                    resultado = ValidarLancamentosFiscais(Lancamentos, usrLogin)
                    If resultado.Sucesso Then
                        Dim resultadoInsercao As New Comp.ResultadoExecucao
                        ' On success the insertion result carries a message with the count of
                        ' migrated rows; its flag and message become the returned result.
                        resultadoInsercao = InserirLancamentos(Lancamentos.listaLancamento, usrLogin, gerenciaTransacaoExternamente)
                        resultado.Sucesso = resultadoInsercao.Sucesso
                        resultado.Mensagem = resultadoInsercao.Mensagem
                    End If
                End If
            Else
                resultado.Sucesso = False
                resultado.Mensagem = err.Message
            End If
            Return resultado
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps each recordset row to an entry object. With manterCompatibilidade True the legacy
    ''' layout is read (columns suffixed _LF) and each row becomes a LancamentoFiscal; otherwise the
    ''' "lancamento" column chooses: "fiscal" in any letter case gives LancamentoFiscal, anything
    ''' else LancamentoSocietario. Text fields pass through TrocarCaracteresEspeciais; Empresa,
    ''' NumSequencia, TipoLancamento and VALOR are assigned from their string form and converted by
    ''' VB's implicit conversion. In the recordset overload ValidaTipoDados runs first, so these
    ''' conversions receive numeric text.
    ''' </summary>
    Public Function ConverterRecordSet(rsLancamentos As Recordset, manterCompatibilidade As Boolean, Optional TemColunaEmpInvestida As Boolean = False) As Importacao.Lancamentos
        Dim resultado As New Comp.ResultadoExecucao

        Dim stream As New StreamClass
        Dim Lancamentos As New Importacao.Lancamentos
        rsLancamentos.Save(stream, PersistFormatEnum.adPersistXML)
        ' The cursor is rewound because ValidaTipoDados leaves it at EOF; without MoveFirst the
        ' loop would read no rows.
        rsLancamentos.MoveFirst()
        While Not rsLancamentos.EOF
            If (manterCompatibilidade) Then
                Dim Lancamento As New Importacao.LancamentoFiscal

                ' A value other than "C" or "D" leaves Lancamento.ACAO as the new object holds it;
                ' in the recordset path ValidaTipoDados has already rejected such rows.
                If rsLancamentos.Fields("ACAO_LF").Value.Equals("C") Then
                    Lancamento.ACAO = LANCAMENTO_ACAO.C
                ElseIf rsLancamentos.Fields("ACAO_LF").Value.Equals("D") Then
                    Lancamento.ACAO = LANCAMENTO_ACAO.D
                End If
                Lancamento.CategoriaMovimentacaoFinanceira = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("CATEGMOVFIN_LF").Value.ToString)
                Lancamento.CONTA = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("CONTA_LF").Value.ToString)
                Lancamento.ContaContraPartida = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("CONTACPARTIDA_LF").Value.ToString)
                ' The date cell is parsed and rewritten as two-digit day, two-digit month and
                ' four-digit year separated by slashes, so converted entries share one textual
                ' date form that later year and month extraction parses.
                Lancamento.Data = Comp.MetodosGerais.TrocarCaracteresEspeciais(Format(Date.Parse(rsLancamentos.Fields("DATA_LF").Value), "dd/MM/yyyy"))
                Lancamento.DOC = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("DOC_LF").Value.ToString)
                Lancamento.Empresa = rsLancamentos.Fields("EMPRESA_LF").Value.ToString
                Lancamento.HISTORICO = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("HISTORICO_LF").Value.ToString)
                Lancamento.NUMCHEQUE = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("NUMCHEQUE_LF").Value.ToString)
                Lancamento.NumSequencia = rsLancamentos.Fields("NUMSEQ_LF").Value.ToString
                Lancamento.Obra = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("OBRA_LF").Value.ToString)
                Lancamento.TipoLancamento = rsLancamentos.Fields("TIPO_LF").Value.ToString
                Lancamento.VALOR = rsLancamentos.Fields("VALOR_LF").Value.ToString
                ' EMPRESAINVESTIDA_LF is read only when the column exists, as reported by the
                ' column check; a blank cell leaves EmpresaInvestida as the new object holds it.
                If TemColunaEmpInvestida AndAlso Not rsLancamentos.Fields("EMPRESAINVESTIDA_LF").Value.ToString.Equals("") Then
                    Lancamento.EmpresaInvestida = rsLancamentos.Fields("EMPRESAINVESTIDA_LF").Value.ToString
                End If
                Lancamentos.listaLancamentoFiscal.Add(Lancamento)
            Else
                ' The discriminator is lower-cased before comparing, so "Fiscal" and "FISCAL" both
                ' select the fiscal branch; ValidaTipoDados has already limited this column to
                ' fiscal or societario.
                If rsLancamentos.Fields("lancamento").Value.ToString.ToLower.Equals("fiscal") Then
                    Dim Lancamento As New Importacao.LancamentoFiscal

                    If rsLancamentos.Fields("ACAO").Value.Equals("C") Then
                        Lancamento.ACAO = LANCAMENTO_ACAO.C
                    ElseIf rsLancamentos.Fields("ACAO").Value.Equals("D") Then
                        Lancamento.ACAO = LANCAMENTO_ACAO.D
                    End If
                    Lancamento.CategoriaMovimentacaoFinanceira = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("CategoriaMovimentacaoFinanceira").Value.ToString)
                    Lancamento.CONTA = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("CONTA").Value.ToString)
                    Lancamento.ContaContraPartida = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("ContaContraPartida").Value.ToString)
                    Lancamento.Data = Comp.MetodosGerais.TrocarCaracteresEspeciais(Format(Date.Parse(rsLancamentos.Fields("DATA").Value), "dd/MM/yyyy"))
                    Lancamento.DOC = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("DOC").Value.ToString)
                    Lancamento.Empresa = rsLancamentos.Fields("EMPRESA").Value.ToString
                    Lancamento.HISTORICO = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("HISTORICO").Value.ToString)
                    Lancamento.NUMCHEQUE = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("NumCheque").Value.ToString)
                    Lancamento.NumSequencia = rsLancamentos.Fields("NumSequencia").Value.ToString
                    Lancamento.Obra = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("OBRA").Value.ToString)
                    Lancamento.TipoLancamento = rsLancamentos.Fields("TipoLancamento").Value.ToString
                    Lancamento.VALOR = rsLancamentos.Fields("VALOR").Value.ToString
                    If TemColunaEmpInvestida AndAlso Not rsLancamentos.Fields("EMPRESAINVESTIDA").Value.ToString.Equals("") Then
                        Lancamento.EmpresaInvestida = rsLancamentos.Fields("EMPRESAINVESTIDA").Value.ToString
                    End If
                    Lancamentos.listaLancamentoFiscal.Add(Lancamento)
                Else
                    ' Societario entries carry no category, document or cheque number, so those
                    ' columns are not read for them.
                    Dim Lancamento As New Importacao.LancamentoSocietario

                    If rsLancamentos.Fields("ACAO").Value.Equals("C") Then
                        Lancamento.ACAO = LANCAMENTO_ACAO.C
                    ElseIf rsLancamentos.Fields("ACAO").Value.Equals("D") Then
                        Lancamento.ACAO = LANCAMENTO_ACAO.D
                    End If
                    Lancamento.CONTA = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("CONTA").Value.ToString)
                    Lancamento.ContaContraPartida = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("ContaContraPartida").Value.ToString)
                    Lancamento.Data = Comp.MetodosGerais.TrocarCaracteresEspeciais(Format(Date.Parse(rsLancamentos.Fields("DATA").Value), "dd/MM/yyyy"))
                    Lancamento.Empresa = rsLancamentos.Fields("EMPRESA").Value.ToString
                    Lancamento.HISTORICO = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("HISTORICO").Value.ToString)
                    Lancamento.NumSequencia = rsLancamentos.Fields("NumSequencia").Value.ToString
                    Lancamento.Obra = Comp.MetodosGerais.TrocarCaracteresEspeciais(rsLancamentos.Fields("OBRA").Value.ToString)
                    Lancamento.TipoLancamento = rsLancamentos.Fields("TipoLancamento").Value.ToString
                    Lancamento.VALOR = rsLancamentos.Fields("VALOR").Value.ToString
                    If TemColunaEmpInvestida AndAlso Not rsLancamentos.Fields("EMPRESAINVESTIDA").Value.ToString.Equals("") Then
                        Lancamento.EmpresaInvestida = rsLancamentos.Fields("EMPRESAINVESTIDA").Value.ToString
                    End If
                    Lancamentos.listaLancamentoSocietario.Add(Lancamento)
                End If
            End If
            rsLancamentos.MoveNext()
        End While
        ' Returns the entries split between listaLancamentoFiscal and listaLancamentoSocietario,
        ' each in recordset order.
        Return Lancamentos

    End Function

    ''' <summary>
    ''' Column check for the legacy layout. TemColunaEmpInvestida is ByRef and becomes True when a
    ''' field is named empresainvestida_lf in any letter case; the caller hands it on to
    ''' ConverterRecordSet so the optional column is read only when present. A recordset with fewer
    ''' than 13 fields fails with a message about the column count.
    ''' </summary>
    Private Function ExisteColunasExcelLancFiscal(rsLancFiscal As Recordset, Optional ByRef TemColunaEmpInvestida As Boolean = False) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            resultado.Sucesso = True

            ' Expected legacy column names, compared case-insensitively with the recordset field
            ' names; the last entry is the optional invested-company column.
            Dim colunas As New List(Of String)
            colunas.Add("empresa_lf")
            colunas.Add("valor_lf")
            colunas.Add("data_lf")
            colunas.Add("acao_lf")
            colunas.Add("conta_lf")
            colunas.Add("contacpartida_lf")
            colunas.Add("doc_lf")
            colunas.Add("historico_lf")
            colunas.Add("obra_lf")
            colunas.Add("numseq_lf")
            colunas.Add("tipo_lf")
            colunas.Add("numcheque_lf")
            colunas.Add("categmovFin_lf")
            colunas.Add("EmpresaInvestida_lf")

            If rsLancFiscal.Fields.Count >= 13 Then
                For Each coluna As String In colunas
                    Dim encontrou As Boolean = False
                    For i As Integer = 0 To rsLancFiscal.Fields.Count - 1
                        ' The optional-column flag is set during the scan, and the scan for
                        ' "EmpresaInvestida_lf" runs through the fields until it matches, so the
                        ' flag ends True whenever that column exists.
                        If rsLancFiscal.Fields(i).Name.ToLower.Equals("empresainvestida_lf") Then
                            TemColunaEmpInvestida = True
                        End If
                        If rsLancFiscal.Fields(i).Name.ToLower.Equals(coluna.ToLower) Then
                            encontrou = True
                            Exit For
                        End If
                    Next
                    If Not encontrou AndAlso (rsLancFiscal.Fields.Count = 13) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "A coluna [" & coluna & "] não foi encontrada na tela de importação."
                    End If
                Next
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "A quantidade de colunas na tela de importação não está correta. A mesma deve ter 13 colunas (ou 14 caso esteja importando lançamentos de equivalência patrimonial)!"
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recordset entry point for screen or spreadsheet imports. Order: column check for the chosen
    ''' layout, cell type check, conversion to entries, XML serialization, XSD validation, then the
    ''' XML overload with gerenciaTransacaoExternamente False so the rows are committed here. Each
    ''' step runs only if the previous one succeeded. Exceptions are not rethrown; their message
    ''' becomes a failed result.
    ''' </summary>
    Public Function ImportarLancamentosContabeis(rsLancFiscal As Recordset, usrLogin As String, manterCompatibilidade As Boolean) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim Stream As New StreamClass
        rsLancFiscal.Save(Stream, PersistFormatEnum.adPersistXML)

        ' Filled by the column check and passed to ConverterRecordSet; it stays False when the
        ' invested-company column is absent, which stops the converter from reading that field.
        Dim TemColunaEmpInvestida As Boolean
        Try
            Dim Lancamentos As New Importacao.Lancamentos
            Dim xMLSerializador As New Comp.Utilitarios.Web.XML.XMLSerializador

            ' ADO reports RecordCount as -1 when the cursor type cannot count, and that value also
            ' takes the "nothing to import" branch, so the recordset needs a cursor that counts
            ' rows and supports the MoveFirst calls used later.
            If rsLancFiscal.RecordCount > 0 Then
                If (manterCompatibilidade) Then
                    resultado = ExisteColunasExcelLancFiscal(rsLancFiscal, TemColunaEmpInvestida)
                Else
                    resultado = ExisteColunasExcelLancamentosLancFiscal(rsLancFiscal, TemColunaEmpInvestida)
                End If

                If resultado.Sucesso Then
                    resultado = ValidaTipoDados(rsLancFiscal, manterCompatibilidade)
                    If resultado.Sucesso Then
                        Lancamentos = ConverterRecordSet(rsLancFiscal, manterCompatibilidade, TemColunaEmpInvestida)
                        ' Serializing to XML and re-entering through the XML overload gives both
                        ' entry points the same XSD check, sorting and validation chain.
                        Dim dadosLacamentosXml As String = xMLSerializador.Serializar(Lancamentos)

                        resultado = ValidaXMLcomXSD(dadosLacamentosXml)
                        If resultado.Sucesso Then
                            resultado = ImportarLancamentosContabeis(dadosLacamentosXml, usrLogin, False)
                        End If
                    End If
                End If
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "Nao há lancamentos fiscais a importar!"
            End If
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = ex.Message.ToString()
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Writes a blank template workbook at caminhoArquivo whose sheet "Planilha1" holds the header
    ''' row built by BuscaColunasLancamentosLancFiscal, the new layout read when
    ''' manterCompatibilidade is False. The remaining arguments are an empty list or Nothing.
    ''' </summary>
    Public Function GerarModeloLayoutLancamentoFiscal(caminhoArquivo As String) As Comp.ResultadoExecucao
        Try
            Dim arquivoExcel As New ArquivoExcel
            Dim heranca As New List(Of String)
            Dim planilha As String = "Planilha1"

            Dim headerStrings As String = BuscaColunasLancamentosLancFiscal()
            Return arquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, planilha, headerStrings, heranca, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Field-level checks run over every entry of the list. A failed check sets Sucesso to False
    ''' and replaces Mensagem, so the whole list is examined and the caller sees the message of the
    ''' last failure met. Company and general settings are read through Comp.GerConfiguracoesUAU and
    ''' kept in a dictionary, so each setting is read once per company rather than once per entry.
    ''' </summary>
    <ComVisible(False)>
    Private Function ValidarDadosObrigatoriosLancamentoFiscais(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim rLac As New Repositorio.LancFiscal
            Dim resultado As New Comp.ResultadoExecucao
            Dim gerConfiguracoesUAU As New Comp.GerConfiguracoesUAU
            resultado.Sucesso = True

            ' One cache serves three settings; keys embed the setting name to keep them apart. For
            ' company 7 the grouping key is "7_WAgruparLancContrapartida_0" and the history key
            ' "7_WHistoricoContabil", while the works setting is general and uses one key for all
            ' companies.
            Dim LstChaveValorWAgruparLancContrapartidaEmp As New Dictionary(Of String, String)

            For Each lacamento In lancamentos
                ' Each required field is trimmed before the emptiness test, so a field made of
                ' blanks counts as empty.
                If (lacamento.Empresa.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo EMPRESA (número da empresa) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                If (lacamento.Data.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo DATA (data do lançamento) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                If (lacamento.VALOR.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo VALOR (valor do lançamento) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                If (lacamento.CONTA.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo CONTA (número da conta) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                Dim agruparLancContrapartida As String = ""
                Dim chaveDicionarioWAgruparLancContrapartidaEmp As String = lacamento.Empresa & "_" & "WAgruparLancContrapartida" & "_" & "0"

                If Not LstChaveValorWAgruparLancContrapartidaEmp.ContainsKey(chaveDicionarioWAgruparLancContrapartidaEmp) Then
                    agruparLancContrapartida = gerConfiguracoesUAU.ConsultaConfigEmpresa(lacamento.Empresa, "WAgruparLancContrapartida", "0")
                    LstChaveValorWAgruparLancContrapartidaEmp(chaveDicionarioWAgruparLancContrapartidaEmp) = agruparLancContrapartida
                Else
                    agruparLancContrapartida = LstChaveValorWAgruparLancContrapartidaEmp(chaveDicionarioWAgruparLancContrapartidaEmp)
                End If

                ' A missing counter-account fails only for type 0 entries and only when the
                ' company's grouping setting equals "Sim" exactly, with case, unlike the history
                ' setting below. Example: type 0, blank ContaContraPartida and setting "Sim"
                ' fails; the same entry with type 4, or with setting "Nao", passes this check.
                If (lacamento.ContaContraPartida.ToString.Trim().Equals("") And lacamento.TipoLancamento.ToString.Trim().Equals("0") And agruparLancContrapartida = "Sim") Then
                    resultado.Mensagem = "O campo CONTRAPARTIDA (número da conta de contrapartida) é de preenchimento obrigatório enquanto a opção de agrupar por contrapartida estiver marcada!" & vbNewLine
                    resultado.Sucesso = False
                End If

                If (lacamento.ACAO.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo ACAO (D-Debito ou C-Credito) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                If (lacamento.NumSequencia.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo NUMSEQ (Número da Sequencia) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                If (lacamento.TipoLancamento.ToString.Trim().Equals("")) Then
                    resultado.Mensagem = "O campo TIPO (0, 2 ou 4 - Tipo do Lançamento) é de preenchimento obrigatório!" & vbNewLine
                    resultado.Sucesso = False
                End If

                ' A history longer than 500 characters after trimming fails. An empty history
                ' fails only when the company's WHistoricoContabil setting is "Sim", in any letter case.
                If (lacamento.HISTORICO.Trim().Length > 500) Then
                    resultado.Mensagem = "O HISTORICO (Máximo 500 caracteres)" & vbNewLine
                    resultado.Sucesso = False
                ElseIf (lacamento.HISTORICO.Trim().Equals("")) Then
                    Dim tipoHist As String = ""
                    chaveDicionarioWAgruparLancContrapartidaEmp = lacamento.Empresa & "_" & "WHistoricoContabil"
                    If Not LstChaveValorWAgruparLancContrapartidaEmp.ContainsKey(chaveDicionarioWAgruparLancContrapartidaEmp) Then
                        tipoHist = gerConfiguracoesUAU.ConsultaConfigEmpresa(lacamento.Empresa, "WHistoricoContabil", "")
                        LstChaveValorWAgruparLancContrapartidaEmp(chaveDicionarioWAgruparLancContrapartidaEmp) = tipoHist
                    Else
                        tipoHist = LstChaveValorWAgruparLancContrapartidaEmp(chaveDicionarioWAgruparLancContrapartidaEmp)
                    End If

                    If (tipoHist.ToUpper = "SIM") Then
                        resultado.Mensagem = "* HISTORICO (É obrigatório, conforme configuração do sistema.)" & vbNewLine
                        resultado.Sucesso = False
                    End If
                End If

                ' The works code is limited to five characters after trimming. A blank code fails
                ' only when the general setting WLancContabilComObra equals "Sim" with case; the
                ' setting is read on the first blank code and reused from the cache afterwards.
                If (lacamento.Obra.Trim().Length > 5) Then
                    resultado.Mensagem = "* OBRA (Máximo 5 caracteres)" & vbNewLine
                    resultado.Sucesso = False
                ElseIf (lacamento.Obra.Trim().Equals("")) Then
                    Dim lancContabilComObra As String = ""
                    chaveDicionarioWAgruparLancContrapartidaEmp = "ConfGeral_" & "WLancContabilComObra" & "_" & "Nao"
                    If Not LstChaveValorWAgruparLancContrapartidaEmp.ContainsKey(chaveDicionarioWAgruparLancContrapartidaEmp) Then
                        lancContabilComObra = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WLancContabilComObra", "Nao")
                        LstChaveValorWAgruparLancContrapartidaEmp(chaveDicionarioWAgruparLancContrapartidaEmp) = lancContabilComObra
                    Else
                        lancContabilComObra = LstChaveValorWAgruparLancContrapartidaEmp(chaveDicionarioWAgruparLancContrapartidaEmp)
                    End If

                    If (lancContabilComObra = "Sim") Then
                        resultado.Mensagem = "* OBRA (É obrigatório, conforme configuração do sistema.)" & vbNewLine
                        resultado.Sucesso = False
                    End If
                End If

                ' Invested-company rules, identical for both entry kinds: type 4 needs a non-zero
                ' EmpresaInvestida, other types need zero, and the invested company may not equal
                ' the entry's own company. Example: a type 4 entry with Empresa 3 and
                ' EmpresaInvestida 3 passes the first rule but fails the third.
                If (TypeOf lacamento Is Importacao.LancamentoFiscal) Then
                    If (lacamento.TipoLancamento.Equals(CSByte(4))) Then
                        If (CType(lacamento, Importacao.LancamentoFiscal).EmpresaInvestida.Equals(CShort(0))) Then
                            resultado.Mensagem = "O campo EMPRESAINVESTIDA (número da empresa investida) é de preenchimento obrigatório para lançamentos do tipo 4 - Equivalência patrimonial!" & vbNewLine
                            resultado.Sucesso = False
                        End If
                    End If

                    If Not (lacamento.TipoLancamento.Equals(CSByte(4))) Then
                        If Not (CType(lacamento, Importacao.LancamentoFiscal).EmpresaInvestida.Equals(CShort(0))) Then
                            resultado.Mensagem = "O campo EMPRESAINVESTIDA (número da empresa investida) só deve ser preenchido para lançamentos do tipo 4 - Equivalência patrimonial!" & vbNewLine
                            resultado.Sucesso = False
                        End If
                    End If

                    If Not (lacamento.Empresa.ToString.Trim().Equals("")) Then
                        If (CType(lacamento, Importacao.LancamentoFiscal).Empresa.Equals(CType(lacamento, Importacao.LancamentoFiscal).EmpresaInvestida)) Then
                            resultado.Mensagem = "O campo EMPRESAINVESTIDA (número da empresa investida) não pode ter o mesmo valor do campo EMPRESA do lançamento!" & vbNewLine
                            resultado.Sucesso = False
                        End If
                    End If
                Else
                    If (lacamento.TipoLancamento.Equals(CSByte(4))) Then
                        If (CType(lacamento, Importacao.LancamentoSocietario).EmpresaInvestida.Equals(CShort(0))) Then
                            resultado.Mensagem = "O campo EMPRESAINVESTIDA (número da empresa investida) é de preenchimento obrigatório para lançamentos do tipo 4 - Equivalência patrimonial!" & vbNewLine
                            resultado.Sucesso = False
                        End If
                    End If

                    If Not (lacamento.TipoLancamento.Equals(CSByte(4))) Then
                        If Not (CType(lacamento, Importacao.LancamentoSocietario).EmpresaInvestida.Equals(CShort(0))) Then
                            resultado.Mensagem = "O campo EMPRESAINVESTIDA (número da empresa investida) só deve ser preenchido para lançamentos do tipo 4 - Equivalência patrimonial!" & vbNewLine
                            resultado.Sucesso = False
                        End If
                    End If

                    If Not (lacamento.Empresa.ToString.Trim().Equals("")) Then
                        If (CType(lacamento, Importacao.LancamentoSocietario).Empresa.Equals(CType(lacamento, Importacao.LancamentoSocietario).EmpresaInvestida)) Then
                            resultado.Mensagem = "O campo EMPRESAINVESTIDA (número da empresa investida) não pode ter o mesmo valor do campo EMPRESA Do lançamento!" & vbNewLine
                            resultado.Sucesso = False
                        End If
                    End If
                End If

            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the serialized XML against the schema named by
    ''' Importacao.ArquivosImportacao.LancFiscal_XSD under a single target namespace. On failure the
    ''' loop assigns each validator error in turn, leaving the last one as the message.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidaXMLcomXSD(dadosLacamentosXml As String) As Comp.ResultadoExecucao
        Dim xMLSerializador As New Comp.Utilitarios.Web.XML.XMLSerializador
        Dim xMLValidador As New Comp.Utilitarios.Web.XML.XMLValidador
        Dim resultado As New Comp.ResultadoExecucao
        resultado.Sucesso = True
        Dim namespaces(0) As String
        namespaces(0) = "http://www.erp.example"

        Dim arquivosXSD(0) As String
        arquivosXSD(0) = Importacao.ArquivosImportacao.LancFiscal_XSD
        Dim estaValido As Boolean = xMLValidador.ValidarXML(dadosLacamentosXml, arquivosXSD, namespaces)

        If Not estaValido Then
            For Each ErroValidacao As String In xMLValidador.Erros
                resultado.Mensagem = ErroValidacao
            Next

            resultado.Sucesso = False
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Database-backed validation. It builds comma-separated lists of distinct company codes and of
    ''' distinct invested-company codes per entry kind, rounds the values, then runs every check
    ''' without stopping; MontaMensagemValidacao keeps the message of the last failing check, so
    ''' later checks in this order win when several fail. Invested companies are validated only when
    ''' their list holds something other than zero.
    ''' </summary>
    Private Function ValidarLancamentosFiscais(lancamentos As Importacao.Lancamentos, usrLogin As String) As Comp.ResultadoExecucao
        Try
            Dim res As New Comp.ResultadoExecucao

            Dim resultado As New Comp.ResultadoExecucao
            Dim wLancamentos As List(Of Importacao.Lancamento) = lancamentos.listaLancamento

            ' Codes are made distinct before joining, so a company with hundreds of entries
            ' appears once in the lists given to ValidaEmpresa and
            ' ValidaPermissaoUsuarioLancamento.
            Dim codEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(wLancamentos.Select(Function(c) c.Empresa).Distinct.ToList)
            Dim cdSocCodEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(wLancamentos.OfType(Of Importacao.LancamentoFiscal)().Select(Function(c) c.EmpresaInvestida).Distinct.ToList)
            Dim codSocEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(wLancamentos.OfType(Of Importacao.LancamentoSocietario)().Select(Function(c) c.EmpresaInvestida).Distinct.ToList)

            ' Rounding runs before ValidaValor and ValidaValorDaSequencia, so those checks, the
            ' sequence balance in particular, see the values produced by ArredN with two decimal
            ' places.
            AjustarValoresLancamentosFiscais(wLancamentos)

            resultado.Sucesso = True

            MontaMensagemValidacao(resultado, ValidaEmpresa(codEmpresas))
            MontaMensagemValidacao(resultado, ValidaPermissaoUsuarioLancamento(codEmpresas, usrLogin))
            MontaMensagemValidacao(resultado, ValidaObra(wLancamentos))
            MontaMensagemValidacao(resultado, ValidaContaContraPartida(wLancamentos))
            MontaMensagemValidacao(resultado, ValidaTipoLancamento(wLancamentos))
            MontaMensagemValidacao(resultado, ValidaValor(wLancamentos))
            MontaMensagemValidacao(resultado, ValidaAcao(wLancamentos))
            ' Categories come from fiscal entries alone, as societario entries have none; the list
            ' is quoted, such as "'A','B'", and blank categories are dropped by the converter, so
            ' all-blank categories give an empty string that ValidaCategoria skips.
            MontaMensagemValidacao(resultado, ValidaCategoria(ConvertListaStringParaStringSeparadoPorVirgula(lancamentos.listaLancamentoFiscal.Select(Function(c) c.CategoriaMovimentacaoFinanceira).Distinct.ToList, True)))
            MontaMensagemValidacao(resultado, ValidaDataESequencia(wLancamentos))
            MontaMensagemValidacao(resultado, ValidaValorDaSequencia(wLancamentos))
            ' Two passes of the same per-entry check, one over CONTA and one over
            ' ContaContraPartida; each stops at its first failing entry.
            MontaMensagemValidacao(resultado, ValidaContaContabil(EnumTipoConta.Conta, wLancamentos, usrLogin))
            MontaMensagemValidacao(resultado, ValidaContaContabil(EnumTipoConta.ContraPartida, wLancamentos, usrLogin))

            ' When no fiscal entry has an invested company, the distinct list is just "0" and
            ' these checks are skipped. Example: invested codes 0 and 9 give "0,9"; the checks run
            ' and, with validandoEmpresasInvestidas True, skip the 0 and look up 9.
            If (cdSocCodEmpresas <> "0" AndAlso cdSocCodEmpresas <> "") Then
                MontaMensagemValidacao(resultado, ValidaEmpresa(cdSocCodEmpresas, True))
                MontaMensagemValidacao(resultado, ValidaPermissaoUsuarioLancamento(cdSocCodEmpresas, usrLogin, True))
            End If

            If (codSocEmpresas <> "0" AndAlso codSocEmpresas <> "") Then
                MontaMensagemValidacao(resultado, ValidaEmpresa(codSocEmpresas, True))
                MontaMensagemValidacao(resultado, ValidaPermissaoUsuarioLancamento(codSocEmpresas, usrLogin, True))
            End If

            ' The closed-period check runs last, after the account checks.
            MontaMensagemValidacao(resultado, ValidaFechouCaixaContabil(wLancamentos))

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies a failed sub-result into the accumulated result; a successful sub-result changes
    ''' nothing, so one failure keeps Sucesso False for the rest of the chain while each later
    ''' failure replaces the message.
    ''' </summary>
    Private Sub MontaMensagemValidacao(ByRef resultado As Comp.ResultadoExecucao, resAux As Comp.ResultadoExecucao)
        Try
            If Not resAux.Sucesso Then
                resultado.Sucesso = False
                resultado.Mensagem = resAux.Mensagem
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks that each code of the comma-separated list exists in Empresas. All codes are loaded
    ''' in one IN query, then each code is sought by walking the loaded rows. In invested mode codes
    ''' of zero or less are skipped, and an empty query result is not an error when the list is
    ''' exactly "0". Example: list "1,5" with only company 1 on file fails with the message naming
    ''' 5.
    ''' </summary>
    Private Function ValidaEmpresa(CodEmpresas As String, Optional validandoEmpresasInvestidas As Boolean = False) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            Dim empresas As New Repositorio.Empresas
            Dim strFrase As String = ""
            resultado.Sucesso = True
            empresas.Where.Codigo_emp.Operator = WhereParameter.Operand.In
            empresas.Where.Codigo_emp.Value = CodEmpresas

            empresas.Query.Load("AND")

            If empresas.DefaultView.RecordCount > 0 Then
                strFrase = ""
                If (validandoEmpresasInvestidas) Then
                    strFrase = "investida "
                End If

                Dim ehEmpresaCadastrada As Boolean
                ' Each split code is compared through Short.Parse, so the list must hold whole
                ' numbers within Short range, which ValidaTipoDados enforces in the recordset
                ' path.
                For Each Empresa In Split(CodEmpresas, ",")
                    ehEmpresaCadastrada = False
                    If Not validandoEmpresasInvestidas OrElse (validandoEmpresasInvestidas And CDbl(Empresa) > 0) Then
                        While Not empresas.DefaultView.EOF
                            If (empresas.Codigo_emp = Short.Parse(Empresa)) Then
                                ehEmpresaCadastrada = True
                            End If
                            empresas.DefaultView.MoveNext()
                        End While
                        If Not ehEmpresaCadastrada Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado.Mensagem = "*** A empresa " & strFrase + Empresa & " não está cadastrada no sistema. ***"
                        End If
                    End If
                    ' The rewind is needed because the scan above ends at EOF; without it the next
                    ' code would see no rows.
                    empresas.DefaultView.MoveFirst()
                Next
            Else
                strFrase = ""
                If (validandoEmpresasInvestidas) Then
                    strFrase = "investida(s) "
                End If

                ' With no rows loaded at all, the whole list is named in a single message.
                If (validandoEmpresasInvestidas = False) OrElse (validandoEmpresasInvestidas And CodEmpresas <> "0") Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "*** A(s) empresa(s) " + strFrase + CodEmpresas & " não está(ão) cadastrada(s) no sistema. ***"
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same structure as ValidaEmpresa, against ObrUsr: the query keeps distinct Emp_uo values
    ''' where Usr_uo is the importing user and Emp_uo is in the list, so a company is permitted when
    ''' the user has at least one ObrUsr row for it. Invested mode skips codes of zero or less and
    ''' accepts an empty result when the list is exactly "0".
    ''' </summary>
    Private Function ValidaPermissaoUsuarioLancamento(codEmpresas As String, usrLogin As String, Optional validandoEmpresasInvestidas As Boolean = False) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            Dim strFrase As String = ""

            Dim ObrUsr As New Repositorio.ObrUsr

            resultado.Sucesso = True

            ObrUsr.Query.AddResultColumn(ObrUsr.ColumnNames.Emp_uo)
            ObrUsr.Query.Distinct = True
            ObrUsr.Where.Usr_uo.Operator = WhereParameter.Operand.Equal
            ObrUsr.Where.Usr_uo.Value = usrLogin

            ObrUsr.Where.Emp_uo.Operator = WhereParameter.Operand.In
            ObrUsr.Where.Emp_uo.Value = codEmpresas

            ObrUsr.Query.Load("AND")

            If (ObrUsr.DefaultView.RecordCount > 0) Then
                Dim ehEmpresaCadastrada As Boolean
                For Each Empresa In Split(codEmpresas, ",")
                    ehEmpresaCadastrada = False
                    strFrase = ""
                    If (validandoEmpresasInvestidas) Then
                        strFrase = "investida "
                    End If
                    If Not validandoEmpresasInvestidas OrElse (validandoEmpresasInvestidas And CDbl(Empresa) > 0) Then
                        While Not ObrUsr.DefaultView.EOF
                            If ObrUsr.Emp_uo = Int16.Parse(Empresa) Then
                                ehEmpresaCadastrada = True
                            End If
                            ObrUsr.DefaultView.MoveNext()
                        End While

                        If Not ehEmpresaCadastrada Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado.Mensagem = "*** Usuário não tem permissão na empresa " + strFrase + Empresa & ". ***"
                        End If
                    End If
                    ObrUsr.DefaultView.MoveFirst()
                Next
            Else
                strFrase = ""
                If (validandoEmpresasInvestidas) Then
                    strFrase = "investida(s) "
                End If
                If (validandoEmpresasInvestidas = False) OrElse (validandoEmpresasInvestidas And codEmpresas <> "0") Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "*** Usuário não tem permissão na(s) empresa(s) " + strFrase + codEmpresas & ". ***"
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each company, each distinct non-blank works code of its entries is looked up in Obras by
    ''' company and code, one query per pair; a missing pair fails naming that code and company.
    ''' Comparing Empresa with the split string relies on VB's implicit conversion between Short and
    ''' String.
    ''' </summary>
    Private Function ValidaObra(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao

            Dim codEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(lancamentos.Select(Function(l) l.Empresa).Distinct.ToList)

            resultado.Sucesso = True
            For Each idEmpresa In Split(codEmpresas, ",")
                ' Entries of other companies are filtered out first, so a works code used by two
                ' companies is checked once for each of them.
                For Each codObra In lancamentos.Where(Function(l) l.Empresa = idEmpresa).Select(Function(l) l.Obra).Distinct.ToList
                    If (Not codObra.Equals("")) Then
                        Dim obras As New Repositorio.Obras
                        obras.Where.Empresa_obr.Value = idEmpresa
                        obras.Where.Cod_obr.Value = codObra
                        obras.Query.Load("AND")
                        ' EOF straight after loading means no Obras row matched the company and
                        ' code.
                        If (obras.DefaultView.EOF) Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado.Mensagem = "*** A obra " + codObra + " não está cadastrada no sistema, para empresa: " + idEmpresa & ". ***"
                        End If
                    End If
                Next
            Next
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Allowed types are 0 and 4 on any date, and 2 only when the date falls on the first of
    ''' January. Example: a type 2 entry on the second of January fails, while a type 4 entry on
    ''' that day passes. One message covers every offending entry.
    ''' </summary>
    Private Function ValidaTipoLancamento(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            resultado.Sucesso = True
            If (lancamentos.Where(Function(l) Not (l.TipoLancamento = 0 Or l.TipoLancamento = 4 Or (l.TipoLancamento = 2 AndAlso Month(CDate(l.Data)) = 1 AndAlso Day(CDate(l.Data)) = 1))).ToList.Count > 0) Then
                resultado.Sucesso = False
                resultado.Mensagem = "*** Existem tipos de lançamento diferentes de 0, 2 ou 4. (Lançamentos do tipo 2 são válidos apenas na data: 01/01/YYYY) ***"
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Values must be strictly positive; the direction of an entry comes from ACAO, so a zero or
    ''' negative amount is rejected instead of being read as the opposite side.
    ''' </summary>
    Private Function ValidaValor(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            resultado.Sucesso = True
            If (lancamentos.Where(Function(l) l.VALOR <= 0).ToList.Count > 0) Then
                resultado.Sucesso = False
                resultado.Mensagem = "*** Existem lançamentos com valores menores ou igual a zero. ***"
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Any entry whose ACAO is neither C nor D fails; the message names date, account and value of
    ''' the last such entry in list order.
    ''' </summary>
    Private Function ValidaAcao(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            resultado.Sucesso = True

            For Each lancamento In lancamentos.Where(Function(l) l.ACAO <> LANCAMENTO_ACAO.C And l.ACAO <> LANCAMENTO_ACAO.D).ToList()
                resultado.Sucesso = False
                If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                    resultado.Mensagem = ""
                End If
                resultado.Mensagem = "Data: " + lancamento.Data + " - Conta: " + lancamento.CONTA + " Valor: " & lancamento.VALOR & "! O campo ACAO_LF deve conter 'C' ou 'D' ."
            Next
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Expects a quoted comma list such as "'A','B'". A list that is empty once quotes are removed
    ''' needs no lookup and passes. Existing codes are loaded in one IN query and each requested
    ''' code, unquoted, is matched against the rows, with a rewind between codes. The failure
    ''' message quotes the code as it appears in the list.
    ''' </summary>
    Private Function ValidaCategoria(codsCatDeMovFin As String) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            Dim CategoriasDeMovFin As New Repositorio.CategoriasDeMovFin

            resultado.Sucesso = True
            If Not codsCatDeMovFin.Replace("'", "") = "" Then
                CategoriasDeMovFin.Query.AddResultColumn(CategoriasDeMovFin.ColumnNames.Codigo_cmf)
                CategoriasDeMovFin.Query.Distinct = True
                CategoriasDeMovFin.Where.Codigo_cmf.Operator = WhereParameter.Operand.In
                CategoriasDeMovFin.Where.Codigo_cmf.Value = codsCatDeMovFin

                CategoriasDeMovFin.Query.Load("AND")

                If CategoriasDeMovFin.DefaultView.RecordCount > 0 Then
                    Dim ehCategoriaCadastrada As Boolean = False
                    For Each cat In Split(codsCatDeMovFin, ",")
                        ehCategoriaCadastrada = False
                        While Not CategoriasDeMovFin.DefaultView.EOF
                            If CategoriasDeMovFin.Codigo_cmf = cat.Replace("'", "") Then
                                ehCategoriaCadastrada = True
                            End If
                            CategoriasDeMovFin.DefaultView.MoveNext()
                        End While

                        If Not ehCategoriaCadastrada Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado.Mensagem = "*** A categoria " + cat & " não está cadastrada no sistema. ***"
                        End If
                        CategoriasDeMovFin.DefaultView.MoveFirst()
                    Next
                Else
                    resultado.Sucesso = False
                    resultado.Mensagem = "*** A(s) categoria(s) " + codsCatDeMovFin & " não está(ão) cadastrada(s) no sistema. ***"
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Within one company, entries sharing a NumSequencia must carry the same Data text. Sequences
    ''' are collected per company through ConvertListaDoubleParaStringSeparadoPorPipe and parsed
    ''' back, then each entry of a sequence is compared with the others. Example: sequence 5 of
    ''' company 2 with one entry dated the 3rd and another the 4th fails. Exit For ends the
    ''' comparison for a sequence at its first mismatch.
    ''' </summary>
    Private Function ValidaDataESequencia(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            Dim codEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(lancamentos.Select(Function(c) c.Empresa).Distinct.ToList)

            resultado.Sucesso = True
            For Each idEmpresa In Split(codEmpresas, ",")
                Dim codEmpresa As Short = Short.Parse(idEmpresa)
                Dim lancsDaEmpresa = lancamentos.Where(Function(c) c.Empresa = codEmpresa)
                Dim numSeqs = ConvertListaDoubleParaStringSeparadoPorPipe(lancsDaEmpresa.Select(Function(c) c.NumSequencia).Distinct.ToList)
                For Each numSeq In Split(numSeqs, "|")
                    Dim numSequencia As Double = Double.Parse(numSeq)
                    Dim lancsDaEmpresaSeqDia = lancamentos.Where(Function(c) c.Empresa = codEmpresa And c.NumSequencia = numSequencia).ToList
                    For Each lCreditos In lancsDaEmpresaSeqDia
                        ' One differing entry is enough: any entry of the same company and
                        ' sequence whose Data text differs from this one's triggers the failure.
                        Dim res = lancamentos.Where(Function(c) c.Empresa = codEmpresa And c.NumSequencia = numSequencia And c.Data <> lCreditos.Data).ToList
                        If res.Count > 0 Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado.Mensagem = "*** A sequência de nº: " + numSeq + " da empresa " + idEmpresa + ", está com datas diferentes. ***"
                            Exit For
                        End If
                    Next
                Next
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Balance check per company, sequence and distinct date of that sequence, over types 0 and 4
    ''' alone, so type 2 amounts need not balance. Exit For leaves the date loop after the first
    ''' unbalanced group of a sequence, and the message names that sequence.
    ''' </summary>
    Private Function ValidaValorDaSequencia(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            Dim codEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(lancamentos.Select(Function(c) c.Empresa).Distinct.ToList)

            resultado.Sucesso = True
            For Each idEmpresa In Split(codEmpresas, ",")
                Dim codEmpresa As Short = Short.Parse(idEmpresa)
                Dim lancsDaEmpresa = lancamentos.Where(Function(c) c.Empresa = codEmpresa)
                Dim numSeqs = ConvertListaDoubleParaStringSeparadoPorPipe(lancsDaEmpresa.Select(Function(c) c.NumSequencia).Distinct.ToList)
                For Each numSeq In Split(numSeqs, "|")
                    Dim numSequencia As Double = Double.Parse(numSeq)
                    Dim lancsDaEmpresaSeqDia = lancamentos.Where(Function(c) c.Empresa = codEmpresa And c.NumSequencia = numSequencia And (c.TipoLancamento = 0 Or c.TipoLancamento = 4))
                    Dim datasDaEmpresaSeqDia = lancsDaEmpresaSeqDia.Select(Function(c) c.Data).Distinct.ToList
                    For Each dataSeqDia In datasDaEmpresaSeqDia
                        Dim ano As String = CStr(Date.Parse(dataSeqDia).Year)
                        ' The year filter parses Data as the line above does, in whichever form
                        ' it was written ("15/03/2024" or "2024-03-15"). Credits and debits of types
                        ' 0 and 4 in the sequence and year must sum to the same amount. For
                        ' example, C 100 plus C 50 against D 150 gives 0 and passes.
                        Dim somCre = Convert.ToDouble((lancamentos.Where(Function(c) c.Empresa = codEmpresa And (c.TipoLancamento = 0 Or c.TipoLancamento = 4) And c.NumSequencia = numSequencia And c.ACAO = LANCAMENTO_ACAO.C And CStr(Date.Parse(c.Data).Year) = ano)).Sum(Function(c) c.VALOR))
                        Dim somDeb = Convert.ToDouble((lancamentos.Where(Function(c) c.Empresa = codEmpresa And (c.TipoLancamento = 0 Or c.TipoLancamento = 4) And c.NumSequencia = numSequencia And c.ACAO = LANCAMENTO_ACAO.D And CStr(Date.Parse(c.Data).Year) = ano)).Sum(Function(c) c.VALOR))
                        If (somCre - somDeb) <> 0 Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado.Mensagem = "*** Somatório de Créditos - Débitos, inconsistentes na sequência de nº " + numSequencia.ToString() & ". ***"
                            Exit For
                        End If

                    Next
                Next
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Projects entries to company, year, account and counter-account, copying the year into Data
    ''' of fresh Lancamento objects, then for each company and year checks all accounts in one query
    ''' and all counter-accounts in another through ValidaConta. Blank accounts are dropped by the
    ''' list converter, so a year whose counter-accounts are all blank makes no second query.
    ''' ValidaConta writes failures straight into the resultado object passed to it.
    ''' </summary>
    Private Function ValidaContaContraPartida(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            ' The year comes from CDate(c.Data).Year, so a company with entries in two years is
            ' checked against each year's chart separately, giving two pairs of queries.
            Dim empLancsSimples = (From c In lancamentos Select New With {.EMPRESA_LF = c.Empresa, .DATA_LF = CDate(c.Data).Year, .CONTA_LF = c.CONTA, .CONTACPARTIDA_LF = c.ContaContraPartida}).Distinct
            Dim empLancs = (From c In empLancsSimples Select New Importacao.Lancamento With {.Empresa = c.EMPRESA_LF, .Data = c.DATA_LF, .CONTA = c.CONTA_LF, .ContaContraPartida = c.CONTACPARTIDA_LF}).ToList
            Dim codEmpresas = ConvertListaShortParaStringSeparadoPorVirgula(empLancs.Select(Function(e) e.Empresa).Distinct.ToList)
            Dim resultado As New Comp.ResultadoExecucao
            resultado.Sucesso = True
            For Each idEmpresa As String In Split(codEmpresas, ",")
                Dim dataConta = empLancs.Where(Function(l) l.Empresa = idEmpresa)
                ' The distinct years of the company are joined with pipes and split back, one pass
                ' per year.
                Dim anos As String = ConvertListaStringParaStringSeparadoPorPipe(dataConta.Select(Function(t) t.Data).Distinct.ToList)
                For Each ano As String In Split(anos, "|")
                    Dim lanc = empLancs.Where(Function(l) l.Empresa = idEmpresa And l.Data = ano)
                    Dim contas As String = ConvertListaStringParaStringSeparadoPorVirgula(lanc.Select(Function(c) c.CONTA).Distinct.ToList, True)
                    ValidaConta(contas, idEmpresa, ano, EnumTipoConta.Conta, resultado)
                    Dim contasCPartida As String = ConvertListaStringParaStringSeparadoPorVirgula(empLancs.Where(Function(l) l.Empresa = idEmpresa And l.Data = ano).Select(Function(c) c.ContaContraPartida).Distinct.ToList, True)
                    ValidaConta(contasCPartida, idEmpresa, ano, EnumTipoConta.ContraPartida, resultado)
                Next
            Next
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the distinct accounts of the company's chart for the given year that appear in the
    ''' quoted list, joining MascaraGeralEmpresa to PlanoContas by mask number and year. Each listed
    ''' account is then matched against Conta_plc; the scan stops at the first match and the view is
    ''' rewound for the next account. With no rows at all, every listed account is reported in one
    ''' message whose wording depends on tipoConta. An empty list makes no query.
    ''' </summary>
    Private Sub ValidaConta(contas As String, codEmpresa As String, anoConta As String, tipoConta As EnumTipoConta, resultado As Comp.ResultadoExecucao)
        Try
            If Not String.IsNullOrEmpty(contas) Then
                Dim mascaraGeralEmpresa As New Repositorio.MascaraGeralEmpresa
                mascaraGeralEmpresa.Query.AddResultColumn("Conta_plc")
                mascaraGeralEmpresa.Query.Distinct = True
                mascaraGeralEmpresa.Joins.Add("PlanoContas", JoinParameter.enumJoinType.InnerJoin)
                mascaraGeralEmpresa.Joins("PlanoContas").NumMsc_mge.JoinColumn = "NumMsc_plc"
                mascaraGeralEmpresa.Joins("PlanoContas").Ano_mge.JoinColumn = "Ano_plc"

                mascaraGeralEmpresa.Where.Empresa_mge.Value = codEmpresa
                mascaraGeralEmpresa.Where.Ano_mge.Value = anoConta

                mascaraGeralEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Conta_plc", SqlDbType.VarChar, WhereParameter.Operand.In, contas)

                mascaraGeralEmpresa.Query.Load("AND")

                ' Quotes are needed in the IN filter above but not in the comparison below, hence
                ' the strip after loading.
                contas = contas.Replace("'", "")

                If mascaraGeralEmpresa.DefaultView.RecordCount > 0 Then
                    Dim ehContaCadasrada As Boolean
                    For Each cta In Split(contas, ",")
                        ehContaCadasrada = False
                        While Not mascaraGeralEmpresa.DefaultView.EOF
                            If mascaraGeralEmpresa.DefaultView.Fields("Conta_plc").Value.Equals(cta) Then
                                ehContaCadasrada = True
                                Exit While
                            End If
                            mascaraGeralEmpresa.DefaultView.MoveNext()
                        End While
                        If Not ehContaCadasrada Then
                            resultado.Sucesso = False
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            Select Case tipoConta
                                Case EnumTipoConta.Conta
                                    resultado.Mensagem = "*** A conta " + cta + " não está cadastrada para o ano " + anoConta + " da empresa " + codEmpresa & ". ***"
                                Case EnumTipoConta.ContraPartida
                                    resultado.Mensagem = "*** A conta(contra-partida) " + cta + " não está cadastrada para o ano " + anoConta + " da empresa " + codEmpresa & ". ***"
                            End Select
                        End If
                        mascaraGeralEmpresa.DefaultView.MoveFirst()
                    Next
                Else
                    resultado.Sucesso = False
                    If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                        resultado.Mensagem = ""
                    End If
                    Select Case tipoConta
                        Case EnumTipoConta.Conta
                            resultado.Mensagem = "*** A(s) conta(s) " + contas + " não está(ão) cadastrada(s) para o ano " + anoConta + " da empresa " + codEmpresa & ". ***"
                        Case EnumTipoConta.ContraPartida
                            resultado.Mensagem = "*** A(s) conta(s)(contra-partida) " + contas + " não está(ão) cadastrada(s) para o ano " + anoConta + " da empresa " + codEmpresa & ". ***"
                    End Select

                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds distinct pairs of company and first day of month; both fields are Key, so Distinct
    ''' compares their values. Each pair is checked with FechouCaixaContabil, passing the month
    ''' start as both dates, and a failure sets the result with that month's message. Example:
    ''' entries of company 1 on the 10th and the 25th of one month produce a single check.
    ''' </summary>
    Private Function ValidaFechouCaixaContabil(lancamentos As List(Of Importacao.Lancamento)) As Comp.ResultadoExecucao
        Try
            Dim gerFechamFiscal As New Comp.GerFechamFiscal
            Dim resultado As New Comp.ResultadoExecucao
            Dim lancData As Object = (From l In lancamentos Select New With {Key .EMPRESA_LF = l.Empresa, Key .DATA_LF = New DateTime(CDate(l.Data).Year, CDate(l.Data).Month, 1)}).Distinct.ToList
            resultado.Sucesso = True
            For Each item In lancData
                Dim resultadoItem As New Comp.ResultadoExecucao
                resultadoItem = gerFechamFiscal.FechouCaixaContabil(item.DATA_LF, 4, item.EMPRESA_LF, item.DATA_LF, 0, 0, "", True)
                If Not resultadoItem.Sucesso Then
                    resultado.Sucesso = False
                    resultado.Mensagem = resultadoItem.Mensagem
                End If
            Next
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the single-account check over every entry for one side, CONTA or ContaContraPartida.
    ''' The chart mask number comes from BuscaNumMascaraDePlanoDeConta and is cached per company,
    ''' year and user. The check asks for type 1, which rejects accounts whose ResCnt_plc is "-1".
    ''' Blank accounts are skipped, and the loop stops at the first failure, whose message is
    ''' returned.
    ''' </summary>
    Private Function ValidaContaContabil(TipoConta As EnumTipoConta, lancamentos As List(Of Importacao.Lancamento), usrLogin As String) As Comp.ResultadoExecucao
        Try
            Dim gerFechamFiscal As New Comp.GerFechamFiscal
            Dim resultado As New Comp.ResultadoExecucao
            Dim lngMascara As Long = 0
            Dim dicNumMascara As New Dictionary(Of String, Long)
            resultado.Sucesso = True

            For Each lancamento In lancamentos
                ' Example key: company 2, the year of the entry date and the login joined with
                ' underscores; repeated combinations reuse the cached mask number.
                Dim chaveDicionarioNumMascara As String = lancamento.Empresa & "_" & Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)) & "_" & usrLogin
                If Not dicNumMascara.ContainsKey(chaveDicionarioNumMascara) Then
                    lngMascara = BuscaNumMascaraDePlanoDeConta(lancamento.Empresa, Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)), usrLogin, 0)
                    dicNumMascara(chaveDicionarioNumMascara) = lngMascara
                Else
                    lngMascara = dicNumMascara(chaveDicionarioNumMascara)
                End If

                Select Case TipoConta
                    Case EnumTipoConta.Conta
                        If Not lancamento.CONTA.Trim().Equals("") Then
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            ' Each call replaces resultado with the single-account result; since
                            ' the loop exits on a failure, the returned message belongs to the
                            ' first failing entry.
                            resultado = ValidaContaContabil(lancamento.CONTA, Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)), lancamento.Empresa, 1, lngMascara)
                        End If
                    Case EnumTipoConta.ContraPartida
                        If Not lancamento.ContaContraPartida.Trim().Equals("") Then
                            If Not String.IsNullOrEmpty(resultado.Mensagem.ToString()) Then
                                resultado.Mensagem = ""
                            End If
                            resultado = ValidaContaContabil(lancamento.ContaContraPartida, Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)), lancamento.Empresa, 1, lngMascara)

                        End If
                End Select

                If Not resultado.Sucesso Then
                    Exit For
                End If
            Next
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks an account up in the chart for a year, narrowed by the mask number when one is given
    ''' and by the company otherwise. On a hit, strConta, passed ByRef, receives the stored
    ''' Conta_plc. bytTipoConta selects the rule: 0 accepts any hit, 1 rejects ResCnt_plc "-1", 2
    ''' demands it. A failure carries a message starting with the account as received. Example:
    ''' bytTipoConta 1 and a row with ResCnt_plc "-1" fails with the " como sendo uma conta
    ''' analítica" suffix.
    ''' </summary>
    Public Function ValidaContaContabil(ByRef strConta As String, intAno As Integer, empAtiva As Long, Optional ByVal bytTipoConta As Byte = 0, Optional ByVal lngMascara As Long = 0) As Comp.ResultadoExecucao
        Dim strSql As String
        Dim strMensagem As String = ""
        Dim rst As Recordset
        Dim ObjLF As New Repositorio.LancFiscal
        Dim resultado As New Comp.ResultadoExecucao

        Try
            resultado.Sucesso = False
            strMensagem = "A Conta '" & strConta & "' não está cadastrada"
            ' Double and single quote characters are removed so the account can sit between single
            ' quotes in the SQL text; the message above was built first, so it shows the account
            ' as received.
            strConta = strRetiraCaracterEsp("""'", strConta)

            strSql = " SELECT Conta_plc, ResCnt_plc " & _
            " FROM PlanoContas" & _
                " INNER JOIN MascaraGeralEmpresa " & _
                " ON PlanoContas.NumMsc_plc = NumMsc_mge " & _
                " AND PlanoContas.Ano_plc = Ano_mge " & _
                " WHERE Ano_plc = " & CStr(intAno) & _
                " AND Conta_plc = " & "'" & strConta & "'"

            ' A positive mask number identifies the chart directly; with 0, which
            ' BuscaNumMascaraDePlanoDeConta returns when it finds no mask, the filter falls back
            ' to the company's MascaraGeralEmpresa rows.
            If lngMascara > 0 Then
                strSql = strSql & " AND NumMsc_plc = " & CStr(lngMascara)
            Else
                strSql = strSql & " AND Empresa_mge = " & CStr(empAtiva)
            End If

            rst = ObjLF.LoadSqlRecordset(strSql, New System.Collections.Specialized.ListDictionary, CommandTypeEnum.adCmdText)

            If Not rst.EOF Then
                strConta = rst.Fields("Conta_plc").Value
                If bytTipoConta = 0 Then
                    resultado.Sucesso = True
                ElseIf bytTipoConta = 1 Then
                    If rst.Fields("ResCnt_plc").Value <> "-1" Then
                        resultado.Sucesso = True
                    Else
                        strMensagem = strMensagem & " como sendo uma conta analítica"
                    End If
                ElseIf bytTipoConta = 2 Then
                    If rst.Fields("ResCnt_plc").Value = "-1" Then
                        resultado.Sucesso = True
                    Else
                        strMensagem = strMensagem & " como sendo uma conta sintética"
                    End If
                End If
            End If

            If Not resultado.Sucesso Then resultado.Mensagem = strMensagem
            ValidaContaContabil = resultado
        Catch ex As Exception
            ' Errors are rethrown as ArgumentException whose message has the method name appended
            ' after a blank line.
            Throw New ArgumentException(ex.Message & vbCrLf & vbCrLf & "GerLancamentoFiscalImp.vb - ValidaContaContabil")
        End Try

    End Function

    ''' <summary>
    ''' Checks each recordset row's cells before conversion, using the column names of the chosen
    ''' layout. A failing cell sets Sucesso False and replaces Mensagem, so every row is visited and
    ''' the last failure is reported. Limits: company numeric and at most 32767, account and
    ''' counter-account up to 25 characters, document 50, history 500, works 5, sequence, type and
    ''' value numeric, value within the database maximum, and in the new layout a lancamento of
    ''' fiscal or societario.
    ''' </summary>
    Private Function ValidaTipoDados(ByVal rs As Recordset, manterCompatibilidade As Boolean) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim empresaInTela, valorInTela, dataInTela, acaoInTela, contaInTela, contaCPInTela,
            docInTela, histInTela, obraInTela, numSeqInTela, tipoLancInTela,
            empInvestida As String

        ' The legacy names carry the _LF suffix; the new-layout names are the ones
        ' ConverterRecordSet reads in its non-legacy branch.
        If (manterCompatibilidade) Then
            empresaInTela = "EMPRESA_LF"
            valorInTela = "VALOR_LF"
            dataInTela = "DATA_LF"
            acaoInTela = "ACAO_LF"
            contaInTela = "CONTA_LF"
            contaCPInTela = "CONTACPARTIDA_LF"
            docInTela = "DOC_LF"
            histInTela = "HISTORICO_LF"
            obraInTela = "OBRA_LF"
            numSeqInTela = "NUMSEQ_LF"
            tipoLancInTela = "TIPO_LF"
            empInvestida = "EMPRESAINVESTIDA_LF"

        Else
            empresaInTela = "EMPRESA"
            valorInTela = "VALOR"
            dataInTela = "DATA"
            acaoInTela = "ACAO"
            contaInTela = "CONTA"
            contaCPInTela = "ContaContraPartida"
            docInTela = "DOC"
            histInTela = "HISTORICO"
            obraInTela = "OBRA"
            numSeqInTela = "NumSequencia"
            tipoLancInTela = "TipoLancamento"
            empInvestida = "EMPRESAINVESTIDA"
        End If


        resultado.Sucesso = True

        ' Rewinds before scanning; the loop leaves the cursor at EOF, which ConverterRecordSet
        ' undoes with its own MoveFirst.
        rs.MoveFirst()
        While Not rs.EOF
            If Not (rs.Fields(acaoInTela).Value.Equals("C") Or rs.Fields(acaoInTela).Value.Equals("D")) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Existe lancamento com ação não permitida. Esperada: C ou D; Utilizada: '" + rs.Fields(acaoInTela).Value.ToString + "'" & vbNewLine
            End If

            If Not IsNumeric(rs.Fields(empresaInTela).Value.ToString) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor da empresa '" + rs.Fields(empresaInTela).Value.ToString + "' não é Numérico!" & vbNewLine
            ElseIf (Double.Parse(rs.Fields(empresaInTela).Value.ToString) > 32767) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor da empresa '" + rs.Fields(empresaInTela).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 32767)" & vbNewLine
            End If

            If (rs.Fields(contaInTela).Value.ToString.Length > 25) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor da conta contábil '" + rs.Fields(contaInTela).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 25)" & vbNewLine
            End If

            If (rs.Fields(contaCPInTela).Value.ToString.Length > 25) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor da contra partida '" + rs.Fields(contaCPInTela).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 25)" & vbNewLine
            End If

            If Not IsDate(rs.Fields(dataInTela).Value) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do campo data '" + rs.Fields(dataInTela).Value.ToString + "' é invalido." & vbNewLine
            End If

            If (rs.Fields(docInTela).Value.ToString.Length > 50) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do campo documento '" + rs.Fields(docInTela).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 50)" & vbNewLine
            End If

            If (rs.Fields(histInTela).Value.ToString.Length > 500) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor histórico contábil '" + rs.Fields(histInTela).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 500)" & vbNewLine
            End If

            If (rs.Fields(obraInTela).Value.ToString.Length > 5) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do campo obra '" + rs.Fields(obraInTela).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 5)" & vbNewLine
            End If

            If Not IsNumeric(rs.Fields(numSeqInTela).Value.ToString) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do numero de sequência '" + rs.Fields(numSeqInTela).Value.ToString + "' não é Numérico!" & vbNewLine
            End If

            If Not IsNumeric(rs.Fields(tipoLancInTela).Value.ToString) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do Tipo de lançamento '" + rs.Fields(tipoLancInTela).Value.ToString + "' não é Numérico!" & vbNewLine
            End If

            If Not IsNumeric(rs.Fields(valorInTela).Value.ToString) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do lançamento '" + rs.Fields(valorInTela).Value.ToString + "' não é Numérico!" & vbNewLine
            ElseIf (Double.Parse(rs.Fields(valorInTela).Value.ToString) > Double.Parse("999999999999,99")) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O valor do lançamento '" + rs.Fields(valorInTela).Value.ToString + "' é maior que o valor máximo permitido pela base de dados!" & vbNewLine
            End If

            ' Only the new layout has a lancamento column, so this check is skipped for the legacy
            ' layout.
            If Not manterCompatibilidade AndAlso (Not rs.Fields("lancamento").Value.ToString.ToLower.Equals("fiscal") And Not rs.Fields("lancamento").Value.ToString.ToLower.Equals("societario")) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O lançamento '" & rs.Fields("lancamento").Value.ToString & "' é inválido. Valores permitidos Fiscal/Societario." & vbNewLine
            End If


            ' The invested-company cell is checked for numeric text and Short range only on type 4
            ' rows.
            If IsNumeric(rs.Fields(tipoLancInTela).Value.ToString) Then
                If rs.Fields(tipoLancInTela).Value.Equals(4) Then
                    If Not IsNumeric(rs.Fields(empInvestida).Value.ToString) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "O valor da empresa investida '" + rs.Fields(empInvestida).Value.ToString + "' não é Numérico!" & vbNewLine
                    ElseIf (Double.Parse(rs.Fields(empInvestida).Value.ToString) > 32767) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "O valor da empresa investida '" + rs.Fields(empInvestida).Value.ToString + "' está maior que o máximo permitido (Valor máximo: 32767)" & vbNewLine
                    End If
                End If
            End If

            rs.MoveNext()
        End While
        Return resultado
    End Function

    ''' <summary>
    ''' Stages every entry as an in-memory row, then saves both tables in one transaction. Per
    ''' company, a block of record numbers is reserved with ReservaFaixaNumControl, sized by the
    ''' company's entry count, and handed out in order as Num_lf or Num_ls. Types 0 and 4 also get a
    ''' NumSeq: a fresh number from GeraNumControl whenever the input NumSequencia or the company
    ''' changes, shared by consecutive entries of one sequence; type 2 rows store NULL. When
    ''' gerenciaTransacaoExternamente is True the commit is left to the caller.
    ''' </summary>
    Private Function InserirLancamentos(ByVal lancamentos As List(Of Importacao.Lancamento), usrLogin As String, Optional gerenciaTransacaoExternamente As Boolean = False) As Comp.ResultadoExecucao
        Dim banco As New Repositorio.LancFiscal
        Dim bancoSoc As New LancSocietario
        Dim resultado As New Comp.ResultadoExecucao
        Dim TransMgr As TransactionMgr = Nothing

        Dim gerNumControl As New Comp.GerNumControl
        Dim count As Integer = 0
        ' Holds the input sequence of the last numbered entry; the fiscal and societario branches
        ' share it, together with contaLancFisc and quebrouLancCtb.
        Dim NumSeqAuxFisc As Double = -999999

        Try
            ' Grouping by company lets each company's number range be reserved once; OrderBy is
            ' stable, so the order within a company is kept.
            lancamentos = lancamentos.OrderBy(Function(x) x.Empresa).ToList()

            Dim procLancFiscal As Boolean
            Dim procLancSocietario As Boolean
            Dim contaLancFisc As Integer
            Dim iLanc As Integer
            Dim empresaAnterior As Integer = 0
            Dim empresaAnteriorSoc As Integer = 0
            Dim ultNum As Object = 0
            Dim ultNumSoc As Object = 0
            Dim quebrouLancCtb As Boolean = False
            Dim numMsc As Long = 0
            Dim dicNumMascara As New Dictionary(Of String, Long)

            Dim numControleL As Double()
            Dim numControleS As Double()

            ' Each array is passed to ReservaFaixaNumControl, and its elements are then read one
            ' by one as record numbers.
            ReDim numControleL(0)
            ReDim numControleS(0)

            For Each lancamento In lancamentos
                If TypeOf lancamento Is LancamentoFiscal Then
                    Dim lancFiscal As New Repositorio.LancFiscalInfo

                    ' A company change, including the first entry since empresaAnterior starts at
                    ' 0, reserves a fresh range, resets the index into it and forces a new
                    ' sequence number for the next type 0 or 4 entry. Example: company 3 with 4
                    ' entries reserves 4 numbers, used as Num_lf in row order.
                    If empresaAnterior <> lancamento.Empresa Then
                        ReDim numControleL(0)
                        gerNumControl.ReservaFaixaNumControl("LancamentoFiscal", lancamento.Empresa, RetornaQuantidadeEmpresas(lancamentos, lancamento.Empresa), numControleL)
                        ultNum = 0
                        empresaAnterior = lancamento.Empresa
                        quebrouLancCtb = True
                    End If

                    ' Example: type 0 rows of company 3 with input sequences 1, 1 and 2 call
                    ' GeraNumControl twice; the first two rows share the first number and the
                    ' third gets the second.
                    If (NumSeqAuxFisc <> lancamento.NumSequencia OrElse quebrouLancCtb) Then
                        If (lancamento.TipoLancamento = 0 OrElse lancamento.TipoLancamento = 4) Then
                            quebrouLancCtb = False
                            NumSeqAuxFisc = lancamento.NumSequencia
                            contaLancFisc = gerNumControl.GeraNumControl("NumLancFiscal", lancamento.Empresa)
                        End If
                    End If
                    ' Only types 0 and 4 are numbered as a sequence; type 2 rows, dated on the
                    ' first of January, store NumSeq_lf as NULL.
                    If (lancamento.TipoLancamento = 0 OrElse lancamento.TipoLancamento = 4) Then
                        lancFiscal.NumSeq_lf = contaLancFisc
                    Else
                        lancFiscal.SetColumnNull(lancFiscal.ColumnNames.NumSeq_lf)
                    End If
                    ' ultNum indexes the reserved range and is reset to 0 at each company change.
                    lancFiscal.Num_lf = CLng(numControleL(ultNum))
                    ultNum = ultNum + 1

                    lancFiscal.Acao_lf = lancamento.ACAO.ToString()
                    ' Ano_lf is the year of the entry date; the same year drives the mask lookup
                    ' below.
                    lancFiscal.Ano_lf = DateAndTime.Year(CDate(lancamento.Data))
                    lancFiscal.CategMovFin_Lf = CType(lancamento, Importacao.LancamentoFiscal).CategoriaMovimentacaoFinanceira
                    lancFiscal.Conta_lf = lancamento.CONTA
                    If (lancamento.ContaContraPartida.Equals("")) Then
                        lancFiscal.SetColumnNull(lancFiscal.ColumnNames.ContaCPartida_lf)
                    Else
                        lancFiscal.ContaCPartida_lf = lancamento.ContaContraPartida
                    End If
                    If Not lancamento.Data Is Nothing Then
                        ' MesFisc_lf is the date obtained by CDate from the text "month/year"
                        ' built from the entry date; month 3, for instance, gives "3/" followed by
                        ' the year.
                        lancFiscal.MesFisc_lf = CDate(Date.Parse(lancamento.Data).Month & "/" & Date.Parse(lancamento.Data).Year)
                    End If
                    lancFiscal.Data_lf = CDate(lancamento.Data)
                    lancFiscal.Doc_lf = CType(lancamento, Importacao.LancamentoFiscal).DOC
                    lancFiscal.Empresa_lf = lancamento.Empresa
                    lancFiscal.Historico_lf = lancamento.HISTORICO
                    lancFiscal.NumCheque_lf = CType(lancamento, Importacao.LancamentoFiscal).NUMCHEQUE
                    lancFiscal.Obra_lf = lancamento.Obra
                    ' External callers supply their own IDLanc and Observacao; rows from this
                    ' class's own imports are marked with the fixed text "Importação de dados".
                    If (gerenciaTransacaoExternamente) Then
                        lancFiscal.IDLanc_lf = lancamento.IDLanc
                        lancFiscal.Obs_lf = lancamento.Observacao
                    Else
                        lancFiscal.IDLanc_lf = "Importação de dados"
                    End If
                    lancFiscal.Tipo_lf = lancamento.TipoLancamento
                    lancFiscal.Usr_lf = usrLogin
                    lancFiscal.Valor_lf = lancamento.VALOR
                    lancFiscal.DataCad_lf = Now

                    ' Same cache as in ValidaContaContabil: one mask lookup per company, year and
                    ' user.
                    Dim chaveDicionarioNumMascara As String = lancamento.Empresa & "_" & Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)) & "_" & usrLogin
                    If Not dicNumMascara.ContainsKey(chaveDicionarioNumMascara) Then
                        numMsc = BuscaNumMascaraDePlanoDeConta(lancamento.Empresa, Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)), usrLogin, 0)
                        dicNumMascara(chaveDicionarioNumMascara) = numMsc
                    Else
                        numMsc = dicNumMascara(chaveDicionarioNumMascara)
                    End If

                    lancFiscal.NumMsc_lf = numMsc
                    ' A blank or zero invested company is stored as NULL.
                    If (CType(lancamento, Importacao.LancamentoFiscal).EmpresaInvestida.Equals("") Or CType(lancamento, Importacao.LancamentoFiscal).EmpresaInvestida.Equals(CShort(0))) Then
                        lancFiscal.SetColumnNull(lancFiscal.ColumnNames.EmpresaInvestida_lf)
                    Else
                        lancFiscal.EmpresaInvestida_lf = CType(lancamento, Importacao.LancamentoFiscal).EmpresaInvestida
                    End If

                    ' AddNew stages the row in banco; it is written by the Save inside the
                    ' transaction below.
                    banco.AddNew(lancFiscal)
                    procLancFiscal = True
                Else

                    ' The societario branch mirrors the fiscal one with its own range, index and
                    ' previous-company tracker, but shares the sequence tracker and NumSeq
                    ' variable; its sequence numbers come from the NumLancSocietario counter.
                    If empresaAnteriorSoc <> lancamento.Empresa Then
                        ReDim numControleS(0)
                        gerNumControl.ReservaFaixaNumControl("LancamentoSocietario", lancamento.Empresa, RetornaQuantidadeEmpresas(lancamentos, lancamento.Empresa), numControleS)
                        ultNumSoc = 0
                        empresaAnteriorSoc = lancamento.Empresa
                        quebrouLancCtb = True
                    End If

                    Dim lancSoc As New Repositorio.LancSocietarioInfo

                    If NumSeqAuxFisc <> lancamento.NumSequencia OrElse quebrouLancCtb Then
                        If lancamento.TipoLancamento = 0 OrElse lancamento.TipoLancamento = 4 Then
                            quebrouLancCtb = False
                            NumSeqAuxFisc = lancamento.NumSequencia
                            contaLancFisc = gerNumControl.GeraNumControl("NumLancSocietario", lancamento.Empresa)
                        End If
                    End If

                    If lancamento.TipoLancamento = 0 OrElse lancamento.TipoLancamento = 4 Then
                        lancSoc.NumSeq_ls = contaLancFisc
                    Else
                        lancSoc.SetColumnNull(lancSoc.ColumnNames.NumSeq_ls)
                    End If
                    lancSoc.Acao_ls = lancamento.ACAO.ToString()
                    lancSoc.Ano_ls = DateAndTime.Year(CDate(lancamento.Data))
                    lancSoc.Conta_ls = lancamento.CONTA
                    If lancamento.ContaContraPartida.Equals("") Then
                        lancSoc.ContaCPartida_ls = Nothing
                    Else
                        lancSoc.ContaCPartida_ls = lancamento.ContaContraPartida
                    End If
                    If Not lancamento.Data Is Nothing Then
                        lancSoc.MesFisc_ls = CDate(Date.Parse(lancamento.Data).Month & "/" & Date.Parse(lancamento.Data).Year)
                    End If
                    ' Record numbers come from the societario range reserved for the current
                    ' company.
                    lancSoc.Num_ls = CLng(numControleS(ultNumSoc))
                    ultNumSoc = ultNumSoc + 1
                    lancSoc.DataCad_ls = Now
                    lancSoc.Empresa_ls = lancamento.Empresa
                    lancSoc.Historico_ls = lancamento.HISTORICO
                    lancSoc.Obra_ls = lancamento.Obra
                    lancSoc.IDLanc_ls = "Importação de dados"
                    lancSoc.Tipo_ls = lancamento.TipoLancamento
                    lancSoc.UsrCad_ls = usrLogin
                    lancSoc.ValLanc_ls = lancamento.VALOR
                    lancSoc.Data_ls = CDate(lancamento.Data)

                    Dim chaveDicionarioNumMascara As String = lancamento.Empresa & "_" & Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)) & "_" & usrLogin
                    If Not dicNumMascara.ContainsKey(chaveDicionarioNumMascara) Then
                        numMsc = BuscaNumMascaraDePlanoDeConta(lancamento.Empresa, Microsoft.VisualBasic.DateAndTime.Year(CDate(lancamento.Data)), usrLogin, 0)
                        dicNumMascara(chaveDicionarioNumMascara) = numMsc
                    Else
                        numMsc = dicNumMascara(chaveDicionarioNumMascara)
                    End If

                    lancSoc.NumMsc_ls = numMsc
                    If (CType(lancamento, Importacao.LancamentoSocietario).EmpresaInvestida.Equals("") Or CType(lancamento, Importacao.LancamentoSocietario).EmpresaInvestida.Equals(CShort(0))) Then
                        lancSoc.SetColumnNull(lancSoc.ColumnNames.EmpresaInvestida_ls)
                    Else
                        lancSoc.EmpresaInvestida_ls = CType(lancamento, Importacao.LancamentoSocietario).EmpresaInvestida
                    End If

                    bancoSoc.AddNew(lancSoc)
                    procLancSocietario = True
                End If

                count += 1
                iLanc = iLanc + 1
            Next

            ' The transaction begins after every row is staged, so the numbering calls above run
            ' before it; inside it the fiscal rows are saved before the societario rows, each Save
            ' running only if that kind had rows.
            TransMgr = TransactionMgr.ThreadTransactionMgr()
            TransMgr.BeginTransaction()

            If procLancFiscal = True Then
                banco.Save(False)
            End If

            If procLancSocietario = True Then
                bancoSoc.Save(False)
            End If

            ' When the caller manages the transaction it must commit or roll back itself; this
            ' method leaves the transaction open.
            If gerenciaTransacaoExternamente = False Then
                TransMgr.CommitTransaction()
            End If

            ' count covers entries of both kinds.
            resultado.Mensagem = "Migração concluída com êxito. Total de registros migrados:  " & count
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            ' A failure rolls back through the thread's transaction manager and the exception is
            ' rethrown to the caller.
            TransMgr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the entries, of both kinds, that belong to one company; InserirLancamentos uses the
    ''' count as the size of the number range to reserve.
    ''' </summary>
    Private Function RetornaQuantidadeEmpresas(lancamentos As List(Of Importacao.Lancamento), empresaProcurada As Integer) As Integer
        Try
            Return lancamentos.Where(Function(k) k.Empresa = empresaProcurada).ToList.Count

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rounds each entry's VALOR in place through Comp.MetodosGerais.ArredN with two decimal
    ''' places, before the value and balance checks run.
    ''' </summary>
    Private Sub AjustarValoresLancamentosFiscais(lancamentos As List(Of Importacao.Lancamento))
        Try
            For Each lancamento In lancamentos
                lancamento.VALOR = Comp.MetodosGerais.ArredN(lancamento.VALOR, 2)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Joins the codes with commas and no spaces, for IN filters and for later Split calls.
    ''' Example: 1, 5 and 12 give "1,5,12"; an empty list gives "".
    ''' </summary>
    Private Function ConvertListaShortParaStringSeparadoPorVirgula(lista As List(Of Short)) As String
        Try
            Dim str As String = ""
            Dim count As Integer = 0
            For Each item In lista
                If count > 0 Then
                    str = str + ","
                End If
                str = str + CStr(item)
                count = count + 1
            Next
            Return str

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins non-blank strings with commas, optionally wrapping each in single quotes for IN
    ''' filters. Example: "A", "" and "B" with quotes give "'A','B'"; all-blank input gives "".
    ''' </summary>
    Private Function ConvertListaStringParaStringSeparadoPorVirgula(lista As List(Of String), Optional usarAspasSimplesNasSubString As Boolean = False) As String
        Try
            Dim str As String = ""
            Dim count As Integer = 0
            For Each item In lista
                If Not item.Equals("") Then
                    If count > 0 Then
                        str += ","
                    End If
                    If usarAspasSimplesNasSubString Then
                        str += "'" + item + "'"
                    Else
                        str += item
                    End If
                    count = count + 1
                End If
            Next
            Return str

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins numbers with pipes using ToString under the current culture; callers split on the pipe
    ''' and Double.Parse each part under the same culture, and a pipe cannot clash with a comma used
    ''' as decimal separator. Example: 1 and 2.5 give "1|2.5", or "1|2,5" under a comma culture.
    ''' </summary>
    Private Function ConvertListaDoubleParaStringSeparadoPorPipe(lista As List(Of Double)) As String
        Try
            Dim str As String = ""
            Dim count As Integer = 0
            For Each item In lista
                If count > 0 Then
                    str = str + "|"
                End If
                str = str + item.ToString()
                count = count + 1
            Next
            Return str

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Pipe join for strings, used for year lists; blank items are kept here, unlike in the comma
    ''' variant.
    ''' </summary>
    Private Function ConvertListaStringParaStringSeparadoPorPipe(lista As List(Of String)) As String
        Try
            Dim str As String = ""
            Dim count As Integer = 0
            For Each item In lista
                If count > 0 Then
                    str = str + "|"
                End If
                str = str + item.ToString()
                count = count + 1
            Next
            Return str

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes from strVarialvel each character that appears anywhere in strQualCaractEsp, walking
    ''' one character at a time with Mid and InStr. Example: with the double and single quote as the
    ''' set, A'B"C becomes ABC. An empty input returns "".
    ''' </summary>
    Public Function strRetiraCaracterEsp(strQualCaractEsp As String, strVarialvel As String) As String
        Dim FimVar As Integer
        Dim intCont As Integer
        Dim strAux As String = ""


        'FimVar é o fim da variavel
        If Len(strVarialvel) <> 0 Then
            FimVar = Len(strVarialvel)
            For intCont = 1 To FimVar
                If InStr(strQualCaractEsp, Mid(strVarialvel, intCont, 1)) = 0 Then
                    strAux = strAux & Mid(strVarialvel, intCont, 1)
                End If
            Next intCont
        End If

        strRetiraCaracterEsp = strAux

    End Function

    ''' <summary>
    ''' Returns the chart mask number Num_msc for a company and year as seen by the user, or 0 when
    ''' the query returns no row. The SQL comes from BuscarMascaraEmpresaUsuarios with the company
    ''' as its company filter; when several rows come back the first is used. Errors are rethrown as
    ''' ArgumentException with the method name appended.
    ''' </summary>
    Public Function BuscaNumMascaraDePlanoDeConta(lngEmpresa As Long, intAno As Integer, usrLogin As String, Optional bytTipoConsulta As Byte = 0) As Long
        Dim rs As New Recordset
        Dim strSQL As String
        Dim bancoMasc As New MascaraGeralEmpresa

        Try
            strSQL = BuscarMascaraEmpresaUsuarios(bytTipoConsulta, intAno, usrLogin, 0, lngEmpresa)

            rs = bancoMasc.LoadSqlRecordset(strSQL, New System.Collections.Specialized.ListDictionary, CommandTypeEnum.adCmdText)

            ' BOF is True on an empty recordset, so this is the "no rows" test.
            If Not rs.BOF Then
                Return rs.Fields("Num_msc").Value
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw New ArgumentException(ex.Message & "! GerLancamentoFiscalImp.vb - BuscaNumMascaraDePlanoDeConta")
        End Try

    End Function

    ''' <summary>
    ''' Builds SQL text for chart masks. Types 0 and 2 select mask rows for a year: 0 uses inner
    ''' joins, so the user needs an ObrUsr row for a company using the mask; 2 uses outer joins and
    ''' also accepts masks with no company. Type 1 lists mask, company and company details for the
    ''' user's companies. A company list takes precedence over lngMascara; types 0 and 2 group only
    ''' when neither is given, while type 1 groups in every case. Any other type returns "".
    ''' </summary>
    Public Function BuscarMascaraEmpresaUsuarios(bytTipo As Byte, intAno As Integer, usrLogin As String, Optional lngMascara As Long = 0, Optional strEmpresas As String = "") As String

        Dim strSql As String = ""
        Try
            ' Single quotes in the login are doubled so it stays a single SQL string literal.
            Dim usrLoginSql As String = Replace(usrLogin, "'", "''")
            Select Case bytTipo
                Case 0, 2
                    strSql = " SELECT MascaraPlcEmp.Num_msc, MascaraPlcEmp.Ano_msc, MascaraPlcEmp.Mascara_msc, " & _
                        " MascaraPlcEmp.Descr_msc, MascaraPlcEmp.MostrarContaReduzida_msc " & _
                        " FROM MascaraPlcEmp "

                    If bytTipo = 0 Then
                        strSql = strSql & " INNER JOIN MascaraGeralEmpresa " & _
                            " ON MascaraGeralEmpresa.NumMsc_mge = MascaraPlcEmp.Num_msc " & _
                            " AND MascaraGeralEmpresa.Ano_mge = MascaraPlcEmp.Ano_msc " & _
                            " INNER JOIN ObrUsr " & _
                            " ON  MascaraGeralEmpresa.Empresa_mge = ObrUsr.Emp_uo "
                    ElseIf bytTipo = 2 Then
                        strSql = strSql & " LEFT JOIN MascaraGeralEmpresa " & _
                            " ON MascaraGeralEmpresa.NumMsc_mge = MascaraPlcEmp.Num_msc " & _
                            " AND MascaraGeralEmpresa.Ano_mge = MascaraPlcEmp.Ano_msc " & _
                            " LEFT JOIN ObrUsr " & _
                            " ON  MascaraGeralEmpresa.Empresa_mge = ObrUsr.Emp_uo "
                    End If

                    strSql = strSql & " WHERE Ano_msc = " & CStr(intAno)

                    If bytTipo = 0 Then
                        strSql = strSql & " AND (ObrUsr.usr_uo = '" & usrLoginSql & "') "
                    ElseIf bytTipo = 2 Then
                        strSql = strSql & " AND (ObrUsr.usr_uo = '" & usrLoginSql & "' " & _
                            "OR Empresa_mge IS NULL) "
                    End If
                    ' strEmpresas is inserted as raw text inside IN (...), so it must already be a
                    ' comma list of numbers, such as the single company code
                    ' BuscaNumMascaraDePlanoDeConta passes.
                    If strEmpresas <> "" Then
                        strSql = strSql & " AND MascaraGeralEmpresa.Empresa_mge IN (" & strEmpresas & ")"
                    Else
                        If lngMascara > 0 Then
                            strSql = strSql & " AND MascaraGeralEmpresa.NumMsc_mge = " & CStr(lngMascara)
                        Else
                            strSql = strSql & " GROUP BY MascaraPlcEmp.Num_msc, MascaraPlcEmp.Ano_msc, MascaraPlcEmp.Mascara_msc, " & _
                                " MascaraPlcEmp.Descr_msc, MascaraPlcEmp.MostrarContaReduzida_msc " & _
                                " ORDER BY MascaraPlcEmp.Num_msc "
                        End If
                    End If

                Case 1
                    strSql = " SELECT" & _
                        " MascaraGeralEmpresa.NumMsc_mge," & _
                        " MascaraPlcEmp.Descr_msc," & _
                        " MascaraGeralEmpresa.Empresa_mge," & _
                        " Empresas.Desc_emp, " & _
                        "    Empresas.CGC_emp," & _
                        " Empresas.TipoInsc_emp " & _
                        " FROM " & _
                        " MascaraGeralEmpresa " & _
                        " INNER JOIN MascaraPlcEmp" & _
                        " ON MascaraPlcEmp.Num_msc = MascaraGeralEmpresa.NumMsc_mge" & _
                        " AND MascaraPlcEmp.Ano_msc = MascaraGeralEmpresa.Ano_mge " & _
                        " INNER JOIN Empresas" & _
                        " ON Empresas.Codigo_emp = MascaraGeralEmpresa.Empresa_mge " & _
                        " INNER JOIN ObrUsr" & _
                        " ON MascaraGeralEmpresa.Empresa_mge = ObrUsr.Emp_uo "
                    strSql = strSql & " WHERE ObrUsr.usr_uo = '" & usrLoginSql & "' " & _
                        " AND MascaraGeralEmpresa.Ano_mge = " & CStr(intAno)

                    If strEmpresas <> "" Then
                        strSql = strSql & " AND MascaraGeralEmpresa.Empresa_mge IN (" & strEmpresas & ")"
                    Else
                        If lngMascara > 0 Then
                            strSql = strSql & " AND MascaraGeralEmpresa.NumMsc_mge = " & CStr(lngMascara)
                        End If
                    End If

                    strSql = strSql & " GROUP BY MascaraGeralEmpresa.NumMsc_mge, MascaraPlcEmp.Descr_msc," & _
                        " MascaraGeralEmpresa.Empresa_mge, Empresas.Desc_emp," & _
                        " Empresas.CGC_emp, Empresas.TipoInsc_emp " & _
                        " ORDER BY MascaraGeralEmpresa.NumMsc_mge, MascaraGeralEmpresa.Empresa_mge "
            End Select

            Return strSql

        Catch ex As Exception
            Throw New ArgumentException(ex.Message & vbCrLf & vbCrLf & "GerLancamentoFiscalImp.vb - BuscarMascaraEmpresaUsuarios")
        End Try

    End Function

    ''' <summary>
    ''' Column check for the new layout. The recordset needs at least 14 fields, and the property
    ''' scan runs when the first field is named lancamento; field names are compared
    ''' case-insensitively with the public properties of Importacao.Lancamento.
    ''' TemColunaEmpInvestida is set when a field is named empresainvestida. With too few fields the
    ''' message derives the expected count from the property count: for N properties, N+1 columns,
    ''' or N+2 with the invested company.
    ''' </summary>
    Private Function ExisteColunasExcelLancamentosLancFiscal(rsLancFiscal As Recordset,
                                                             Optional ByRef TemColunaEmpInvestida As Boolean = False) As Comp.ResultadoExecucao
        Try

            Dim colunas As New List(Of String)
            Dim TipoLocal As Type
            Dim Propriedades As PropertyInfo()

            Dim lancamento As New Importacao.Lancamento
            TipoLocal = lancamento.GetType()

            Dim resultado As New Comp.ResultadoExecucao
            Dim encontrou As Boolean
            Dim contador2 As Integer

            resultado.Sucesso = True
            If (rsLancFiscal.Fields.Count >= 14) Then
                If rsLancFiscal.Fields(0).Name.ToString().ToLower.Equals("lancamento") Then
                    For contador As Integer = 0 To rsLancFiscal.Fields.Count - 1
                        If rsLancFiscal.Fields(contador).Name.ToLower.Equals("empresainvestida") Then
                            TemColunaEmpInvestida = True
                        End If
                        Propriedades = TipoLocal.GetProperties()
                        For Each Propriedade In Propriedades

                            encontrou = False
                            For contador2 = 0 To rsLancFiscal.Fields.Count - 1
                                If (rsLancFiscal.Fields(contador2).Name.ToString.ToLower.Equals(Propriedade.Name.ToLower) = True) Then
                                    encontrou = True
                                    Exit For
                                End If
                            Next
                            If (encontrou = False) Then
                                If (rsLancFiscal.Fields.Count = 13) Then
                                    resultado.Sucesso = False
                                    resultado.Mensagem = "A coluna [" & Propriedade.Name & "] não foi encontrada na tela de importação."
                                End If
                            End If

                        Next
                    Next
                End If
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "A quantidade de colunas na tela de importação não está correta. A mesma deve ter " +
                    CStr(TipoLocal.GetProperties().Length + 1) + " colunas (ou " + CStr(TipoLocal.GetProperties().Length + 2) + "" +
                    "  caso esteja importando lançamentos de equivalência patrimonial)!"
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Header text for the template: "Lancamento" followed by the public property names of
    ''' Importacao.LancamentoFiscal, comma-separated in the order reflection returns them. IDLanc
    ''' and Observacao are left out; InserirLancamentos reads them only when the caller manages the
    ''' transaction.
    ''' </summary>
    Public Function BuscaColunasLancamentosLancFiscal() As String
        Try
            Dim Tipo As Type = (New Importacao.LancamentoFiscal()).GetType()
            Dim Propriedades As PropertyInfo() = Tipo.GetProperties()
            Dim strResultado As String = ""
            Dim i As Integer = 0

            strResultado = "Lancamento,"
            For Each Propriedade In Propriedades
                If (Propriedade.Name <> "IDLanc" AndAlso Propriedade.Name <> "Observacao") Then
                    If i > 0 Then
                        strResultado += ","
                    End If
                    strResultado += Propriedade.Name
                    i = i + 1
                End If
            Next

            Return strResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Thin wrapper around XMLSerializador.Serializar, producing the same XML format the import
    ''' deserializes.
    ''' </summary>
    Public Function Serializar(log As Object) As String
        Try
            Dim objXML As New Comp.Utilitarios.Web.XML.XMLSerializador

            Return objXML.Serializar(log)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chooses which account field ValidaContaContabil reads and which wording ValidaConta uses in
    ''' its messages.
    ''' </summary>
    Private Enum EnumTipoConta As Integer
        Conta = 0
        ContraPartida = 1
    End Enum
#Region "IDisposable Support"
    ''' <summary> 
    ''' Dispose method. 
    ''' </summary> 
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Calls Dispose(True) and suppresses finalization; nothing is released beyond setting the
        ' flag.
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Overridable so a derived class can release its own resources; here it only marks the
    ''' instance as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub
#End Region
End Class
