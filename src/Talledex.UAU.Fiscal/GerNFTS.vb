' Builds the NFTS remittance text file from one company's service entry invoices for one month,
' lets the user save it, and then records the municipal declaration for that month. GerarArquivo
' runs the whole flow: a type-1 header from the company, period and registration, a SQL query from
' buscarDocFiscaisEntradaTomador loaded into NotasFiscaisEnt, one type-4 detail record per
' returned row, and a type-9 footer totalled from those details. FormatarArquivo then joins the
' records as lines in the order header, details, footer. The same "MM/YYYY" period string feeds
' both the header dates and the SQL date filter through the two date formatters. The declaration
' is written only after the file has been saved.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.WUI.CaixaDeDialogo
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' This class is exposed to COM through ComClass.
''' </summary>
<ComClass()>
Public Class GerNFTS
    Implements IDisposable

    ''' <summary>
    ''' Returns a ResultadoExecucao rather than throwing: any exception in the flow ends in the
    ''' Catch with Sucesso False and the exception text as Mensagem. If the query returns no
    ''' invoices, the result is a success with an explanatory message and no file or declaration is
    ''' produced. If the user cancels the save dialog, Sucesso stays False, no message is added and
    ''' no declaration is recorded.
    ''' </summary>
    Public Function GerarArquivo(ByVal empresa As EmpresasInfo,
                         ByVal mesAnoReferencia As String,
                         ByVal inscricaoMunicipal As String,
                         ByVal usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False
        Try
            Dim arquivo As String
            Dim caixaDeDialogo As New CaixaDeDialogo
            Dim nota As NotasFiscaisEnt
            Dim regras As New NFTS
            Dim declaracao As DeclaracoesMunicipais
            Dim declaracaoInfo As New DeclaracoesMunicipaisInfo

            Dim regraDeclaracaoMunicipal As New GerDeclaracoesMunicipais

            ' The header depends only on the inputs, so it is built before the query. A malformed
            ' mesAnoReferencia fails here, in the date formatters, before any database access.
            regras.Reg01 = Me.MontarRegCabecalho(empresa, mesAnoReferencia, inscricaoMunicipal)

            ' The returned NotasFiscaisEnt is the same object later passed to the declaration
            ' calls. MontarRegDetalheList advances its cursor to EOF while reading it.
            nota = Me.ConsultarDetalhesNF(Empresa.Codigo_emp, mesAnoReferencia)

            Dim regList = Me.MontarRegDetalheList(nota)

            ' An empty list also ends the flow before MontarRegRodape, which would otherwise
            ' return a footer with no fields set.
            If regList.Count <= 0 Then
                resultado.Sucesso = True
                resultado.AddMensagem("A consulta não encontrou Notas Fiscais para a geração do arquivo de remessa.")
                Return resultado
            End If

            regras.Reg04CList = regList
            regras.Reg09 = MontarRegRodape(regList)

            arquivo = ""
            ' Builds the whole file in memory. It is written to disk only if the user confirms the
            ' save dialog.
            arquivo = Me.FormatarArquivo(regras)

            caixaDeDialogo.DiretorioInicial = BusinessEntity.UauBDPath
            caixaDeDialogo.TituloDialogo = "Salvar arquivo NFTS (Nota Fiscal do Tomador/Intermediário de Serviços)."
            caixaDeDialogo.TipoArquivo = "Arquivo NFTS|*.txt"
            caixaDeDialogo.NomeArquivo = regras.getNomeArquivo
            caixaDeDialogo.MultiSelect = False

            If caixaDeDialogo.SelecionarSalvarArquivo() Then
                ' Saves to the first selected path, since MultiSelect is off. The ISO-8859-1
                ' encoding keeps accented text from the names, addresses and descriptions as
                ' single bytes.
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivosSalvos(0), arquivo, "ISO-8859-1")
                resultado.Sucesso = True
                resultado.AddMensagem("Arquivo NFTS gerado com Sucesso!")
            End If

            ' Sucesso can only be True here through the save branch, because the empty-list branch
            ' has already returned.
            If resultado.Sucesso Then
                Dim DeclaracaoMunicipalID As Integer
                ' Looks up an existing São Paulo declaration for this company and period, so a
                ' second generation for the same month updates that declaration instead of adding
                ' another.
                declaracao = regraDeclaracaoMunicipal.ConsultarDeclaracoesMunicipais(empresa.Codigo_emp, mesAnoReferencia, GerDeclaracoesMunicipais.MunicipioDeclaracao.SaoPaulo)
                declaracaoInfo.Empresa_dm = empresa.Codigo_emp
                declaracaoInfo.DataGeracao_dm = mesAnoReferencia
                declaracaoInfo.Tipo_dm = GerDeclaracoesMunicipais.MunicipioDeclaracao.SaoPaulo
                declaracaoInfo.DataCad_dm = Now
                declaracaoInfo.UsrCad_dm = usuario

                ' No row means a first generation: the new declaration's returned ID links the
                ' invoices. Otherwise the existing declaration is updated and its invoice links
                ' are rewritten through its Num_dm.
                If declaracao.DefaultView.EOF Then
                    DeclaracaoMunicipalID = regraDeclaracaoMunicipal.GravarDeclaracoesMunicipais(declaracaoInfo)
                    regraDeclaracaoMunicipal.GravarNotasFiscaisDeclaracoesMunicipais(DeclaracaoMunicipalID, nota, usuario)
                Else
                    regraDeclaracaoMunicipal.AlterarDeclaracoesMunicipais(declaracaoInfo)
                    regraDeclaracaoMunicipal.AlterarDeclaracoesMunicipaisNotasFiscais(declaracao.Num_dm, nota, usuario, GerDeclaracoesMunicipais.MunicipioDeclaracao.SaoPaulo)
                End If
            End If
            Return resultado
        Catch ex As Exception
            ' Validation errors land here, such as the ExceptionValidacaoUAU thrown by
            ' getTipoDocumento for an invoice with no species. They replace any message added
            ' earlier.
            resultado.Mensagem = ex.Message
            resultado.Sucesso = False
            Return resultado
        End Try

    End Function

    ''' <summary>
    ''' Runs the same SQL that the file generation uses and returns the raw Recordset, so callers
    ''' can list the invoices that would go into the file. The query always uses "SP" as the
    ''' municipality argument.
    ''' </summary>
    Public Function BuscarDocFiscaisNTFS(Empresa_nfe As Integer, mesAno As String) As UAUADODB.Recordset

        Dim notafiscalEnt As New NotaFiscalEntElet
        Try
            Return notafiscalEnt.ExecuteSql(buscarDocFiscaisEntradaTomador(Empresa_nfe, mesAno, "SP"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each record becomes one line through NFTS.getLinha, followed by a newline, so the file
    ''' always ends with a line break after the footer. Reg01, Reg04CList and Reg09 must all be set
    ''' before this call.
    ''' </summary>
    Private Function FormatarArquivo(arquivoNfts As NFTS) As String

        Try
            Dim arquivo As String = arquivoNfts.getLinha(arquivoNfts.Reg01) + ControlChars.NewLine
            For Each registro As RegTipo4 In arquivoNfts.Reg04CList
                arquivo = arquivo + arquivoNfts.getLinha(registro) + ControlChars.NewLine
            Next
            arquivo = arquivo + arquivoNfts.getLinha(arquivoNfts.Reg09) + ControlChars.NewLine

            Return arquivo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills the fixed fields "1" for the record type and "001" for the file version. The period
    ''' dates use the compact YYYYMMDD form, because formatarParaSQL is False.
    ''' </summary>
    Private Function MontarRegCabecalho(empresa As EmpresasInfo,
                                        mesAnoReferencia As String,
                                        inscricaoMunicipal As String) As RegTipo1
        Try
            Dim registro As New RegTipo1

            With registro
                .Tipo.Valor = "1"
                .VersaoArquivo.Valor = "001"
                .InscricaoMunicipal.Valor = Me.formatarInscricaoMunicipal(inscricaoMunicipal)
                .DataInicio.Valor = Me.formatarDataGeracaoInicial(mesAnoReferencia, False)
                .DataFinal.Valor = Me.formatarDataGeracaoFinal(mesAnoReferencia, False)
            End With

            Return registro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trims the value and left-pads it with zeros to 8 characters; values of 8 or more characters
    ''' come back only trimmed. For example, " 1234567 " becomes "01234567".
    ''' </summary>
    Private Function formatarInscricaoMunicipal(inscricao As String) As String
        Try
            inscricao = inscricao.Trim()

            If inscricao.Length < 8 Then
                inscricao = inscricao.PadLeft(8, "0")
            End If

            Return inscricao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Trims the code, removes the dots and then left-pads it with zeros to tamanho. An empty
    ''' result is returned as "" without padding. For example, "7.01" with tamanho 4 becomes "701"
    ''' and then "0701".
    ''' </summary>
    Private Function formatarCodigoServicoFiscal(codigoServico As String, tamanho As String) As String
        Try
            codigoServico = codigoServico.Trim()
            codigoServico = codigoServico.ToString().Replace(".", "")

            If codigoServico <> "" And codigoServico.Length < tamanho Then
                codigoServico = codigoServico.PadLeft(tamanho, "0")
            End If

            Return codigoServico
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Expects "MM/YYYY": after Split, index 0 holds the month and index 1 the year. With
    ''' formatarParaSQL True it gives "MM/01/YYYY", the form the query compares against. With False
    ''' it gives "YYYYMM01" for the file header. The month is used exactly as given, so it must
    ''' already be two digits for the compact form.
    ''' </summary>
    Private Function formatarDataGeracaoInicial(periodoReferencia As String, formatarParaSQL As Boolean) As String

        Dim quebraDataReferencia() As String = periodoReferencia.Split("/")
        Return String.Format(IIf(formatarParaSQL, "{1}/{2}/{0}", "{0}{1}{2}"), quebraDataReferencia(1), quebraDataReferencia(0), "01")

    End Function

    ''' <summary>
    ''' Same layout as the start date, but the day is Date.DaysInMonth(year, month). A February in a
    ''' leap year gives day 29, and month 04 gives 30. Non-numeric parts make the implicit
    ''' conversion throw.
    ''' </summary>
    Private Function formatarDataGeracaoFinal(periodoReferencia As String, formatarParaSQL As Boolean) As String

        Dim quebraDataReferencia() As String = periodoReferencia.Split("/")
        Return String.Format(IIf(formatarParaSQL, "{1}/{2}/{0}", "{0}{1}{2}"), quebraDataReferencia(1), quebraDataReferencia(0), Date.DaysInMonth(quebraDataReferencia(1), quebraDataReferencia(0)))

    End Function

    ''' <summary>
    ''' Reads the recordset from its current position to EOF and creates one RegTipo4 per row, so
    ''' the detail order follows the query's ORDER BY. The cursor is left at EOF afterwards.
    ''' </summary>
    Private Function MontarRegDetalheList(notas As NotasFiscaisEnt) As List(Of RegTipo4)

        Dim elemento As New RegTipo4
        Dim registros As New List(Of RegTipo4)

        While Not notas.DefaultView.EOF
            elemento = New RegTipo4
            With elemento
                .Tipo.Valor = "4"
                ' Throws for a row whose species is null. That aborts the whole file, not just
                ' this invoice.
                .TipoDocumento.Valor = Me.getTipoDocumento(notas.Especie_nfe, notas.NumNfAux_nfe)
                .Serie.Valor = notas.Serie_nfe
                .NumeroDocumento.Valor = notas.NumNfAux_nfe
                .DataServico.Valor = notas.DataEmis_nfe.ToString("yyyyMMdd")
                .SituacaoNFTS.Valor = "N"
                .TributacaoServico.Valor = "T"
                ' CDbl makes ValorServico and ValorDeducoes numeric, which MontarRegRodape relies
                ' on when it sums them. A null ValDedBaseISS would fail here, but the query gives
                ' 0 for every case except origin 2.
                .ValorServico.Valor = CDbl(notas.GetColumn("ValTotServ_nfets"))
                .ValorDeducoes.Valor = CDbl(notas.GetColumn("ValDedBaseISS"))
                ' A null municipal tribution code becomes 0. A non-null one is stripped of dots
                ' and padded to 5 digits.
                If IsDBNull(notas.GetColumn("CodTributacaoMunicipio_nfe")) Then
                    .CodigoServico.Valor = 0
                Else
                    .CodigoServico.Valor = formatarCodigoServicoFiscal(notas.GetColumn("CodTributacaoMunicipio_nfe"), 5)
                End If
                ' The service subitem comes from the LEFT JOIN to CodigoServicoFiscal, so it is
                ' null for an invoice without a service code. In that case it is left empty;
                ' otherwise it is padded to 4 digits.
                If IsDBNull(notas.GetColumn("CodigoCsrf_csf")) Then
                    .CodigoSubitemLista.Valor = ""
                Else
                    .CodigoSubitemLista.Valor = formatarCodigoServicoFiscal(notas.GetColumn("CodigoCsrf_csf"), 4)
                End If
                .Aliquota.Valor = notas.GetColumn("PorcISS_nfets")
                ' ISSRetido already holds the file's code from the query: 1 when
                ' DeduzirNfISS_nfets is 1 and 2 when it is 0.
                .IssRetido.Valor = notas.GetColumn("ISSRetido")
                ' TipoPes 1 maps to indicator 2, and any other person type maps to 1.
                .IndicadorCpfCnpj.Valor = IIf(notas.GetColumn("TipoPes") = 1, 2, 1)
                .CpfCnpj.Valor = notas.GetColumn("CNPJ")

                ' The emitter's municipal registration gets the same 8-digit zero padding as the
                ' header's registration. When it is missing, the field is left empty.
                If IsDBNull(notas.GetColumn("InscMunicipal")) Then
                    .InscricaoMunicipal.Valor = ""
                Else
                    .InscricaoMunicipal.Valor = formatarInscricaoMunicipal(CStr(notas.GetColumn("InscMunicipal")))
                End If

                .RazaoSocial.Valor = notas.GetColumn("nome_pes")

                .TipoEndereco.Valor = ""
                .Endereco.Valor = notas.GetColumn("Endereco")
                .NumeroEndereco.Valor = notas.GetColumn("NumEndereco")
                .ComplementoEndereco.Valor = notas.GetColumn("Complemento")
                .Bairro.Valor = notas.GetColumn("Bairro")
                .Cidade.Valor = notas.GetColumn("Cidade")
                .UF.Valor = notas.GetColumn("UF")
                .CEP.Valor = notas.GetColumn("CEP")
                .Email.Valor = notas.GetColumn("Email_pes")
                .TipoNFTS.Valor = "1"
                ' Already translated by the query: Simples Nacional flags 0, 1 and 2 become 0, 4
                ' and 5.
                .RegimeTributacao.Valor = notas.GetColumn("OptanteSimplesNacional")
                .DataPagamentoNota.Valor = ""

                ' A null CEIObra_nfe is sent as 0.
                If IsDBNull(notas.GetColumn("CEIObra_nfe")) Then
                    .CadastroINSS.Valor = 0
                Else
                    .CadastroINSS.Valor = notas.GetColumn("CEIObra_nfe")
                End If

                .NumeroInscricaoObra.Valor = 0
                .CampoReservado1.Valor = ""
                .DiscriminacaoServicos.Valor = notas.GetColumn("Descr_csf")

            End With

            registros.Add(elemento)
            ' Without MoveNext the While would never reach EOF and would keep adding the same row.
            notas.MoveNext()
        End While

        Return registros

    End Function

    ''' <summary>
    ''' Line count and totals come only from the detail list, so they always match the lines
    ''' FormatarArquivo writes. For example, details of 100.00 and 50.00 with deductions of 0 and
    ''' 20.00 give a count of 2, a services total of 150.00 and a deductions total of 20.00. An
    ''' empty list returns a RegTipo9 whose fields were never set.
    ''' </summary>
    Private Function MontarRegRodape(detalhes As List(Of RegTipo4)) As RegTipo9

        Try
            Dim registro As New RegTipo9
            If detalhes.Count > 0 Then
                registro = New RegTipo9

                With registro
                    .Tipo.Valor = "9"
                    .QuantidadeLinhasDetalhe.Valor = detalhes.Count
                    .ValorTotalServicos.Valor = detalhes.Sum(Function(item) CDbl(item.ValorServico.Valor))
                    .ValorTotalDeducoes.Valor = detalhes.Sum(Function(item) CDbl(item.ValorDeducoes.Valor))
                End With
            End If
            Return registro
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the rows of the tomador query into a new NotasFiscaisEnt through loadDefaultView.
    ''' GerarArquivo then reads them through DefaultView.
    ''' </summary>
    Private Function ConsultarDetalhesNF(ByVal Empresa_nfe As Long,
                                             ByVal mesAno As String) As NotasFiscaisEnt
        Try
            Dim nota As New NotasFiscaisEnt
            nota.loadDefaultView(Me.buscarDocFiscaisEntradaTomador(Empresa_nfe, mesAno, "SP"))

            Return nota
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the SQL text only. The company code and both period bounds are concatenated into the
    ''' text. The two address subqueries come from GerNotaFiscal.MontaEnderecoNFEntrada, one for the
    ''' bookkeeping company and one for the emitter, and each is joined on company and invoice
    ''' number. The municipio argument does not appear in the generated text.
    ''' </summary>
    Public Function buscarDocFiscaisEntradaTomador(ByVal Empresa_nfe As Long,
                                                   ByVal mesAno As String,
                                                   ByVal municipio As String) As String
        Dim sql As New StringBuilder
        ' Both bounds use the "MM/DD/YYYY" form, to match CONVERT style 101 in the WHERE clause.
        Dim _formatoDataInicial As String = formatarDataGeracaoInicial(mesAno, True)
        Dim _formatoDataFinal As String = formatarDataGeracaoFinal(mesAno, True)
        Dim geradorNotaFiscal As New GerNotaFiscal

        sql.AppendLine("SELECT ")
        sql.AppendLine("	NotasFiscaisEnt.Empresa_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Num_nfe, ")
        sql.AppendLine("    0 AS TipoNFEnviada, ")
        sql.AppendLine("	NotasFiscaisEnt.Tipo_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.NumNfAux_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Num_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.DataEmis_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.DataSaiEnt_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Serie_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Obs_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Status_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.EmpresaEscr_nfe, ")
        sql.AppendLine("	Pessoas.nome_pes, ")
        sql.AppendLine("	(NotaFiscalEntTotalServico.ValTotServ_nfets) AS ValContabilNFE, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.ValISS_nfets, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.PorcISS_nfets, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.ValTotServ_nfets, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.ValBaseCalculoISS_nfets,  ")
        sql.AppendLine("	NotasFiscaisEnt.CodFisc_nfe, ")
        sql.AppendLine("	CodigoServicoFiscal.CodigoCsrf_csf, ")
        sql.AppendLine("	CodigoServicoFiscal.Descr_csf, ")
        sql.AppendLine("	Case NotasFiscaisEnt.OptanteSimplesNacional_nfe  ")
        sql.AppendLine("	    WHEN 0 THEN 0  ")
        sql.AppendLine("	    WHEN 1 THEN 4 ")
        sql.AppendLine("	    WHEN 2 THEN 5 ")
        sql.AppendLine("	END AS OptanteSimplesNacional, ")
        sql.AppendLine("	CASE NotaFiscalEntTotalServico.DeduzirNfISS_nfets ")
        sql.AppendLine("	    WHEN 0 THEN 2 ")
        sql.AppendLine("	    WHEN 1 THEN 1 ")
        sql.AppendLine("	END AS ISSRetido, ")
        sql.AppendLine("	CASE DeduzirNfISS_nfets ")
        sql.AppendLine("	    WHEN 0 THEN 0  ")
        sql.AppendLine("	    WHEN 1 THEN ValISS_nfets  ")
        sql.AppendLine("	END As ValISSRetido,  ")
        ' A deduction exists only when the base-calculation origin is 2. It is the taxable items'
        ' total times the share not included in the base, rounded to 2 decimals. For example,
        ' items of 1000.00 with a base percentage of 80 give 1000 × (1 − 0.8) = 200.00. For any
        ' other origin the deduction is 0.
        sql.AppendLine("	CASE NotaFiscalEntTotalServico.OrigemBaseCalcISS_nfets ")
        sql.AppendLine("	    WHEN 2 THEN  ")
        sql.AppendLine("	        CAST(TotalTributadoISS.ValTotTributadoISS ")
        sql.AppendLine("	        * (1 - (NotaFiscalEntTotalServico.PorcBaseCalculoISS_nfets / 100)) AS NUMERIC(18, 2))  ")
        sql.AppendLine("	    ELSE 0  ")
        sql.AppendLine("	End As ValDedBaseISS,  ")
        sql.AppendLine("	NotasFiscaisEnt.Especie_nfe,  ")
        sql.AppendLine("	NotasFiscaisEnt.CodTributacaoMunicipio_nfe,  ")
        sql.AppendLine("	NotasFiscaisEnt.CEIObra_nfe,  ")
        sql.AppendLine("	CASE NotasFiscaisEnt.NfEletronica_nfe  ")
        sql.AppendLine("	WHEN 1 THEN '1-Sim' ")
        sql.AppendLine("	Else '0-Não' END AS NfEletronica, ")
        sql.AppendLine("	EnderecoEmitente.TipoPes,  ")
        sql.AppendLine("	NotasFiscaisEnt.CodPes_nfe,  ")
        sql.AppendLine("	EnderecoEmitente.Cidade,  ")
        sql.AppendLine("	EnderecoEmitente.CNPJ,  ")
        sql.AppendLine("	EnderecoEmitente.CodIBGE,  ")
        sql.AppendLine("	EnderecoEmitente.Endereco, ")
        sql.AppendLine("	EnderecoEmitente.NumEndereco, ")
        sql.AppendLine("	EnderecoEmitente.Bairro,  ")
        sql.AppendLine("	EnderecoEmitente.UF, ")
        sql.AppendLine("	EnderecoEmitente.CEP,  ")
        sql.AppendLine("	EnderecoEmitente.InscMunicipal,  ")
        sql.AppendLine("	EnderecoEmitente.Complemento, ")
        sql.AppendLine("	Pessoas.Email_pes, ")
        sql.AppendLine("	Obras.CEI_obr ")
        sql.AppendLine("FROM NotasFiscaisEnt ")
        sql.AppendLine("LEFT JOIN CodigoServicoFiscal ")
        sql.AppendLine("	ON NotasFiscaisEnt.NumCsf_nfe = CodigoServicoFiscal.Num_csf ")
        sql.AppendLine("INNER JOIN Pessoas ")
        sql.AppendLine("	ON NotasFiscaisEnt.CodPes_nfe = Pessoas.cod_pes ")
        sql.AppendLine("INNER JOIN Empresas ")
        sql.AppendLine("	ON Empresas.Codigo_emp = NotasFiscaisEnt.EmpresaEscr_nfe ")
        sql.AppendLine("INNER JOIN NotaFiscalEntTotalServico ")
        sql.AppendLine("	ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe ")
        sql.AppendLine("	AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
        ' Sums only the items flagged CalcImposto_infe = 1 for each invoice. It is a LEFT JOIN, so
        ' an invoice without such items keeps its row, with a null ValTotTributadoISS.
        sql.AppendLine("LEFT JOIN ( ")
        sql.AppendLine("			SELECT EmpresaNfe_infe As EmpresaNF, Num_infe As NumNF, ")
        sql.AppendLine("			    SUM(Valor_Infe) As ValTotTributadoISS ")
        sql.AppendLine("			FROM ItensNotaFiscalEnt ")
        sql.AppendLine("			WHERE CalcImposto_infe = 1 ")
        sql.AppendLine("			GROUP BY EmpresaNfe_infe, Num_infe ")
        sql.AppendLine(") As TotalTributadoISS ")
        sql.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = TotalTributadoISS.EmpresaNF ")
        sql.AppendLine("	AND NotasFiscaisEnt.Num_nfe = TotalTributadoISS.NumNF ")
        sql.AppendLine("LEFT JOIN Obras ")
        sql.AppendLine("	ON Obras.cod_obr = NotasFiscaisEnt.Obra_nfe  ")
        sql.AppendLine("	AND Obras.Empresa_obr = NotasFiscaisEnt.Empresa_nfe  ")
        sql.AppendLine("INNER JOIN ( ")
        sql.AppendLine(geradorNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, Empresa_nfe, -1))
        sql.AppendLine(") AS EnderecoEmpresaEscr ")
        sql.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmpresaEscr.Empresa_nfee ")
        sql.AppendLine("    AND NotasFiscaisEnt.Num_nfe = EnderecoEmpresaEscr.NumNfe_nfee ")
        sql.AppendLine("INNER JOIN ( ")
        sql.AppendLine(geradorNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, Empresa_nfe, -1))
        sql.AppendLine(") AS EnderecoEmitente ")
        sql.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmitente.Empresa_nfee ")
        sql.AppendLine("    AND NotasFiscaisEnt.Num_nfe = EnderecoEmitente.NumNfe_nfee ")
        sql.AppendLine("WHERE NotasFiscaisEnt.EmpresaEscr_nfe = " + Empresa_nfe.ToString() + " ")
        sql.AppendLine("	AND NotasFiscaisEnt.Especie_nfe In('NF', 'RE') ")
        sql.AppendLine("	AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
        sql.AppendLine("	AND NotasFiscaisEnt.Status_nfe = 1 ")
        ' Converting to style 101 and back drops the time part, so invoices issued on the last day
        ' at any hour fall inside the period.
        sql.AppendLine("	AND CONVERT(DATETIME, CONVERT(VARCHAR, NotasFiscaisEnt.DataEmis_nfe, 101)) BETWEEN '" + _formatoDataInicial + "' AND '" + _formatoDataFinal + "' ")
        ' Keeps only invoices whose bookkeeping company's CEP lies in one of the two listed
        ' ranges.
        sql.AppendLine("	AND (EnderecoEmpresaEscr.CEP BETWEEN '01000001' AND '05999999' OR EnderecoEmpresaEscr.CEP BETWEEN '08000000' AND '08499999') ")
        ' Excludes invoices that are both electronic and issued by an emitter whose CEP lies in
        ' those same ranges. Non-electronic invoices from such emitters stay in.
        sql.AppendLine("    AND NOT ((EnderecoEmitente.CEP BETWEEN '01000001' AND '05999999' OR EnderecoEmitente.CEP BETWEEN '08000000' AND '08499999') AND NfEletronica_nfe = 1)")
        sql.AppendLine("ORDER BY  NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.NumNfAux_nfe")

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Appends the join chain from the invoice address through LogBairro, Logradouro, Bairro,
    ''' Cidades and Nacao. Every join after the first is a LEFT JOIN, so a missing street, district
    ''' or city does not drop the invoice. It assumes the query already has NotasFiscaisEnt in its
    ''' FROM clause.
    ''' </summary>
    Private Shared Sub queryEnderecoTabelas(query As StringBuilder)
        query.AppendLine("INNER JOIN NotasFiscaisEntEndereco ")
        query.AppendLine("ON NotasFiscaisEntEndereco.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
        query.AppendLine("AND NotasFiscaisEntEndereco.NumNfe_nfee = NotasFiscaisEnt.Num_nfe ")
        query.AppendLine("LEFT JOIN LogBairro ")
        query.AppendLine("ON NotasFiscaisEntEndereco.NumBrrLogBrr_nfee = LogBairro.NumBrr_logBrr ")
        query.AppendLine("AND NotasFiscaisEntEndereco.NumLogrLogBrr_nfee = LogBairro.NumLogr_logBrr ")
        query.AppendLine("LEFT JOIN Logradouro ")
        query.AppendLine("ON LogBairro.NumLogr_logBrr = Logradouro.Num_logr ")
        query.AppendLine("LEFT JOIN Bairro ")
        query.AppendLine("ON LogBairro.NumBrr_logBrr = Bairro.Num_brr ")
        query.AppendLine("LEFT JOIN Cidades ")
        query.AppendLine("ON Bairro.NumCid_brr = Cidades.Num_cid ")
        query.AppendLine("LEFT JOIN Nacao ")
        query.AppendLine("ON Cidades.CodNacao_cid = Nacao.Codigo_Nacao ")
    End Sub

    ''' <summary>
    ''' Appends address columns aliased as TipoPes, CNPJ, InscMunicipal, NumEndereco and
    ''' Complemento, names that MontarRegDetalheList reads. The last line ends with a comma, so the
    ''' caller must append at least one more column.
    ''' </summary>
    Private Shared Sub construirQueryBaseEnderecos(query As StringBuilder)
        query.AppendLine("NotasFiscaisEntEndereco.Empresa_nfee, ")
        query.AppendLine("NotasFiscaisEntEndereco.NumNfe_nfee, ")
        query.AppendLine("NotasFiscaisEntEndereco.TipoPes_Nfee As TipoPes, ")
        query.AppendLine("NotasFiscaisEntEndereco.CNPJ_Nfee As CNPJ, ")
        query.AppendLine("NotasFiscaisEntEndereco.InscrEst_Nfee As InscEstadual, ")
        query.AppendLine("NotasFiscaisEntEndereco.InscrMunic_Nfee As InscMunicipal, ")
        query.AppendLine("NotasFiscaisEntEndereco.NumEnd_nfee As NumEndereco, ")
        query.AppendLine("NotasFiscaisEntEndereco.Compl_nfee As Complemento, ")
        query.AppendLine("NotasFiscaisEntEndereco.NumBrrLogBrr_nfee As NumBairro, ")
        query.AppendLine("NotasFiscaisEntEndereco.NumLogrLogBrr_nfee As NumLogradouro, ")
        query.AppendLine("NotasFiscaisEnt.CodPes_nfe As CodPessoa, ")
    End Sub

    ''' <summary>
    ''' Only the exact value "NF" maps to "02". Any other non-null species, including "RE" from the
    ''' query filter, maps to "01". A DBNull species throws a validation exception that names the
    ''' invoice number.
    ''' </summary>
    Private Function getTipoDocumento(ByVal especieNF As Object, ByVal numeroNF As String) As String
        If IsDBNull(especieNF) Then
            Throw New ExceptionValidacaoUAU("Tipo do documento não pode ser encontrado para a Nota Fiscal Nº: " & numeroNF)
        Else
            Return IIf(especieNF.Equals("NF"), "02", "01")
        End If

    End Function

#Region "Destrutor"
    ' To detect redundant calls
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The instance holds no resources to release, so this only sets the flag. Repeated calls
        ' have no further effect.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

#Region "Funções Padrões"
    ''' <summary>
    ''' These three overrides keep the base behaviour, so instances compare by reference and Equals
    ''' stays consistent with GetHashCode.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return MyBase.ToString()
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        Return MyBase.Equals(obj)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return MyBase.GetHashCode()
    End Function
#End Region
End Class
