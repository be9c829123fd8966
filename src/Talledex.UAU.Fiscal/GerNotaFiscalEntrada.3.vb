' Helpers for incoming fiscal notes: loading product note items, checking withheld taxes shown in
' service-note totals, validating a note key against a CNPJ, updating the status of a note's
' imported XML file, numbering "R/O" receipts and generating them for payment processes, and
' writing an Excel import template. The two receipt generators share one flow: call
' CriarSerieValidaNF for series "R/O", compute the next number with CriaNumReciboOutro, build the
' DTO with PreencherDadosParaDTONotaFiscalEntrada and save it with GravarDados. Only when the save
' succeeds is the note linked to its payment process and given an internal comment tied to the
' company. The remaining methods stand alone, reading configuration or querying entities directly.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.NotasFiscais
Imports Talledex.UAU.Dal.Interfaces.Entity
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Injector.Clientes

Partial Public Class GerNotaFiscalEntrada

    Implements IDisposable

    ''' <summary>
    ''' NumeroProcesso is matched against the NumNfe_infep column, and Load("AND") joins the company
    ''' and number conditions with AND. The entity is returned even when no row matches, so callers
    ''' should check its row count.
    ''' </summary>
    Public Function ConsultaItensNotaFiscalEntProduto(CodigoEmpresa As Int16, NumeroProcesso As Int32) As ItensNotaFiscalEntProduto

        Dim dadosItensNotaFiscalEntProduto As New ItensNotaFiscalEntProduto()

        dadosItensNotaFiscalEntProduto.Where.Empresa_infep.Value = CodigoEmpresa
        dadosItensNotaFiscalEntProduto.Where.NumNfe_infep.Value = NumeroProcesso
        dadosItensNotaFiscalEntProduto.Query.Load("AND")

        Return dadosItensNotaFiscalEntProduto

    End Function

    ''' <summary>
    ''' Checks ISS, IRRF, PIS, COFINS, CSSL, INSS and additional INSS in that order and returns True
    ''' at the first tax that has a positive value and its deduct flag set. Example: ISS 0 and IRRF
    ''' 150 with DeduzirNfIRRF_nfets True returns True on the second check. A tax with a value but
    ''' no deduct flag never counts.
    ''' </summary>
    Public Function ExisteImpostoDestacadoNosTotaisDaNF(infoTotaisNotaServico As NotaFiscalEntTotalServicoInfo) As Boolean
        Try
            If ((infoTotaisNotaServico.ValISS_nfets > 0) And (infoTotaisNotaServico.DeduzirNfISS_nfets = True)) Then
                Return True
            End If
            If ((infoTotaisNotaServico.ValIRRF_nfets > 0) And (infoTotaisNotaServico.DeduzirNfIRRF_nfets = True)) Then
                Return True
            End If
            If ((infoTotaisNotaServico.ValPIS_nfets > 0) And (infoTotaisNotaServico.DeduzirNfPIS_nfets = True)) Then
                Return True
            End If
            If ((infoTotaisNotaServico.ValCOFINS_nfets > 0) And (infoTotaisNotaServico.DeduzirNfCOFINS_nfets = True)) Then
                Return True
            End If
            If ((infoTotaisNotaServico.ValCSSL_nfets > 0) And (infoTotaisNotaServico.DeduzirNfCSSL_nfets = True)) Then
                Return True
            End If
            If ((infoTotaisNotaServico.ValINSS_nfets > 0) And (infoTotaisNotaServico.DeduzirNfINSS_nfets = True)) Then
                Return True
            End If
            ' Additional INSS has no flag of its own, so it is tested against the regular INSS
            ' deduct flag.
            If ((infoTotaisNotaServico.ValINSSAdicional_nfets > 0) And (infoTotaisNotaServico.DeduzirNfINSS_nfets = True)) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna se a nota fiscal eletrônica de entrada possui impostos destacados nos totais da nota caso
    ''' seja uma NFS-e Municipal ou Mista. Caso não seja, retorna False
    ''' </summary>
    Public Function SeExisteImpostoDestacadoNosTotaisDaNFMunicipalOuMista(empresa As Integer, numeroNotaFiscal As Integer) As Boolean
        ' A separate GerNotaFiscalEntrada instance is created to run the totals check instead of
        ' calling it on the current instance.
        Dim notaFiscalEntTotalServico As New NotaFiscalEntTotalServico()
        Dim notaFiscalEntrada As New GerNotaFiscalEntrada()
        Dim NotasFiscaisEnt As New NotasFiscaisEnt()
        Try
            NotasFiscaisEnt = ConsultarNotasFiscaisEnt(empresa, numeroNotaFiscal)
            ' When no note is found, or the note has no service-totals row, the method falls
            ' through and returns False.
            If NotasFiscaisEnt.RowCount > 0 Then
                If NotasFiscaisEnt.Tipo_nfe = 1 OrElse NotasFiscaisEnt.Tipo_nfe = 2 Then
                    If notaFiscalEntTotalServico.LoadByPrimaryKey(empresa, numeroNotaFiscal) Then
                        Dim infoTotaisNotaServico As NotaFiscalEntTotalServicoInfo = notaFiscalEntTotalServico.GetInfoData()
                        If notaFiscalEntrada.ExisteImpostoDestacadoNosTotaisDaNF(infoTotaisNotaServico) = True Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads general setting WNaoPermiteCNPJRaizDifForn with default "Nao". Only a value equal to
    ''' "Sim" returns True, so a missing or different value lets a CNPJ root that differs from the
    ''' supplier's pass.
    ''' </summary>
    Public Function NaoPermiteCNPJRaizDifForn() As Boolean
        Dim configuracoesUAU As New GerConfiguracoesUAU()
        Try
            If configuracoesUAU.ConsultarConfigGerais("ConfGeral", "WNaoPermiteCNPJRaizDifForn", "Nao") = "Sim" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False for a Nothing or empty key without touching the CNPJ.
    ''' </summary>
    Public Function CompararRaizChaveCNPJ(chaveNF As String, cnpj As String) As Boolean
        Try
            If Not String.IsNullOrEmpty(chaveNF) Then
                ' In the 44-digit NF-e access key layout, characters 6 to 13 (zero-based) are the
                ' first eight digits of the issuer CNPJ, its root. Example: key
                ' "3523011234567800019955..." yields "12345678", which equals the start of CNPJ
                ' "12345678000199". A key shorter than 14 characters, a CNPJ shorter than 8, or a
                ' Nothing CNPJ raises an exception.
                Return chaveNF.Substring(6, 8).Equals(cnpj.Substring(0, 8))
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works only for electronic notes of species NF or CT that are not flagged NFePropria_nfe. It
    ''' picks the import type that matches the note and writes the given status onto the first XML
    ''' file record found for that type and key.
    ''' </summary>
    Public Sub AtualizarStatusNotasFiscaisEntArquivosXML(status As StatusArquivoXMLNF, infoNotasFiscaisEnt As NotasFiscaisEntInfo)
        Dim entidadeArquivosXML As New NotasFiscaisEntArquivosXML()
        Dim TiposImportacao As TiposImportacao
        Dim arquivoXMLNotaFiscalSN As NotasFiscais.Interfaces.ArquivoXMLNotaFiscal.IArquivoXMLNotaFiscal = FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.NotasFiscais.Interfaces.ArquivoXMLNotaFiscal.IArquivoXMLNotaFiscal)()
        Dim arquivoXMLNotaFiscal As INotasFiscaisEntArquivosXML = Nothing

        Try
            If infoNotasFiscaisEnt.NfEletronica_nfe Then
                If infoNotasFiscaisEnt.Especie_nfe = "NF" OrElse infoNotasFiscaisEnt.Especie_nfe = "CT" Then
                    If Not infoNotasFiscaisEnt.NFePropria_nfe Then
                        ' Mapping: type 0 with NF gives NFe, type 0 with CT gives CTe, and type 1
                        ' with NF gives NFe if the key has exactly 44 characters, otherwise NFSe.
                        ' Any other combination, such as type 1 with CT, leaves TiposImportacao at
                        ' its default value.
                        If infoNotasFiscaisEnt.Tipo_nfe = 0 AndAlso infoNotasFiscaisEnt.Especie_nfe = "NF" Then
                            TiposImportacao = TiposImportacao.NFe
                        ElseIf infoNotasFiscaisEnt.Tipo_nfe = 0 AndAlso infoNotasFiscaisEnt.Especie_nfe = "CT" Then
                            TiposImportacao = TiposImportacao.CTe
                        ElseIf infoNotasFiscaisEnt.Tipo_nfe = 1 AndAlso infoNotasFiscaisEnt.Especie_nfe = "NF" Then
                            If Not String.IsNullOrEmpty(infoNotasFiscaisEnt.ChaveNFe_nfe) AndAlso infoNotasFiscaisEnt.ChaveNFe_nfe.Length = 44 Then
                                TiposImportacao = TiposImportacao.NFe
                            Else
                                TiposImportacao = TiposImportacao.NFSe
                            End If
                        End If

                        ' The import type is decided first, but nothing is looked up without a
                        ' key, so notes with no key leave every XML record unchanged.
                        If String.IsNullOrEmpty(infoNotasFiscaisEnt.ChaveNFe_nfe) Then
                            Exit Sub
                        End If
                        ' Only the first matching XML record is updated. When none matches,
                        ' FirstOrDefault returns Nothing and the status change is skipped.
                        arquivoXMLNotaFiscal = arquivoXMLNotaFiscalSN.ConsultarArquivoXmlNotaFiscalPorTipoEChave(Integer.Parse(TiposImportacao), infoNotasFiscaisEnt.ChaveNFe_nfe).FirstOrDefault

                        If arquivoXMLNotaFiscal IsNot Nothing Then
                            arquivoXMLNotaFiscal.Status_nfe = Integer.Parse(status)
                            arquivoXMLNotaFiscalSN.AlterarArquivoXmlNotaFiscal(arquivoXMLNotaFiscal)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds and runs a SQL query that returns the next free auxiliary note number for one
    ''' supplier, species, series and note type. The result is the largest existing numeric
    ''' NumNfAux_nfe plus one, returned as a string.
    ''' </summary>
    Public Function CriaNumReciboOutro(lngEmpresa As Long, strSerie As String, strEspecie As String, lngCodPes As Long, bytTipoNF As Byte) As String

        Dim GerConfiguracoesUAU As New Comp.GerConfiguracoesUAU()
        Dim NotasFiscaisEnt As New NotasFiscaisEnt()
        Dim StrSQL As String
        Dim Comando As String

        ' Type 3 is numbered together with type 1, so both types draw from the same sequence.
        If bytTipoNF = 3 Then bytTipoNF = 1
        ' ISNULL makes the first number 1 when no row qualifies. Example: stored values "000123"
        ' and "45" give MAX 123 and return "124", so leading zeros are not kept.
        StrSQL = "SELECT ISNULL(MAX(CONVERT(NUMERIC(20), NumNfAux_nfe) * 1), 0) + 1 AS MAXIMO " & vbCrLf
        StrSQL &= "FROM ( " & vbCrLf
        ' Control characters (codes 0, 7 to 13, 29 to 31 and 127) are stripped from the value in
        ' the inner select so that CONVERT to NUMERIC(20) sees only the digits.
        StrSQL &= "   SELECT (REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE((REPLACE(NumNfAux_nfe, char(0), '')), char(7), '')), char(8), '')), char(9), '')), char(10), '')), char(11), '')), char(12), '')), char(13), '')), char(29), '')), char(30), '')), char(31), '')), char(127), '')) AS NumNfAux_nfe " & vbCrLf
        ' NOLOCK means rows from uncommitted transactions are read too, and two callers running at
        ' the same moment can receive the same number.
        StrSQL &= "   FROM NotasFiscaisEnt WITH(INDEX(PK_NotasFiscaisEnt), NOLOCK) " & vbCrLf
        StrSQL &= "   WHERE (CodPes_nfe = " & lngCodPes & ") " & vbCrLf
        ' Text values are embedded with single quotes doubled. Numeric parameters are concatenated
        ' directly, and the note type is compared as a quoted string.
        StrSQL &= "      AND (Especie_nfe = '" & Replace(strEspecie, "'", "''") & "') " & vbCrLf
        StrSQL &= "      AND (Serie_nfe = '" & Replace(strSerie, "'", "''") & "') " & vbCrLf
        StrSQL &= "      AND (Tipo_nfe = '" & bytTipoNF & "') " & vbCrLf
        ' ISNUMERIC also accepts signs, decimal and thousands separators, currency symbols and
        ' exponent letters. The NOT LIKE filters reject values containing those characters or the
        ' letters A to F, so only plain digit strings reach the conversion.
        StrSQL &= "      AND (ISNUMERIC(NumNfAux_nfe)=1) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%-%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%+%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%.%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%,%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%$%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%A%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%B%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%C%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%D%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%E%')) " & vbCrLf
        StrSQL &= "      AND (NumNfAux_nfe NOT LIKE ('%F%')) " & vbCrLf
        ' Unless setting WEmpresaForaDaChaveNF is "Sim", numbering is also restricted to the given
        ' company. Otherwise the sequence is shared across companies.
        If GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WEmpresaForaDaChaveNF", "Nao") <> "Sim" Then
            StrSQL &= "   AND (EmpresaEscr_nfe = " & lngEmpresa & ")"
        End If

        StrSQL &= ") TabCaractere" & vbCrLf

        ' Appending "" turns the field value into a string, so a null result becomes an empty
        ' string instead of raising an error.
        Comando = NotasFiscaisEnt.ExecuteSql(StrSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0).Fields("Maximo").Value & ""
        Return Comando

    End Function

    ''' <summary>
    ''' Gera recibo para uma lista de processo de pagamento
    ''' </summary>
    ''' <param name="listaProcessos">Lista de processos de pagamento</param>
    ''' <returns>Resultado da execução</returns>
    Public Function GerarReciboPeloProcessoRateio(
        empresa As Integer,
        obra As String,
        listaProcessos As List(Of Integer),
        dataentrada As DateTime,
        especie As String,
        lngCodFornecedor As Integer,
        numeroParcela As Integer,
        vincularNotaDescontos As Boolean,
        origem As String
    ) As Comp.ResultadoExecucao
        ' Builds one "R/O" receipt for each payment process in the list, saving each and, after a
        ' successful save, linking it to its process and parcel and adding an internal comment
        ' that names the origin.
        Dim infoNotaEntrada As New DTONotaFiscalEntrada
        Dim Serie As New GerSeries
        Dim NumeroNota As String
        Dim CondicaoPagto As String
        Dim Anexo As New GerAnexo
        Dim TituloComentario As String
        Dim NovaNotadeEntrada As New GerNotaFiscalEntrada
        Dim observacaoServico As String = ""
        Dim resultadoOperacao As New ResultadoExecucao

        ' The parameter is already typed as List(Of Integer), and TypeOf on Nothing yields False,
        ' so this guard in practice rejects only a Nothing list.
        If TypeOf listaProcessos IsNot List(Of Integer) Then
            Return New ResultadoExecucao With {.Sucesso = False, .Mensagem = "A lista não é do tipo List(Of Integer)."}
        End If

        Serie.CriarSerieValidaNF("R/O", Trim(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU))

        ' The number is generated once, before the loop, so every process in the list receives the
        ' same NumeroNota.
        NumeroNota = Trim(CriaNumReciboOutro(empresa, "R/O", especie, lngCodFornecedor, 1))

        For Each infoProcessoPagto As Integer In listaProcessos
            ' Each DTO is filled with type 1, series "R/O", the entry date as both dates, no
            ' Nullable value, an empty service remark, the current user and manual origin.
            infoNotaEntrada = NovaNotadeEntrada.PreencherDadosParaDTONotaFiscalEntrada(
                empresa,
                obra,
                infoProcessoPagto,
                NumeroNota,
                1,
                "R/O",
                dataentrada,
                dataentrada,
                especie,
                lngCodFornecedor,
                New Nullable(Of Integer)(),
                observacaoServico,
                Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                False,
                GerNotaFiscalEntrada.OrigemNFEntrada.Manual
            )

            ' Only a successful save leads to linking and commenting. A failed process is skipped,
            ' and the loop moves on to the next one.
            resultadoOperacao = GravarDados(infoNotaEntrada, True, True, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU)
            If resultadoOperacao.Sucesso Then
                ' The parcel number is wrapped in a Nullable before the call. Dates, numbers and
                ' total are taken from the DTO after the save.
                VincularNotaFiscalAoPocesso(
                    empresa,
                    obra,
                    infoProcessoPagto,
                    New Nullable(Of Integer)(numeroParcela),
                    vincularNotaDescontos,
                    infoNotaEntrada.infoNotasFiscaisEnt.DataEmis_nfe,
                    infoNotaEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe,
                    CStr(infoNotaEntrada.infoNotasFiscaisEnt.Num_nfe),
                    infoNotaEntrada.infoNotasFiscaisEnt.NumNfAux_nfe,
                    infoNotaEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe
                )

                ' The comment title is built from the note number and upper-cased. Example:
                ' Num_nfe 57 gives "NOTASFISCAISENT 57". AtualizarVinculos uses the same title to
                ' attach the comment to the company.
                TituloComentario = String.Format("NotasFiscaisEnt {0}",
                                                  infoNotaEntrada.infoNotasFiscaisEnt.Num_nfe).ToUpper()

                'Inserir comentário padrão
                Anexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                         TituloComentario,
                                         $"Nota fiscal de entrada gerada pela {origem}.",
                                         Now,
                                         Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper(),
                                         empresa,
                                         Nothing,
                                         GerAnexo.TipoSelecaoComentario.Todos,
                                         Nothing)

                Anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, TituloComentario, CStr(empresa), True)
            End If

        Next infoProcessoPagto


        ' The value returned is the result of the last process handled. For an empty list it is
        ' the ResultadoExecucao created at the start.
        Return resultadoOperacao

    End Function

    ''' <summary>
    ''' Realiza a inserção de dados sem validações na NotasFiscaisEnt
    ''' </summary>
    ''' <remarks>Usar somente para rotinas que precisam ignorar as regras de negócio, a utilização é sob risco do desenvolvedor que o implementar</remarks>
    Public Function GerarReciboPeloProcesso(empresa As Object, obra As Object, processo As Object,
    dataentrada As Object, especie As Object, lngCodFornecedor As Object, numeroParcela As Object, vincularNotaDescontos As Object) As Comp.ResultadoExecucao
        ' Single-process version of the receipt flow. Its parameters are typed Object and are
        ' converted implicitly when passed to the typed methods, and the comment text is fixed to
        ' the profit and dividend distribution origin.
        Dim infoNotaEntrada As New DTONotaFiscalEntrada
        Dim Serie As New GerSeries
        Dim NumeroNota As String
        Dim CondicaoPagto As String
        Dim observacaoServico As String = ""
        Dim Anexo As New GerAnexo
        Dim NovaNotadeEntrada As New GerNotaFiscalEntrada
        Dim TituloComentario As String

        Serie.CriarSerieValidaNF("R/O", Trim(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU))

        ' The Object parameters company, species and supplier are converted implicitly to the Long
        ' parameters of CriaNumReciboOutro. A value that cannot be converted raises an exception
        ' at this call.
        NumeroNota = Trim(CriaNumReciboOutro(empresa, "R/O", especie, lngCodFornecedor, 1))

        ' Nothing is passed where the list version passes an empty Nullable(Of Integer).
        infoNotaEntrada = NovaNotadeEntrada.PreencherDadosParaDTONotaFiscalEntrada(empresa,
                                                        obra, processo,
                                                        NumeroNota, 1, "R/O",
                                                        dataentrada,
                                                        dataentrada, especie,
                                                        lngCodFornecedor,
                                                        Nothing,
                                                        observacaoServico,
                                                        Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                        False,
                                                        OrigemNFEntrada.Manual)

        ' The receipt is saved before any link exists. If the save fails, the unsuccessful result
        ' is returned with no link or comment.
        Dim resultadoOperacao As ResultadoExecucao = GravarDados(infoNotaEntrada, True, True, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU)

        If (resultadoOperacao.Sucesso) Then
            ' numeroParcela and vincularNotaDescontos are forwarded as Object without conversion
            ' in this method.
            VincularNotaFiscalAoPocesso(empresa,
                                        obra,
                                        processo,
                                        numeroParcela,
                                        vincularNotaDescontos,
                                        infoNotaEntrada.infoNotasFiscaisEnt.DataEmis_nfe,
                                        infoNotaEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe,
                                        CStr(infoNotaEntrada.infoNotasFiscaisEnt.Num_nfe),
                                        infoNotaEntrada.infoNotasFiscaisEnt.NumNfAux_nfe,
                                        infoNotaEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe)
            TituloComentario = String.Format("NotasFiscaisEnt {0}",
                                                  infoNotaEntrada.infoNotasFiscaisEnt.Num_nfe).ToUpper()
            'Inserir comentário padrão
            Anexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                         TituloComentario,
                                         "Nota fiscal de entrada gerada pela distribuição de lucro e dividendos.",
                                         Now,
                                         Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper(),
                                         empresa,
                                         Nothing,
                                         GerAnexo.TipoSelecaoComentario.Todos,
                                         Nothing)

            ' The comment is tied to the company through the same title string used when it was
            ' inserted, so both must stay identical.
            Anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, TituloComentario, CStr(empresa), True)
        End If

        Return resultadoOperacao
    End Function

    ''' <summary>
    ''' Realiza a geração do arquivo de Layout Nota Fiscal.
    ''' </summary>
    Public Function GerarModeloLayoutNotaFiscal(caminhoArquivo As String) As Comp.ResultadoExecucao
        ' The template's header row is the comma-separated column list, and listaExplicacaoCampos
        ' supplies one explanation per column in the same order.
        Dim listaExplicacaoCampos As New List(Of String)
        Dim tituloPlanilha As String
        Dim StrSql As New System.Text.StringBuilder()
        Dim arquivoExcel As New ArquivoExcel()

        Try
            tituloPlanilha = "NotasFiscais"
            ' When a column is added or moved here, its explanation must be added or moved at the
            ' same position in the list below, or the descriptions will no longer match their
            ' columns.
            StrSql.Append("EMPRESA,TIPONF,ESPECIE,SERIE,NUMERO,DATA_EMISSAONF,CHAVENFSE,OBRA_PROCESSO,PROCESSO,PARCELA")

            ' Campos "EMPRESA,TIPONF,ESPECIE,SERIE,NUMERO,DATA_EMISSAONF,CHAVENFSE,OBRA_PROCESSO,PROCESSO,PARCELA"
            listaExplicacaoCampos.Add("Código da empresa da nota fiscal/processo de pagamento.")
            listaExplicacaoCampos.Add("Tipo da nota fiscal (1 - Municipal, apenas o número).")
            listaExplicacaoCampos.Add("Espécie da nota fiscal (NF, RE ou OU).")
            listaExplicacaoCampos.Add("Série da nota fiscal.")
            listaExplicacaoCampos.Add("Número da nota fiscal.")
            listaExplicacaoCampos.Add("Data de emissão da nota fiscal.")
            listaExplicacaoCampos.Add("Chave da NFS-e nacional, tamanho 50 caracteres.")
            listaExplicacaoCampos.Add("Obra do processo de pagamento.")
            listaExplicacaoCampos.Add("Número do processo de pagamento.")
            listaExplicacaoCampos.Add("Número da parcela do processo de pagamento.")

            ' Generation is delegated to ArquivoExcel.GerarModeloSemDependenciaExcel, which writes
            ' to caminhoArquivo under the sheet title "NotasFiscais". The six optional arguments
            ' are left as Nothing.
            Return arquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, tituloPlanilha, StrSql.ToString, listaExplicacaoCampos, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
