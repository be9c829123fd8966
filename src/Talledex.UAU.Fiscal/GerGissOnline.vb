' Reads the booked entry service invoices of a bookkeeping company for an issue period with one
' SQL query and turns each row into a RegGissOnline record. Those records are either returned as
' DocFiscalGIssOnlineInfo objects or written as a semicolon-separated ISO-8859-1 text file.
' ConsultarDetalhesNF loads the rows using the query MontarConsultaDocFiscais builds, and
' MontarRegDetalhe maps the current row to a record. FormatarArquivo then matches each header name
' to the record field with that NomeCampo, and FormatarCampo renders that field. CarregaEmpresas
' runs its own query apart from this path. Apart from the disposal flag the class keeps no state
' between calls, so its public methods need no particular call order.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.Classes

''' <summary>
''' Builds the GissOnline file of the services taken by a company: one detail record per entry
''' service invoice (NF or RE, booked, in the issue period) of the bookkeeping company. The
''' header line holds the field names of RegCabecalho, and each detail line holds the values of
''' those fields, in the same order, split by Separador.
''' </summary>
<ComClass()>
Public Class GerGissOnline
    Implements IDisposable

    ''' <summary>
    ''' The separator both joins the columns and is replaced by a space inside text values, so
    ''' changing it changes both rules at once.
    ''' </summary>
    Private Const Separador As String = ";"

    ''' <summary>
    ''' Only flag the class holds; Dispose sets it and releases nothing else.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' The invoices the file would hold for the company and issue period, one record each.
    ''' </summary>
    Public Function BuscarDocFiscaisGissOnline(empresa As Integer, periodoInicial As String, periodoFinal As String) As List(Of DocFiscalGIssOnlineInfo)
        Dim documentos As New List(Of DocFiscalGIssOnlineInfo)
        ' An empty invoice list means no Num_nfe filter, so every invoice of the period is
        ' returned.
        Dim notas As NotasFiscaisEnt = ConsultarDetalhesNF(empresa, periodoInicial, periodoFinal, "")

        ' MontarRegDetalhe and the GetColumn calls read the row under the cursor, so they must run
        ' before MoveNext advances it.
        While Not notas.DefaultView.EOF
            Dim documento As New DocFiscalGIssOnlineInfo
            ' The record is built here to reuse the values it derives, so TipoPessoa, TipoDes,
            ' SerieDes and NumServicoDES match what the file would write. MontarRegDetalhe does
            ' not set TipoNF, so TipoDes gets whatever value RegGissOnline gives that field, or ""
            ' when it has none.
            Dim registro As RegGissOnline = MontarRegDetalhe(notas)

            With documento
                .Empresa = CStr(notas.GetColumn("Empresa_nfe"))
                ' CInt, CDate and CDec throw when the column holds DBNull, unlike Texto, which
                ' turns null into "".
                .NumNF = CInt(notas.GetColumn("Num_nfe"))
                .Especie = Texto(notas.GetColumn("Especie_nfe"))
                .Serie = Texto(notas.GetColumn("Serie_nfe"))
                .NumeroFinal = Texto(notas.GetColumn("NumNfAux_nfe"))
                .DataEmissao = CDate(notas.GetColumn("DataEmis_nfe"))
                .TipoNF = CInt(notas.GetColumn("Tipo_nfe"))
                .Status = CInt(notas.GetColumn("Status_nfe"))
                .ValorNF = CDec(notas.GetColumn("ValTotServ_nfets"))
                .CodPes = CInt(notas.GetColumn("CodPes_nfe"))
                .Nome = Texto(notas.GetColumn("nome_pes"))
                .CpfCnpj = Texto(notas.GetColumn("CNPJ"))
                ' Gives "2" when TipoPes is 1 and "1" otherwise, taken from the record rather than
                ' from the raw column.
                .TipoPessoa = ValorCampo(registro.TipoCadastro)
                .Municipio = Texto(notas.GetColumn("Cidade"))
                .UF = Texto(notas.GetColumn("UF"))
                ' The query already sets this to zero unless the ISS deduct flag is 1.
                .ISSRetido = CDec(notas.GetColumn("ValISSRetido"))
                .AliquotaIss = CDec(notas.GetColumn("PorcISS_nfets"))
                .Observacoes = Texto(notas.GetColumn("Obs_nfe"))
                .TipoDes = ValorCampo(registro.TipoNF)
                .SerieDes = ValorCampo(registro.SerieNF)
                .NumServicoDES = ValorCampo(registro.Atividade)
                ' Number of distinct works linked through Notfisc_Proc, 0 when the invoice has
                ' none.
                .QtdVinculosObra = CInt(notas.GetColumn("QtdVinculosObra"))
            End With

            documentos.Add(documento)
            notas.MoveNext()
        End While

        Return documentos
    End Function

    ''' <summary>
    ''' The companies of the works the user may access (works in progress or status 3), as
    ''' GerContratoEspecial.CarregaEmpresas lists them.
    ''' </summary>
    Public Function CarregaEmpresas(usuarioLogado As String) As List(Of EmpresasGissOnlineInfo)
        Dim empresas As New Empresas
        Dim parametros As New ListDictionary
        Dim sql As New StringBuilder
        Dim lista As New List(Of EmpresasGissOnlineInfo)

        sql.AppendLine("SELECT Codigo_emp, Desc_emp FROM ObrUsr ")
        sql.AppendLine("INNER JOIN Empresas ON ObrUsr.emp_uo = Empresas.Codigo_emp ")
        sql.AppendLine("INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr ")
        ' Only works with status below 1 or equal to 3 give the user access to their company.
        sql.AppendLine("WHERE ObrUsr.usr_uo = @Usuario AND (Obras.status_obr < 1 OR Obras.status_obr = 3) ")
        sql.AppendLine("  AND Empresas.Codigo_emp > 0 ")
        ' Grouping leaves one row per company when the user has several works in it.
        sql.AppendLine("GROUP BY Codigo_emp, Desc_emp ORDER BY Codigo_emp")
        ' The login is passed as a query parameter instead of being concatenated into the SQL
        ' text.
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Usuario", SqlDbType.VarChar, 8), usuarioLogado)

        empresas.LoadFromSql(sql.ToString(), parametros)
        While Not empresas.DefaultView.EOF
            ' CShort throws if a company code falls outside the Int16 range.
            lista.Add(New EmpresasGissOnlineInfo With {.Codigo_emp = CShort(empresas.GetColumn("Codigo_emp")),
                                                       .Desc_emp = Texto(empresas.GetColumn("Desc_emp"))})
            empresas.MoveNext()
        End While

        Return lista
    End Function

    ''' <summary>
    ''' Writes the file of the company's invoices of the period to caminhoArquivo (a folder takes
    ''' the name getNomeArquivo gives). notas, when given, is a comma-separated list of the invoice
    ''' numbers (Num_nfe) to take; empty takes all. mensagem gets the result's message.
    ''' </summary>
    Public Function GerarArquivo(empresa As String, periodoInicial As String, periodoFinal As String, caminhoArquivo As String,
                                 ByRef mensagem As String, Optional notas As String = "") As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' Starts as failure so that any exception caught below is reported as unsuccessful.
        resultado.Sucesso = False
        Try
            Dim arquivo As New GissOnline
            ' CInt throws on non-numeric company text, and the Catch below turns that into the
            ' returned message.
            Dim notasFiscais As NotasFiscaisEnt = ConsultarDetalhesNF(CInt(empresa), periodoInicial, periodoFinal, notas)

            ' The list must exist before AdicionarDetalhe runs, and the empty-result check below
            ' counts it.
            arquivo.ListaDetalhe = New List(Of RegGissOnline)
            While Not notasFiscais.DefaultView.EOF
                arquivo.AdicionarDetalhe(MontarRegDetalhe(notasFiscais))
                notasFiscais.MoveNext()
            End While

            ' With no invoices the result is a success with a message, and no file is written.
            If arquivo.ListaDetalhe.Count <= 0 Then
                resultado.Sucesso = True
                resultado.AddMensagem("A consulta não encontrou Notas Fiscais para a geração do arquivo de remessa.")
                mensagem = resultado.Mensagem
                Return resultado
            End If

            ' An existing folder gets the generated file name appended; any other path is used as
            ' the full file name, and WriteAllText replaces a file already there.
            If Directory.Exists(caminhoArquivo) Then
                caminhoArquivo = Path.Combine(caminhoArquivo, arquivo.getNomeArquivo)
            End If
            ' Characters outside ISO-8859-1 are written as "?" by the encoding's default fallback.
            File.WriteAllText(caminhoArquivo, FormatarArquivo(arquivo), Encoding.GetEncoding("ISO-8859-1"))

            resultado.Sucesso = True
            resultado.AddMensagem("Arquivo GissOnline gerado com Sucesso!")
            mensagem = resultado.Mensagem
            Return resultado
        Catch ex As Exception
            ' Replaces, rather than appends to, any message already in the result.
            resultado.Mensagem = ex.Message
            resultado.Sucesso = False
            mensagem = resultado.Mensagem
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' The header line with the field names, then one line per detail record with the values of
    ''' the same fields; every line ends with CR LF.
    ''' </summary>
    Private Function FormatarArquivo(arquivo As GissOnline) As String
        Dim conteudo As New StringBuilder

        conteudo.Append(String.Join(Separador, arquivo.Cabecalho.Campos)).Append(ControlChars.NewLine)
        For Each registro As RegGissOnline In arquivo.ListaDetalhe
            ' Built by reflection for every record. Properties that are not LayoutRegistro are
            ' skipped, and if two fields share a NomeCampo the later one wins.
            Dim campos As New Dictionary(Of String, LayoutRegistro)
            For Each propriedade In GetType(RegGissOnline).GetProperties()
                Dim campo = TryCast(propriedade.GetValue(registro, Nothing), LayoutRegistro)
                If campo IsNot Nothing Then campos(campo.NomeCampo) = campo
            Next

            Dim valores As New List(Of String)
            For Each nome As String In arquivo.Cabecalho.Campos
                ' Columns follow the header order, not the property order. A header name with no
                ' matching field throws KeyNotFoundException, which GerarArquivo reports as its
                ' message.
                valores.Add(FormatarCampo(arquivo, campos(nome)))
            Next
            ' The special-character replacement runs on each joined detail line; the header line
            ' does not go through it.
            conteudo.Append(MetodosGerais.TrocarCaracteresEspeciaisDoTexto(String.Join(Separador, valores), 0)).Append(ControlChars.NewLine)
        Next

        Return conteudo.ToString()
    End Function

    ''' <summary>
    ''' Dates as DD/MM/AAAA, amounts as digits with two implied decimals, other numbers as digits
    ''' only, text without the separator; all cut to the field's size.
    ''' </summary>
    Private Function FormatarCampo(arquivo As GissOnline, campo As LayoutRegistro) As String
        Dim valor As String

        ' The empty check runs first, so an unset or null value gives an empty column whatever the
        ' field type.
        If ValorCampo(campo) = "" Then
            valor = ""
        ElseIf campo.Tipo = LayoutRegistro.TipoCampo.Data Then
            ' CDate uses the current culture when the stored value is text.
            valor = CDate(campo.Valor).ToString("dd/MM/yyyy")
        ElseIf TypeOf campo.Valor Is Decimal OrElse TypeOf campo.Valor Is Double Then
            ' Leading zeros are stripped, and PadLeft(1) puts back a single "0" when the result
            ' would be empty. For example, "000000" becomes "0".
            valor = arquivo.formataValorNumerico(CDbl(campo.Valor), campo.Tamanho, 2).TrimStart("0"c).PadLeft(1, "0"c)
        ElseIf campo.Tipo = LayoutRegistro.TipoCampo.Numerico Then
            valor = Utilitarios.NFUtilitarios.SomenteNumeros(CStr(campo.Valor))
        Else
            ' Text is trimmed, and any separator inside it becomes a space so the value cannot add
            ' a column.
            valor = CStr(campo.Valor).Trim().Replace(Separador, " ")
        End If

        ' The cut applies to every branch, so a date field smaller than 10 characters would lose
        ' part of the date.
        If valor.Length > campo.Tamanho Then valor = valor.Substring(0, campo.Tamanho)
        Return valor
    End Function

    ''' <summary>
    ''' Maps the row under the cursor without moving it. Raw column values may be DBNull, and
    ''' ValorCampo later turns those into "".
    ''' </summary>
    Private Function MontarRegDetalhe(notas As NotasFiscaisEnt) As RegGissOnline
        Dim registro As New RegGissOnline

        With registro
            .DataEmissaoNF.Valor = notas.GetColumn("DataEmis_nfe")
            ' Both ends of the range get the same number because each invoice produces its own
            ' record.
            .NumeroNFInicial.Valor = notas.GetColumn("NumNfAux_nfe")
            .NumeroNFFinal.Valor = notas.GetColumn("NumNfAux_nfe")
            .SerieNF.Valor = Texto(notas.GetColumn("Serie_nfe"))
            .ValorNF.Valor = CDec(notas.GetColumn("ValTotServ_nfets"))
            .BaseCalculo.Valor = CDec(notas.GetColumn("ValBaseCalculoISS_nfets"))
            If Not IsDBNull(notas.GetColumn("CodTributacaoMunicipio_nfe")) Then
                ' Dots are removed, so "7.02" becomes "702". The fallback code comes from a LEFT
                ' JOIN and may be null, which Texto turns into "".
                .Atividade.Valor = CStr(notas.GetColumn("CodTributacaoMunicipio_nfe")).Trim().Replace(".", "")
            Else
                .Atividade.Valor = Texto(notas.GetColumn("CodigoCsrf_csf")).Trim().Replace(".", "")
            End If
            ' TipoPes 1 gives 2 and any other value 1, as the NFTS and DNCR details map it.
            .TipoCadastro.Valor = CStr(IIf(MetodosGerais.Dbl(notas.GetColumn("TipoPes")) = 1, 2, 1))
            ' Established in the town when the issuer's town is the bookkeeping company's.
            .PrestadorTomadorEstabelecido.Valor = IIf(Texto(notas.GetColumn("CodIBGE")) <> "" AndAlso
                                                      Texto(notas.GetColumn("CodIBGE")) = Texto(notas.GetColumn("CodIBGEEmpresa")), "S", "N")
            .RazaoSocial.Valor = Texto(notas.GetColumn("nome_pes"))
            .CnpjCpf.Valor = Texto(notas.GetColumn("CNPJ"))
            .InscricaoMunicipal.Valor = Texto(notas.GetColumn("InscMunicipal"))
            .InscricaoEstadual.Valor = Texto(notas.GetColumn("InscEstadual"))
            ' "S" when the state registration holds no digit at all, including when it is empty.
            .Isento.Valor = IIf(Utilitarios.NFUtilitarios.SomenteNumeros(Texto(notas.GetColumn("InscEstadual"))) = "", "S", "N")
            .TipoLogradouro.Valor = Texto(notas.GetColumn("TipoEndereco"))
            .Logradouro.Valor = Texto(notas.GetColumn("Endereco"))
            .ComplementoLogradouro.Valor = Texto(notas.GetColumn("Complemento"))
            .NumeroLogradouro.Valor = Texto(notas.GetColumn("NumEndereco"))
            .Cep.Valor = Texto(notas.GetColumn("CEP"))
            .Bairro.Valor = Texto(notas.GetColumn("Bairro"))
            .Estado.Valor = Texto(notas.GetColumn("UF"))
            .Cidade.Valor = Texto(notas.GetColumn("Cidade"))
            .Alvara.Valor = Texto(notas.GetColumn("CEIObra_nfe"))
            .OrigemDados.Valor = "R"
        End With

        Return registro
    End Function

    ''' <summary>
    ''' CDate parses the period strings in the current culture and throws on text that is not a
    ''' date.
    ''' </summary>
    Private Function ConsultarDetalhesNF(empresa As Integer, periodoInicial As String, periodoFinal As String, notas As String) As NotasFiscaisEnt
        Dim notasFiscais As New NotasFiscaisEnt
        Dim parametros As New ListDictionary
        notasFiscais.LoadFromSql(MontarConsultaDocFiscais(empresa, CDate(periodoInicial), CDate(periodoFinal), notas, parametros), parametros)
        Return notasFiscais
    End Function

    ''' <summary>
    ''' The entry service invoices (NF or RE, types 1 and 2, status 1) the company booked, issued
    ''' between the two dates (time of day ignored), with the issuer's address and the number of
    ''' works their payment processes are linked to.
    ''' </summary>
    Private Function MontarConsultaDocFiscais(empresa As Integer, dataInicial As Date, dataFinal As Date, notas As String, parametros As ListDictionary) As String
        Dim sql As New StringBuilder
        ' Used only to build the two address subqueries joined below.
        Dim geradorNotaFiscal As New GerNotaFiscal

        ' The parameters go into the caller's dictionary so that LoadFromSql receives the same set
        ' the SQL text refers to.
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt), empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@DataInicial", SqlDbType.DateTime), dataInicial.Date)
        ' The day after the final date, so an invoice issued at any hour of the final day is in.
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@DataFinal", SqlDbType.DateTime), dataFinal.Date.AddDays(1))

        sql.AppendLine("SELECT ")
        sql.AppendLine("	NotasFiscaisEnt.Empresa_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Num_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Tipo_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.NumNfAux_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.DataEmis_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Serie_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Obs_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Status_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.Especie_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.CodPes_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.CodTributacaoMunicipio_nfe, ")
        sql.AppendLine("	NotasFiscaisEnt.CEIObra_nfe, ")
        sql.AppendLine("	Pessoas.nome_pes, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.ValTotServ_nfets, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.ValBaseCalculoISS_nfets, ")
        sql.AppendLine("	NotaFiscalEntTotalServico.PorcISS_nfets, ")
        ' The ISS counts as withheld only when the deduct flag is 1; otherwise the column is 0.
        sql.AppendLine("	CASE NotaFiscalEntTotalServico.DeduzirNfISS_nfets WHEN 1 THEN NotaFiscalEntTotalServico.ValISS_nfets ELSE 0 END AS ValISSRetido, ")
        sql.AppendLine("	CodigoServicoFiscal.CodigoCsrf_csf, ")
        sql.AppendLine("	EnderecoEmitente.TipoPes, ")
        sql.AppendLine("	EnderecoEmitente.CNPJ, ")
        sql.AppendLine("	EnderecoEmitente.InscMunicipal, ")
        sql.AppendLine("	EnderecoEmitente.InscEstadual, ")
        sql.AppendLine("	EnderecoEmitente.TipoEndereco, ")
        sql.AppendLine("	EnderecoEmitente.Endereco, ")
        sql.AppendLine("	EnderecoEmitente.NumEndereco, ")
        sql.AppendLine("	EnderecoEmitente.Complemento, ")
        sql.AppendLine("	EnderecoEmitente.Bairro, ")
        sql.AppendLine("	EnderecoEmitente.Cidade, ")
        sql.AppendLine("	EnderecoEmitente.UF, ")
        sql.AppendLine("	EnderecoEmitente.CEP, ")
        sql.AppendLine("	EnderecoEmitente.CodIBGE, ")
        sql.AppendLine("	EnderecoEmpresaEscr.CodIBGE AS CodIBGEEmpresa, ")
        sql.AppendLine("	(SELECT COUNT(DISTINCT Notfisc_Proc.Obra_Proc) FROM Notfisc_Proc ")
        sql.AppendLine("	    WHERE Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
        sql.AppendLine("	    AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe) AS QtdVinculosObra ")
        sql.AppendLine("FROM NotasFiscaisEnt ")
        ' The LEFT JOIN keeps invoices without a service code. The INNER JOINs below drop invoices
        ' that lack a person, a service total or either address row.
        sql.AppendLine("LEFT JOIN CodigoServicoFiscal ")
        sql.AppendLine("	ON NotasFiscaisEnt.NumCsf_nfe = CodigoServicoFiscal.Num_csf ")
        sql.AppendLine("INNER JOIN Pessoas ")
        sql.AppendLine("	ON NotasFiscaisEnt.CodPes_nfe = Pessoas.cod_pes ")
        sql.AppendLine("INNER JOIN NotaFiscalEntTotalServico ")
        sql.AppendLine("	ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe ")
        sql.AppendLine("	AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
        sql.AppendLine("INNER JOIN ( ")
        ' Both address subqueries are built for the company, and the ON clauses tie each address
        ' row to its invoice.
        sql.AppendLine(geradorNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, empresa, -1))
        sql.AppendLine(") AS EnderecoEmpresaEscr ")
        sql.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmpresaEscr.Empresa_nfee ")
        sql.AppendLine("	AND NotasFiscaisEnt.Num_nfe = EnderecoEmpresaEscr.NumNfe_nfee ")
        sql.AppendLine("INNER JOIN ( ")
        sql.AppendLine(geradorNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, empresa, -1))
        sql.AppendLine(") AS EnderecoEmitente ")
        sql.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = EnderecoEmitente.Empresa_nfee ")
        sql.AppendLine("	AND NotasFiscaisEnt.Num_nfe = EnderecoEmitente.NumNfe_nfee ")
        ' The filter uses the bookkeeping company (EmpresaEscr_nfe), not the invoice's own
        ' Empresa_nfe.
        sql.AppendLine("WHERE NotasFiscaisEnt.EmpresaEscr_nfe = @Empresa ")
        sql.AppendLine("	AND NotasFiscaisEnt.Especie_nfe IN ('NF', 'RE') ")
        sql.AppendLine("	AND NotasFiscaisEnt.Tipo_nfe IN (1, 2) ")
        sql.AppendLine("	AND NotasFiscaisEnt.Status_nfe = 1 ")
        ' Half-open range: from midnight of the initial date up to, but not including, midnight
        ' after the final date.
        sql.AppendLine("	AND NotasFiscaisEnt.DataEmis_nfe >= @DataInicial AND NotasFiscaisEnt.DataEmis_nfe < @DataFinal ")
        If Not String.IsNullOrWhiteSpace(notas) Then
            ' Blank entries are dropped, so "12, ,15" yields 12 and 15. A non-numeric entry such
            ' as "12a" throws once the sequence is enumerated.
            Dim numeros = notas.Split(","c).Select(Function(n) n.Trim()).Where(Function(n) n <> "").Select(Function(n) CInt(n))
            sql.AppendLine("	AND " & MetodosGerais.CondicaoEmLista("NotasFiscaisEnt.Num_nfe", "Nota", numeros, SqlDbType.Int, 0, parametros) & " ")
        End If
        sql.AppendLine("ORDER BY NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.NumNfAux_nfe")

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' The field's value as text; "" for a field no value was set to.
    ''' </summary>
    Private Shared Function ValorCampo(campo As LayoutRegistro) As String
        ' A value whose runtime type is exactly Object counts as not set, and so does Nothing.
        If campo.Valor Is Nothing OrElse campo.Valor.GetType() Is GetType(Object) Then Return ""
        Return Texto(campo.Valor)
    End Function

    Private Shared Function Texto(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor)
    End Function

    ''' <summary>
    ''' The disposing argument is ignored; the call only marks the object as disposed.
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
