' Produces a REST remittance text file for one company and month and records it as a municipal
' declaration of type 2. Callers first feed entries through AddLancamentos into a list kept on the
' instance. GerarArquivo turns each entry into a "d" record, closes the file with one "f" total
' record, and writes the lines to a path picked in a save dialog. After a successful save it
' creates or updates the declaration and its invoice links. The invoices linked come from the SQL
' built by BuscarDocFiscaisEntradaTomador, not from the entry list, so the two sources are
' separate.
Imports System.Text
Imports Talledex.UAU.WUI
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp

''' <summary>
''' ComClass exposes the public members to COM callers.
''' </summary>
<ComClass()>
Public Class GerREST
    Implements IDisposable

    ''' <summary>
    ''' Filled only through AddLancamentos and never cleared in this class, so entries added before
    ''' an earlier GerarArquivo call stay in later files.
    ''' </summary>
    Private listaLancamentos As New List(Of DTORestSalinopolis)
    Private disposedValue As Boolean

    ''' <summary>
    ''' Returns a ResultadoExecucao instead of throwing: any exception is caught and its message is
    ''' returned with Sucesso set to False.
    ''' </summary>
    Public Function GerarArquivo(empresa As Integer, mesAnoReferencia As String, usuario As String) As ResultadoExecucao
        Dim arquivoREST As New REST_Salinopolis()
        Dim caixaDialogo As New CaixaDeDialogo.CaixaDeDialogo()
        Dim resultado As New ResultadoExecucao()
        Dim conteudoArquivo As String
        Dim notasFiscais As NotasFiscaisEnt
        Dim declaracoes As DeclaracoesMunicipais
        Dim declaracaoInfo As New DeclaracoesMunicipaisInfo()
        Dim gerDeclaracoes As New GerDeclaracoesMunicipais()

        Try
            ' The invoice query runs before the empty check below, so it also runs when no file
            ' will be written.
            notasFiscais = ConsultarDetalhesNF(empresa, mesAnoReferencia)
            Dim numeroDeclaracao As Integer
            ' Records are built from the added entries in insertion order, not from the query
            ' result.
            Dim lancamentos As List(Of RegD) = MontarRegD()

            ' Having no entries is reported as success with an informative message, and no file or
            ' declaration is written.
            If lancamentos.Count <= 0 Then
                resultado.Sucesso = True
                resultado.AddMensagem("A consulta não encontrou Notas Fiscais para a geração do arquivo de remessa.")
                Return resultado
            End If

            arquivoREST.mesAnoReferencia = mesAnoReferencia
            arquivoREST.Lancamentos = lancamentos
            ' The closing record sums the values of the records just built.
            arquivoREST.Fechamento = MontarRegF(lancamentos)

            conteudoArquivo = ""
            conteudoArquivo = FormatarArquivo(arquivoREST)

            caixaDialogo.DiretorioInicial = BusinessEntity.UauBDPath
            caixaDialogo.TituloDialogo = "REST"
            caixaDialogo.TipoArquivo = "Arquivo REST|*.txt"
            caixaDialogo.NomeArquivo = arquivoREST.getNomeArquivo
            caixaDialogo.MultiSelect = False

            ' Sucesso is set here only when the user confirms the save. On cancel it keeps
            ' whatever a new ResultadoExecucao holds, and that decides whether the declaration
            ' step below runs.
            If caixaDialogo.SelecionarSalvarArquivo() Then
                ' The content is written as ISO-8859-1.
                caixaDialogo.SalvarArquivo(caixaDialogo.ArquivosSalvos(0), conteudoArquivo, "ISO-8859-1")
                resultado.Sucesso = True
                resultado.AddMensagem("Arquivo REST gerado com Sucesso!")
            End If

            If resultado.Sucesso Then
                ' Looks up an existing type 2 declaration for this company and month to choose
                ' between insert and update.
                declaracoes = gerDeclaracoes.ConsultarDeclaracoesMunicipais(empresa, mesAnoReferencia, 2)

                declaracaoInfo.Empresa_dm = CShort(empresa)
                declaracaoInfo.DataGeracao_dm = CDate(mesAnoReferencia)
                declaracaoInfo.Tipo_dm = 2
                ' Round-tripping Now through a string drops the fractional seconds.
                declaracaoInfo.DataCad_dm = DateTime.Parse(CStr(Now))
                declaracaoInfo.UsrCad_dm = usuario

                ' No row means no declaration yet. A new one is saved and its number is used to
                ' link the invoices. Otherwise the existing Num_dm is updated and its invoice
                ' links are rewritten.
                If declaracoes.DefaultView.EOF Then
                    numeroDeclaracao = gerDeclaracoes.GravarDeclaracoesMunicipais(declaracaoInfo)
                    gerDeclaracoes.GravarNotasFiscaisDeclaracoesMunicipais(numeroDeclaracao, notasFiscais, usuario)
                Else
                    gerDeclaracoes.AlterarDeclaracoesMunicipais(declaracaoInfo)
                    gerDeclaracoes.AlterarDeclaracoesMunicipaisNotasFiscais(declaracoes.Num_dm, notasFiscais, usuario, 1)
                End If
            End If

            Return resultado
        Catch ex As Exception
            resultado.Mensagem = ex.Message
            resultado.Sucesso = False
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Builds, but does not run, a SQL query for the service invoices received by the company in
    ''' the month of mesAno. The query also returns the declaration data already joined to each
    ''' invoice.
    ''' </summary>
    Public Function BuscarDocFiscaisEntradaTomador(Empresa_nfe As Integer, mesAno As String, gerarDeclaracao As Boolean) As String
        Dim sb As New StringBuilder()
        ' The period runs from the first to the last day of the month that mesAno falls in.
        Dim dataInicio As String = CStr(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(mesAno)))
        Dim dataFim As String = CStr(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesAno)))
        Dim gerNF As New GerNotaFiscal()

        sb.AppendLine("SELECT ")
        sb.AppendLine("    NotasFiscaisEnt.Empresa_nfe, ")
        sb.AppendLine("    NotasFiscaisEnt.Num_nfe, ")
        sb.AppendLine("    0 AS TipoNFEnviada, ")
        sb.AppendLine("    EnderecoEmpresaEscr.CNPJ AS CNPJEmpresa, ")
        sb.AppendLine(vbTab & "NotasFiscaisEnt.DataEmis_nfe, ")
        sb.AppendLine(vbTab & "NotasFiscaisEnt.NumNfAux_nfe, ")
        sb.AppendLine(vbTab & "NotaFiscalEntTotalServico.ValTotServ_nfets, ")
        ' Type S is chosen only when ISS deduction is flagged and the ISS value is positive. For
        ' example, DeduzirNfISS_nfets 1 with ValISS_nfets 0 still gives T.
        sb.AppendLine(vbTab & "CASE WHEN (NotaFiscalEntTotalServico.DeduzirNfISS_nfets = 1 AND NotaFiscalEntTotalServico.ValISS_nfets > 0) ")
        sb.AppendLine(vbTab & "    THEN 'S' ")
        sb.AppendLine(vbTab & "    ELSE 'T' ")
        sb.AppendLine(vbTab & "END AS TipoLancamento, ")
        sb.AppendLine(vbTab & "CodigoServicoFiscal.CodigoCsrf_csf AS CodigoAtividade, ")
        sb.AppendLine(vbTab & "EnderecoEmitente.CNPJ AS CNPJFornecedor,  ")
        sb.AppendLine(vbTab & "NotasFiscaisEnt.Serie_nfe, ")
        sb.AppendLine(vbTab & "NotasFiscaisEnt.CodPes_nfe,  ")
        sb.AppendLine(vbTab & "Pessoas.Nome_pes,  ")
        sb.AppendLine(vbTab & "Pessoas.CNAE_pes,  ")
        sb.AppendLine(vbTab & "DeclaracoesMunicipais.Num_dm, ")
        sb.AppendLine(vbTab & "ISNULL(DeclaracoesMunicipaisNotasFiscais.SituacaoNF_dmnf, 0) AS SituacaoNF_dmnf,  ")
        sb.AppendLine(vbTab & "DeclaracoesMunicipaisNotasFiscais.DataCad_dmnf,  ")
        sb.AppendLine(vbTab & "DeclaracoesMunicipaisNotasFiscais.UsrCad_dmnf  ")
        sb.AppendLine("FROM NotasFiscaisEnt ")
        sb.AppendLine("LEFT JOIN CodigoServicoFiscal ")
        sb.AppendLine(vbTab & "ON NotasFiscaisEnt.NumCsf_nfe = CodigoServicoFiscal.Num_csf ")
        sb.AppendLine("INNER JOIN Pessoas ")
        sb.AppendLine(vbTab & "ON NotasFiscaisEnt.CodPes_nfe = Pessoas.cod_pes ")
        sb.AppendLine("INNER JOIN NotaFiscalEntTotalServico ")
        sb.AppendLine(vbTab & "ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe ")
        sb.AppendLine(vbTab & "AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
        sb.AppendLine("INNER JOIN ( ")
        ' The two address subqueries are joined with INNER JOIN, so invoices without an
        ' escrituração or emitter address are left out.
        sb.AppendLine(gerNF.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, Empresa_nfe, -1))
        sb.AppendLine(") AS EnderecoEmpresaEscr ")
        sb.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmpresaEscr.Empresa_nfee ")
        sb.AppendLine("    AND NotasFiscaisEnt.Num_nfe = EnderecoEmpresaEscr.NumNfe_nfee ")
        sb.AppendLine("INNER JOIN ( ")
        sb.AppendLine(gerNF.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, Empresa_nfe, -1))
        sb.AppendLine(") AS EnderecoEmitente ")
        sb.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmitente.Empresa_nfee ")
        sb.AppendLine("    AND NotasFiscaisEnt.Num_nfe = EnderecoEmitente.NumNfe_nfee ")
        ' Matches the declaration by company, month-start date and type 2, the same type
        ' GerarArquivo reads and writes.
        sb.AppendLine("LEFT JOIN DeclaracoesMunicipais ")
        sb.AppendLine(vbTab & "ON DeclaracoesMunicipais.Empresa_dm = NotasFiscaisEnt.EmpresaEscr_nfe ")
        ' AppendFormat adds no line break, hence the empty AppendLine after it.
        sb.AppendFormat(vbTab & "AND DeclaracoesMunicipais.DataGeracao_dm =  {0}", MetodosGerais.FormatarDataBD(CDate(dataInicio), False))
        sb.AppendLine("")
        sb.AppendFormat(vbTab & "AND DeclaracoesMunicipais.Tipo_dm = {0} ", Integer.Parse(CStr(2)))
        sb.AppendLine("")
        sb.AppendLine("LEFT JOIN DeclaracoesMunicipaisNotasFiscais ")
        sb.AppendLine(vbTab & "ON NotasFiscaisEnt.Empresa_nfe = DeclaracoesMunicipaisNotasFiscais.EmpresaNF_dmnf ")
        sb.AppendLine(vbTab & "AND NotasFiscaisEnt.Num_nfe = DeclaracoesMunicipaisNotasFiscais.NumNF_dmnf ")
        sb.AppendLine("WHERE NotasFiscaisEnt.EmpresaEscr_nfe = " & Empresa_nfe.ToString() & " ")
        sb.AppendLine(vbTab & "AND NotasFiscaisEnt.Especie_nfe In('NF', 'RE') ")
        sb.AppendLine(vbTab & "AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
        sb.AppendLine(vbTab & "AND NotasFiscaisEnt.Status_nfe = 1 ")
        ' Converting through style 101 strips the time part, so notes issued at any hour of the
        ' last day still fall within the range.
        sb.AppendLine(vbTab & "AND CONVERT(DATETIME, CONVERT(VARCHAR, NotasFiscaisEnt.DataEmis_nfe, 101)) BETWEEN " & MetodosGerais.FormatarDataBD(CDate(dataInicio), False) & " AND " & MetodosGerais.FormatarDataBD(CDate(dataFim), False) & " ")
        ' Keeps only companies whose escrituração CEP is in this range. The next line then drops
        ' electronic invoices whose emitter CEP is in the same range.
        sb.AppendLine(vbTab & "AND (EnderecoEmpresaEscr.CEP BETWEEN '68721000' AND '68721999') ")
        sb.AppendLine("    AND NOT (EnderecoEmitente.CEP BETWEEN '68721000' AND '68721999' AND NfEletronica_nfe = 1 ) ")

        ' For declaration generation, only invoices never linked to a declaration, or linked with
        ' situation 1, are kept.
        If gerarDeclaracao Then
            sb.AppendLine("    AND (DeclaracoesMunicipaisNotasFiscais.SituacaoNF_dmnf IS NULL OR DeclaracoesMunicipaisNotasFiscais.SituacaoNF_dmnf = 1) ")
        End If

        sb.AppendLine("ORDER BY NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.NumNfAux_nfe ")

        Return sb.ToString()
    End Function

    Public Sub AddLancamentos(lancamento As DTORestSalinopolis)
        listaLancamentos.Add(lancamento)
    End Sub

    ''' <summary>
    ''' Passes True, so the result holds only invoices still open for declaration. CInt throws
    ''' OverflowException for a company code outside the Integer range.
    ''' </summary>
    Private Function ConsultarDetalhesNF(Empresa_nfe As Long, mesAno As String) As NotasFiscaisEnt
        Try
            Dim notasFiscais As New NotasFiscaisEnt()
            notasFiscais.loadDefaultView(BuscarDocFiscaisEntradaTomador(CInt(Empresa_nfe), mesAno, True))
            Return notasFiscais
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps each added entry to one "d" record, splitting the emission date into day, month and
    ''' year fields.
    ''' </summary>
    Private Function MontarRegD() As List(Of RegD)
        Dim registroD As RegD
        Dim listaRegistros As New List(Of RegD)

        For Each lancamento As DTORestSalinopolis In listaLancamentos
            registroD = New RegD()
            registroD.Tipo.Valor = "d"
            registroD.CNPJ.Valor = lancamento.CNPJDeclarante
            registroD.Mes.Valor = Month(lancamento.DataEmissaoNF)
            registroD.Ano.Valor = Year(lancamento.DataEmissaoNF)
            registroD.Dia.Valor = Day(lancamento.DataEmissaoNF)
            registroD.NumeroLancamento.Valor = lancamento.NumeroNF
            registroD.ValorLancamento.Valor = lancamento.ValorServico
            registroD.TipoLancamento.Valor = lancamento.TipoLancamento
            ' The activity code is normalized to the field width of the record.
            registroD.CodigoAtividade.Valor = FormatarCodigoServicoFiscal(lancamento.CodigoAtividade, registroD.CodigoAtividade.Tamanho)
            registroD.CNAE.Valor = lancamento.CNAE
            registroD.DocumentoEnvolvido.Valor = lancamento.CNPJPrestador
            ' The exemption flag is always N.
            registroD.Isencao.Valor = "N"
            listaRegistros.Add(registroD)
        Next

        Return listaRegistros
    End Function

    ''' <summary>
    ''' Public, so it can be called with an empty list. In that case a RegF with none of its fields
    ''' set here is returned.
    ''' </summary>
    Public Function MontarRegF(detalhes As List(Of RegD)) As RegF
        Dim registroF As New RegF()

        Try
            If detalhes.Count > 0 Then
                registroF = New RegF()
                registroF.Tipo.Valor = "f"
                registroF.Reservado.Valor = ""
                ' Adds the record values converted by MetodosGerais.Dbl. For example, 100.50 and
                ' 49.50 give a total of 150.
                registroF.TotalLancamento.Valor = detalhes.Sum(Function(item) MetodosGerais.Dbl(item.ValorLancamento.Valor))
            End If

            Return registroF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one line per "d" record and then the "f" line, each ending in CRLF. Two entries
    ''' therefore give three lines and a trailing line break.
    ''' </summary>
    Private Function FormatarArquivo(arquivoREST As REST_Salinopolis) As String
        Dim conteudo As String = ""
        Dim registroD As RegD

        Try
            For Each registroD In arquivoREST.Lancamentos
                conteudo = conteudo & arquivoREST.getLinha(registroD) & vbCrLf
            Next

            conteudo = conteudo & arquivoREST.getLinha(arquivoREST.Fechamento) & vbCrLf

            Return conteudo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes spaces and dots, then left-pads with zeros up to tamanho. For example, "1.05" with
    ''' width 5 becomes "105" and then "00105".
    ''' </summary>
    Private Function FormatarCodigoServicoFiscal(codigoServico As String, tamanho As Integer) As String
        Try
            codigoServico = codigoServico.Trim()
            codigoServico = codigoServico.ToString().Replace(".", "")

            ' An empty code stays empty, and a code already at or over tamanho is returned
            ' unchanged. A Nothing code throws at Trim.
            If codigoServico <> "" And codigoServico.Length < tamanho Then
                codigoServico = codigoServico.PadLeft(tamanho, "0"c)
            End If

            Return codigoServico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only sets the flag; the class holds no resources that this method releases.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
