' Builds a fixed-layout text declaration of the service invoices received in one month, then
' records that the declaration was generated. GerarArquivo drives the flow: the SQL from
' buscarDocFiscaisEntradaTomador loads the matching incoming notes, MontarReg10 builds the header
' from the company and period, MontarReg40 turns each row into a detail record, MontarReg90 totals
' the details, and FormatarArquivo joins the records into CRLF-separated lines. The user picks a
' path in a save dialog, and the monthly declaration is inserted or updated with its notes only
' after a successful save. BuscarDocFiscaisDNCR runs the same query and returns it as a raw
' Recordset. Period strings are month and year separated by a slash, and the two date helpers
' reshape them for SQL and for the file.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.WUI.CaixaDeDialogo

''' <summary>
''' The ComClass attribute exposes the class and its public methods to COM clients.
''' </summary>
<ComClass()>
Public Class GerDNCR
    Implements IDisposable

    ''' <summary>
    ''' Runs the same query that feeds the file, so a caller listing notes sees exactly the rows
    ''' GerarArquivo would write; any error is rethrown to the caller.
    ''' </summary>
    Public Function BuscarDocFiscaisDNCR(Empresa_nfe As Integer, mesAno As String) As Recordset
        Dim geraNotaFiscal As New GerNFTS
        Dim NF As New NotaFiscalEntElet

        Try
            Return NF.ExecuteSql(buscarDocFiscaisEntradaTomador(Empresa_nfe, mesAno, "RJ"))

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reports failure through ResultadoExecucao instead of throwing. Any exception becomes Sucesso
    ''' False with the exception message, including one raised by the database step after the file
    ''' is saved, so a file on disk does not imply a True result.
    ''' </summary>
    Public Function GerarArquivo(empresa As EmpresasInfo, mesAnoReferencia As String _
                                    , inscricaoMunicipal As String, usuario As String) As ResultadoExecucao
        Dim arquivoDncr As New DNCR
        Dim caixa As New CaixaDeDialogo
        Dim resultado As New ResultadoExecucao
        Dim declaracao As New DeclaracoesMunicipaisInfo
        Dim nota_fiscais As NotasFiscaisEnt
        Dim declaracao_ger As New GerDeclaracoesMunicipais
        Dim conteudo As String
        Dim declaracao_municipal As DeclaracoesMunicipais
        Dim numero_declaracao As Integer
        Try
            ' The header is built before the query runs, so a period string without a slash fails
            ' here and is reported by the catch below.
            arquivoDncr.Cabecalho = MontarReg10(empresa, mesAnoReferencia, inscricaoMunicipal)
            nota_fiscais = ConsultarDetalhesNF(empresa.Codigo_emp, mesAnoReferencia)
            Dim reg_40_dncr = MontarReg40(nota_fiscais)

            ' An empty month is not an error: Sucesso is True with an explanatory message, no
            ' dialog is shown and no declaration is recorded.
            If reg_40_dncr.Count <= 0 Then
                resultado.Sucesso = True
                resultado.AddMensagem("A consulta não encontrou Notas Fiscais para a geração do arquivo de remessa.")
                Return resultado
            End If

            arquivoDncr.DetalheReg40 = reg_40_dncr

            ' MontarReg90 receives the same list assigned to DetalheReg40, so the footer totals
            ' match the detail lines written.
            arquivoDncr.Rodape = MontarReg90(reg_40_dncr)

            conteudo = ""
            conteudo = FormatarArquivo(arquivoDncr)

            ' The dialog opens in the application's database path, suggests the name from
            ' getNomeArquivo and allows a single target, which is read back as ArquivosSalvos(0).
            caixa.DiretorioInicial = BusinessEntity.UauBDPath
            caixa.TituloDialogo = "DNCR"
            caixa.TipoArquivo = "Arquivo DNCR|*.txt"
            caixa.NomeArquivo = arquivoDncr.getNomeArquivo
            caixa.MultiSelect = False

            ' On cancel, Sucesso is not set here, and the declaration step below runs only when it
            ' is True.
            If caixa.SelecionarSalvarArquivo Then
                ' The content is written as ISO-8859-1, so each accented character takes a single
                ' byte.
                caixa.SalvarArquivo(caixa.ArquivosSalvos(0), conteudo, "ISO-8859-1")
                resultado.Sucesso = True
                resultado.AddMensagem("Arquivo DNCR gerado com Sucesso!")
            End If

            If resultado.Sucesso Then
                ' Looks up an existing declaration of type 0 for this company and period, the same
                ' type that is written into the record below.
                declaracao_municipal = declaracao_ger.ConsultarDeclaracoesMunicipais(empresa.Codigo_emp, mesAnoReferencia, 0)

                declaracao.Empresa_dm = empresa.Codigo_emp
                ' DataGeracao_dm holds the reference period converted with CDate, not the
                ' generation time; DataCad_dm holds the current time.
                declaracao.DataGeracao_dm = CDate(mesAnoReferencia)
                declaracao.Tipo_dm = 0
                declaracao.DataCad_dm = DateTime.Parse(Now())
                declaracao.UsrCad_dm = usuario

                ' EOF on the lookup means no declaration exists yet, so one is inserted and its
                ' returned number links the notes. Otherwise the existing declaration is updated
                ' and its notes are relinked under Num_dm. By this point MontarReg40 has already
                ' advanced nota_fiscais to EOF.
                If declaracao_municipal.DefaultView.EOF Then
                    numero_declaracao = declaracao_ger.GravarDeclaracoesMunicipais(declaracao)
                    declaracao_ger.GravarNotasFiscaisDeclaracoesMunicipais(numero_declaracao, nota_fiscais, usuario)
                Else
                    declaracao_ger.AlterarDeclaracoesMunicipais(declaracao)
                    declaracao_ger.AlterarDeclaracoesMunicipaisNotasFiscais( _
                        declaracao_municipal.Num_dm, nota_fiscais, usuario, 1)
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
    ''' Loads the query rows into a NotasFiscaisEnt so MontarReg40 can walk them through DefaultView
    ''' and read both typed properties and columns by alias.
    ''' </summary>
    Private Function ConsultarDetalhesNF(Empresa_nfe As Long, mesAno As String) As NotasFiscaisEnt
        Dim NotaFiscal As NotasFiscaisEnt
        Try

            NotaFiscal = New NotasFiscaisEnt
            NotaFiscal.loadDefaultView(buscarDocFiscaisEntradaTomador(Empresa_nfe, mesAno, "RJ"))
            Return NotaFiscal
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns SQL text only; the caller executes it. The dates come in SQL form from the two date
    ''' helpers. The company code is concatenated into the WHERE clause and also narrowed with CInt
    ''' for MontaEnderecoNFEntrada, which throws OverflowException for values beyond the Integer
    ''' range.
    ''' </summary>
    Public Function buscarDocFiscaisEntradaTomador(Empresa_nfe As Long, mesAno As String, municipio As String) As String
        Dim query As New StringBuilder
        Dim dataInicial = formatarDataGeracaoInicial(mesAno, True)
        Dim dataFinal = formatarDataGeracaoFinal(mesAno, True)
        Dim geraNotaFiscal As New GerNotaFiscal
        ' The aliases selected here, such as OptanteSimplesNacional, ISSRetido, ValDedBaseISS and
        ' the EnderecoEmitente columns, are the names MontarReg40 reads with GetColumn, so
        ' renaming one breaks the file mapping.
        query.AppendLine("SELECT ")
        query.AppendLine("	NotasFiscaisEnt.Empresa_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.Num_nfe, ")
        query.AppendLine("    0 AS TipoNFEnviada, ")
        query.AppendLine("	NotasFiscaisEnt.Tipo_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.NumNfAux_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.Num_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.DataEmis_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.DataSaiEnt_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.Serie_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.Obs_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.Status_nfe, ")
        query.AppendLine("	NotasFiscaisEnt.EmpresaEscr_nfe, ")
        query.AppendLine("	Pessoas.nome_pes, ")
        query.AppendLine("	(NotaFiscalEntTotalServico.ValTotServ_nfets) AS ValContabilNFE, ")
        query.AppendLine("	NotaFiscalEntTotalServico.ValISS_nfets, ")
        query.AppendLine("	NotaFiscalEntTotalServico.PorcISS_nfets, ")
        query.AppendLine("	NotaFiscalEntTotalServico.ValTotServ_nfets, ")
        query.AppendLine("	NotaFiscalEntTotalServico.ValBaseCalculoISS_nfets,  ")
        query.AppendLine("	NotasFiscaisEnt.CodFisc_nfe, ")
        query.AppendLine("	CodigoServicoFiscal.CodigoCsrf_csf, ")
        query.AppendLine("	CodigoServicoFiscal.Descr_csf, ")
        ' These CASE expressions pass 0 and 1 through and yield NULL for any other stored value.
        query.AppendLine("	Case NotasFiscaisEnt.OptanteSimplesNacional_nfe  ")
        query.AppendLine("	    WHEN 0 THEN 0  ")
        query.AppendLine("	    WHEN 1 THEN 1 ")
        query.AppendLine("	END AS OptanteSimplesNacional, ")
        query.AppendLine("	CASE NotaFiscalEntTotalServico.DeduzirNfISS_nfets ")
        query.AppendLine("	    WHEN 0 THEN 0  ")
        query.AppendLine("	    WHEN 1 THEN 1 ")
        query.AppendLine("	END AS ISSRetido, ")
        ' ValISSRetido equals the ISS amount only when the note is flagged for deduction (1), and
        ' is 0 when the flag is 0.
        query.AppendLine("	CASE DeduzirNfISS_nfets ")
        query.AppendLine("	    WHEN 0 THEN 0  ")
        query.AppendLine("	    WHEN 1 THEN ValISS_nfets  ")
        query.AppendLine("	END As ValISSRetido, ")
        ' When the base origin is 2, the deduction is the taxed item total times the share left
        ' out of the base. For example, 1000.00 with PorcBaseCalculoISS_nfets 60 gives 1000 * (1 -
        ' 0.6) = 400.00, cast to NUMERIC(18, 2). Any other origin gives 0.
        query.AppendLine("	CASE NotaFiscalEntTotalServico.OrigemBaseCalcISS_nfets ")
        query.AppendLine("	    WHEN 2 THEN  ")
        query.AppendLine("	        CAST(TotalTributadoISS.ValTotTributadoISS ")
        query.AppendLine("	        * (1 - (NotaFiscalEntTotalServico.PorcBaseCalculoISS_nfets / 100)) AS NUMERIC(18, 2))  ")
        query.AppendLine("	    ELSE 0  ")
        query.AppendLine("	End As ValDedBaseISS,  ")
        query.AppendLine("	NotasFiscaisEnt.Especie_nfe,  ")
        query.AppendLine("	NotasFiscaisEnt.CodTributacaoMunicipio_nfe,  ")
        query.AppendLine("	NotasFiscaisEnt.CEIObra_nfe,  ")
        ' NfEletronica is display text only; the electronic filter below reads the raw
        ' NfEletronica_nfe column.
        query.AppendLine("	CASE NotasFiscaisEnt.NfEletronica_nfe  ")
        query.AppendLine("	WHEN 1 THEN '1-Sim' ")
        query.AppendLine("	Else '0-Não' END AS NfEletronica, ")
        query.AppendLine("	EnderecoEmitente.TipoPes,  ")
        query.AppendLine("	NotasFiscaisEnt.CodPes_nfe,  ")
        query.AppendLine("	EnderecoEmitente.Cidade,  ")
        query.AppendLine("	EnderecoEmitente.CNPJ,  ")
        query.AppendLine("	EnderecoEmitente.CodIBGE,  ")
        query.AppendLine("	EnderecoEmitente.TipoEndereco, ")
        query.AppendLine("	EnderecoEmitente.Endereco, ")
        query.AppendLine("	EnderecoEmitente.NumEndereco, ")
        query.AppendLine("	EnderecoEmitente.Bairro,  ")
        query.AppendLine("	EnderecoEmitente.UF, ")
        query.AppendLine("	EnderecoEmitente.CEP,  ")
        query.AppendLine("	EnderecoEmitente.InscMunicipal,  ")
        query.AppendLine("	EnderecoEmitente.InscEstadual,  ")
        query.AppendLine("	EnderecoEmitente.Complemento, ")
        query.AppendLine("	Pessoas.Email_pes, ")
        query.AppendLine("	Obras.CEI_obr ")
        query.AppendLine("FROM NotasFiscaisEnt ")
        query.AppendLine("LEFT JOIN CodigoServicoFiscal ")
        query.AppendLine("	ON NotasFiscaisEnt.NumCsf_nfe = CodigoServicoFiscal.Num_csf ")
        ' These inner joins drop notes lacking a person, a company for the booking code or a
        ' services total row. The service code, item totals and work site are optional LEFT JOINs.
        query.AppendLine("INNER JOIN Pessoas ")
        query.AppendLine("	ON NotasFiscaisEnt.CodPes_nfe = Pessoas.cod_pes ")
        query.AppendLine("INNER JOIN Empresas ")
        query.AppendLine("	ON Empresas.Codigo_emp = NotasFiscaisEnt.EmpresaEscr_nfe ")
        query.AppendLine("INNER JOIN NotaFiscalEntTotalServico ")
        query.AppendLine("	ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe ")
        query.AppendLine("	AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
        ' Sums item values per note, counting only items with CalcImposto_infe = 1, to feed
        ' ValDedBaseISS.
        query.AppendLine("LEFT JOIN ( ")
        query.AppendLine("			SELECT EmpresaNfe_infe As EmpresaNF, Num_infe As NumNF, ")
        query.AppendLine("				SUM(Valor_Infe) As ValTotTributadoISS ")
        query.AppendLine("			FROM ItensNotaFiscalEnt ")
        query.AppendLine("			WHERE CalcImposto_infe = 1 ")
        query.AppendLine("			GROUP BY EmpresaNfe_infe, Num_infe ")
        query.AppendLine(") As TotalTributadoISS ")
        query.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = TotalTributadoISS.EmpresaNF ")
        query.AppendLine("	AND NotasFiscaisEnt.Num_nfe = TotalTributadoISS.NumNF ")
        query.AppendLine("LEFT JOIN Obras ")
        query.AppendLine("	ON Obras.cod_obr = NotasFiscaisEnt.Obra_nfe  ")
        query.AppendLine("	AND Obras.Empresa_obr = NotasFiscaisEnt.Empresa_nfe  ")
        ' Two derived tables from MontaEnderecoNFEntrada supply the booking company's address and
        ' the issuer's address. Both are inner joins on company and note number, so a note missing
        ' either address row is excluded.
        query.AppendLine("INNER JOIN ( ")
        query.AppendLine(geraNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, CInt(Empresa_nfe), -1))
        query.AppendLine(") AS EnderecoEmpresaEscr ")
        query.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmpresaEscr.Empresa_nfee ")
        query.AppendLine("    AND NotasFiscaisEnt.Num_nfe = EnderecoEmpresaEscr.NumNfe_nfee ")
        query.AppendLine("INNER JOIN ( ")
        query.AppendLine(geraNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, CInt(Empresa_nfe), -1))
        query.AppendLine(") AS EnderecoEmitente ")
        query.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmitente.Empresa_nfee ")
        query.AppendLine("    AND NotasFiscaisEnt.Num_nfe = EnderecoEmitente.NumNfe_nfee ")
        ' Selects only notes booked to this company with species NF or RE, types 1 or 2 and status
        ' 1.
        query.AppendLine("WHERE NotasFiscaisEnt.EmpresaEscr_nfe = " & Empresa_nfe.ToString & " ")
        query.AppendLine("	AND NotasFiscaisEnt.Especie_nfe In('NF', 'RE') ")
        query.AppendLine("	AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
        query.AppendLine("	AND NotasFiscaisEnt.Status_nfe = 1 ")
        ' Converting through style 101 drops the time of day, so a note emitted late on the last
        ' day still falls BETWEEN the MM/dd/yyyy literals.
        query.AppendLine("	AND CONVERT(DATETIME, CONVERT(VARCHAR, NotasFiscaisEnt.DataEmis_nfe, 101)) BETWEEN '" & dataInicial & "' AND '" & dataFinal & "' ")
        ' The booking company's CEP must lie in this range. A note is excluded only when the
        ' issuer's CEP is also in the range and the note is electronic, so an in-range issuer with
        ' a non-electronic note stays. CEPs are compared as strings, which follows numeric order
        ' only for eight-digit values.
        query.AppendLine("	AND (EnderecoEmpresaEscr.CEP BETWEEN '20000001' AND '23799999') ")
        query.AppendLine("    AND NOT (EnderecoEmitente.CEP BETWEEN '20000001' AND '23799999' AND NfEletronica_nfe = 1 ) ")
        ' This order becomes the order of the detail lines in the file.
        query.AppendLine("ORDER BY NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.NumNfAux_nfe ")

        Return query.ToString
    End Function



    ''' <summary>
    ''' Appends a join chain from the note address through street-neighborhood, street,
    ''' neighborhood, city and nation. Only the first join is inner, so an address with no
    ''' neighborhood link keeps its row with NULL location columns. NotasFiscaisEnt must already be
    ''' in the FROM clause.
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
    ''' Appends address columns with aliases such as TipoPes and CNPJ. The last line ends with a
    ''' comma, so the caller must append at least one more column before FROM.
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
    ''' Totals are CDbl sums of the values already assigned to the details, so services of 100.00
    ''' and 250.50 give TotalSevicos 350.5. TotalDeLinhas counts detail records only, excluding
    ''' header and footer, and both discount totals are fixed at 0. For an empty list, the returned
    ''' record has no fields set.
    ''' </summary>
    Public Function MontarReg90(detalhes As List(Of Reg40DNCR)) As Reg90DNCR
        Dim rodape As New Reg90DNCR
        Try
            If detalhes.Count > 0 Then
                rodape = New Reg90DNCR
                With rodape
                    .Tipo.Valor = "90"
                    .TotalDeLinhas.Valor = detalhes.Count
                    .TotalSevicos.Valor = detalhes.Sum(Function(item) CDbl(item.ValorDosServicos.Valor))
                    .TotalDeducoes.Valor = detalhes.Sum(Function(item) CDbl(item.ValorDasDeducoes.Valor))
                    .TotalDescontoCondicionados.Valor = 0
                    .TotalDescontoIncondicionados.Valor = 0
                End With
            End If
            Return rodape
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consumes the recordset: it reads from the current row until DefaultView.EOF and calls
    ''' MoveNext at the end of each pass. After it returns, the notes sit at EOF, and a second call
    ''' would yield an empty list.
    ''' </summary>
    Private Function MontarReg40(notas As NotasFiscaisEnt) As List(Of Reg40DNCR)
        Dim reg40 As New Reg40DNCR
        Dim detalhes As New List(Of Reg40DNCR)
        While Not notas.DefaultView.EOF
            reg40 = New Reg40DNCR
            With reg40
                .Tipo.Valor = "40"
                .TipoNotaConvencional.Valor = 1
                .Serie.Valor = formatarSerie(notas.Serie_nfe)
                .NummeroDocumento.Valor = notas.NumNfAux_nfe
                .DataDeEmissao.Valor = notas.DataEmis_nfe.ToString("yyyyMMdd")
                .StatusDaNota.Valor = "1"
                ' TipoPes 1 maps to indicator 2, and any other value maps to 1.
                .IndicadorCpfCnpj.Valor = IIf(notas.GetColumn("TipoPes") = 1, 2, 1)
                .CpfCnpj.Valor = notas.GetColumn("CNPJ")
                ' Null registrations and service codes become empty strings instead of being
                ' formatted, because the formatters take a String and DBNull does not convert to
                ' one. The state registration goes through the same 15-character zero padding as
                ' the municipal one.
                If IsDBNull(notas.GetColumn("InscMunicipal")) Then
                    .InscricaoMunicipal.Valor = ""
                Else
                    .InscricaoMunicipal.Valor = formatarInscricaoMunicipal(notas.GetColumn("InscMunicipal"))
                End If
                If IsDBNull(notas.GetColumn("InscEstadual")) Then
                    .InscricaoEstadual.Valor = ""
                Else
                    .InscricaoEstadual.Valor = formatarInscricaoMunicipal(notas.GetColumn("InscEstadual"))
                End If
                ' The name, address and contact columns are assigned as the query returns them,
                ' without null checks.
                .RazaoSocial.Valor = notas.GetColumn("nome_pes")
                .TipoEndereco.Valor = notas.GetColumn("TipoEndereco")
                .Endereco.Valor = notas.GetColumn("Endereco")
                .NumeroEndereco.Valor = notas.GetColumn("NumEndereco")
                .ComplementoEndereco.Valor = notas.GetColumn("Complemento")
                .Bairro.Valor = notas.GetColumn("Bairro")
                .Cidade.Valor = notas.GetColumn("Cidade")
                .UF.Valor = notas.GetColumn("UF")
                .CEP.Valor = notas.GetColumn("CEP")
                .Email.Valor = notas.GetColumn("Email_pes")
                .Telefone.Valor = ""
                .TipoTributServ.Valor = "1"

                .Reservado1.Valor = ""
                .OpcaoPeloSimples.Valor = notas.GetColumn("OptanteSimplesNacional")
                If IsDBNull(notas.GetColumn("CodigoCsrf_csf")) Then
                    .CodigoServico.Valor = ""
                Else
                    .CodigoServico.Valor = formatarCodigoServicoFiscal(notas.GetColumn("CodigoCsrf_csf"))
                End If
                .Reservado2.Valor = ""
                .CodigoBeneficio.Valor = ""
                If IsDBNull(notas.GetColumn("CodTributacaoMunicipio_nfe")) Then
                    .CodServMunicipal.Valor = ""
                Else
                    .CodServMunicipal.Valor = formatarCodigoServicoMunicipal(notas.GetColumn("CodTributacaoMunicipio_nfe"))
                End If
                ' Services and ISS come from the service-total columns, and the deduction is the
                ' ValDedBaseISS computed in the query. MontarReg90 sums the services and deduction
                ' fields for the footer.
                .ValorDosServicos.Valor = CDbl(notas.GetColumn("ValTotServ_nfets"))
                .ValorDasDeducoes.Valor = CDbl(notas.GetColumn("ValDedBaseISS"))
                .Reservado3.Valor = ""
                .Aliquota.Valor = notas.GetColumn("PorcISS_nfets")
                .ValorDoISS.Valor = CDbl(notas.GetColumn("ValISS_nfets"))
                .ISSRetido.Valor = notas.GetColumn("ISSRetido")
                ' The competence date repeats the emission date in yyyyMMdd.
                .DataDeCompetencia.Valor = notas.DataEmis_nfe.ToString("yyyyMMdd")
                .CodObra.Valor = notas.GetColumn("CEIObra_nfe")
                .Anotacoes.Valor = ""
                .DiscriminacaoSev.Valor = notas.GetColumn("Descr_csf")
            End With

            detalhes.Add(reg40)
            notas.MoveNext()
        End While
        Return detalhes
    End Function

    ''' <summary>
    ''' Header dates use the file form (yyyyMMdd) for the first and last day of the period.
    ''' TipoInsc_emp 1 maps to contributor type 2 and anything else to 1. The inscription passed in
    ''' is zero-padded to 15 characters.
    ''' </summary>
    Public Function MontarReg10(empresa As EmpresasInfo, mesAnoReferencia As String, inscricaoMunicipal As String) As Reg10DNCR
        Dim cabecalho As New Reg10DNCR
        Try
            With cabecalho
                .Tipo.Valor = "10"
                .VersaoArquivo.Valor = "003"
                .TipoContribuinte.Valor = IIf(empresa.TipoInsc_emp = 1, 2, 1)
                .CPFCNPJ.Valor = empresa.CGC_emp
                .InscricaoMunicipal.Valor = formatarInscricaoMunicipal(inscricaoMunicipal)
                .DataInicio.Valor = formatarDataGeracaoInicial(mesAnoReferencia, False)
                .DataFim.Valor = formatarDataGeracaoFinal(mesAnoReferencia, False)
            End With
            Return cabecalho
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each record's text comes from getLinha. Header, details in list order and footer are each
    ''' followed by CRLF, so the file ends with a line break.
    ''' </summary>
    Private Function FormatarArquivo(arquivoDNCR As DNCR) As String
        Dim conteudo As String
        Try
            conteudo = arquivoDNCR.getLinha(arquivoDNCR.Cabecalho) & vbCrLf
            For Each detalhe In arquivoDNCR.DetalheReg40
                conteudo = conteudo & arquivoDNCR.getLinha(detalhe) & vbCrLf
            Next
            conteudo = conteudo & arquivoDNCR.getLinha(arquivoDNCR.Rodape) & vbCrLf

            Return conteudo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trims, removes dots and left-pads with zeros to 4: "7.02" becomes "702" and then "0702".
    ''' Longer codes are kept whole, and an empty result stays empty.
    ''' </summary>
    Private Function formatarCodigoServicoFiscal(codigoServico As String) As String
        Try
            codigoServico = codigoServico.Trim
            codigoServico = codigoServico.ToString.Replace(".", "")
            If codigoServico <> "" And codigoServico.Length < 4 Then
                codigoServico = codigoServico.PadLeft(4, "0")
            End If
            Return codigoServico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works like the fiscal service code but pads to 6: " 01.05 " becomes "0105" and then
    ''' "000105".
    ''' </summary>
    Private Function formatarCodigoServicoMunicipal(codigoServico As String) As String
        Try
            codigoServico = codigoServico.Trim
            codigoServico = codigoServico.ToString.Replace(".", "")
            If codigoServico <> "" And codigoServico.Length < 6 Then
                codigoServico = codigoServico.PadLeft(6, "0")
            End If
            Return codigoServico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits month and year on "/". With formatarParaSQL, "MM/YYYY" becomes "MM/01/YYYY", the
    ''' MM/dd/yyyy form used in the query. Without it, the result is "YYYYMM01" for the file header.
    ''' A string with no "/" raises IndexOutOfRangeException.
    ''' </summary>
    Private Function formatarDataGeracaoInicial(periodoReferencia As String, formatarParaSQL As Boolean) As String
        Dim datas As String() = periodoReferencia.Split("/")
        Return String.Format(IIf(formatarParaSQL, "{1}/{2}/{0}", "{0}{1}{2}"), datas(1), datas(0), "01")
    End Function

    ''' <summary>
    ''' Uses the same layout, taking the day from DaysInMonth(year, month), so February ends on 28
    ''' or 29 and the range stays inside one month. A month outside 1 to 12 throws.
    ''' </summary>
    Private Function formatarDataGeracaoFinal(periodoReferencia As String, formatarParaSQL As Boolean) As String
        Dim datas As String() = periodoReferencia.Split("/")
        Return String.Format(IIf(formatarParaSQL, "{1}/{2}/{0}", "{0}{1}{2}"), datas(1), datas(0), System.DateTime.DaysInMonth(datas(1), datas(0)))
    End Function

    ''' <summary>
    ''' Trims and left-pads with spaces, not zeros, to 5 characters: "A" becomes four spaces
    ''' followed by "A", and an empty series becomes five spaces.
    ''' </summary>
    Private Function formatarSerie(ByVal inscricao As String) As String
        Try
            inscricao = inscricao.Trim

            If inscricao.Length < 5 Then
                inscricao = inscricao.PadLeft(5, " ")
            End If
            Return inscricao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trims and left-pads with zeros to 15, so "12345" becomes ten zeros followed by 12345. Longer
    ''' values are returned trimmed but not cut, and an empty value becomes fifteen zeros.
    ''' </summary>
    Private Function formatarInscricaoMunicipal(ByVal inscricao As String) As String
        Try
            inscricao = inscricao.Trim

            If inscricao.Length < 15 Then
                inscricao = inscricao.PadLeft(15, "0")
            End If
            Return inscricao
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no resources, so disposing only sets disposedValue, and repeated calls
        ' change nothing further.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza acima em Dispose(disposing As Boolean).
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this object, since Dispose has already run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
