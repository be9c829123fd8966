' Manages the XML files of incoming fiscal documents (NF-e, CT-e and NFS-e). It reads the import
' folder for each document type from ConfigGerais, and finds a document's XML by its access key,
' first in the database's gzip-compressed store and then by scanning the text of the folder's
' files. It pulls the recipient CNPJ/CPF out of the XML with regexes and bulk-loads folder files
' into that store. CompactarArquivoXML and DescompactarArquivoXML are the matching pair for stored
' content. GerarNFSeEntrada turns an imported NFS-e into an entry note inside a transaction and
' records the key's import status through GerProcessoPagamento.
Imports Talledex.UAU.Comp.MetodosGerais
Imports VB = Microsoft.VisualBasic

Imports Talledex.UAU.Comp
Imports System.Linq.Enumerable
Imports System.Text.RegularExpressions
Imports System.Linq

Imports Talledex.UAU.Dal.Interfaces.Entity
Imports Talledex.UAU.Fiscal.NFSe.Importacao
Imports Talledex.UAU.GerenciadorArquivos.ZipFiles
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.NotasFiscais.Interfaces.ArquivoXMLNotaFiscal
Imports UAUADODB

Partial Public Class GerNotaFiscalEntrada
    Implements IDisposable

#Region "Métodos para arquivo XML"

    Private Function ConsultarNotaFiscalEntXMLPorChave(ByVal chaveNFe As String) As NotasFiscaisEntXML
        ' The only filter set is the key, so the loaded entity holds the rows whose ChaveNFe_nfe
        ' equals chaveNFe, and it may hold none.
        Dim quer As New NotasFiscaisEntXML
        Try

            quer.Where.ChaveNFe_nfe.Value = chaveNFe
            quer.Query.Load("AND")
            Return quer

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarDiretorioImportacaoNotas(ByVal configuracao As String) As String
        ' Returns Valor_cfg of the first row matching the configuration name, or "" when no row
        ' exists; BuscarArquivoDiretorioChave and ImportarArquivosXMLnaPastaPadrao use it with the
        ' WCaminhoArqImpXML* names to find their folders.
        Dim rsXML As New Recordset
        Dim strSql As New System.Text.StringBuilder
        Dim NFEnt As New NotasFiscaisEnt

        Try
            strSql.AppendLine("select Valor_cfg ")
            strSql.AppendLine("FROM ConfigGerais ")
            ' A Nothing name becomes "" and single quotes are doubled, so a name such as a'b is
            ' sent as 'a''b' and stays a single SQL literal.
            strSql.AppendLine(String.Format("Where Configuracao_cfg = '{0}'", If(configuracao, "").Replace("'", "''")))

            rsXML = NFEnt.LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdText)
            If Not rsXML.EOF Then
                Return rsXML.Fields("Valor_cfg").Value
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GerarNFSeEntrada(ByVal NotaFiscalNFSeinfo As NFSeUAUDados, ByVal empresa As Int16,
                                     ByVal obra As String, ByVal processo As Integer, ByVal usuario As String, ByVal pessoa As Integer,
                                     ByVal vincularNotaDescontos As Boolean, ByVal parcela As Integer?, ByVal chaveNFe As String) As ResultadoExecucao
        ' The key's status starts as Nao_importada and is written back on every exit except an
        ' exception thrown before the transaction exists; only a fully committed import records
        ' Importada.
        Dim objDadosRetorno = New ResultadoExecucao
        Dim NotaFiscalEntradaInfo As New DTONotaFiscalEntrada
        Dim gerProcPagamento As New GerProcessoPagamento
        Dim gerConfiguracoes As New GerConfiguracoesUAU
        Dim mgr As TransactionMgr = Nothing
        ' usuario is upper-cased before the Try, so a Nothing user fails here without any status
        ' update.
        usuario = usuario.ToUpper()
        Dim status_ChaveNFe As Byte = EnumStatusChaveNFe.Nao_importada

        Try

            'tratamento de infos dos arquivos XML para as infos do UAU
            NotaFiscalEntradaInfo = TraduzirNFSeDadosUAUParaDTONotaFiscalEntrada(NotaFiscalNFSeinfo, empresa,
                                                                                 usuario, pessoa, processo, obra)

            'validações
            If NotaFiscalEntradaInfo.infoNotasFiscaisEnt.EmpresaEscr_nfe = 0 Then
                objDadosRetorno.Sucesso = False
                objDadosRetorno.Mensagem = "Não foi localizado nenhuma empresa cadastrada com o CNPJ:" & NotaFiscalNFSeinfo.NFSeImportada.DestinatarioCGC_emp
                gerProcPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, processo, chaveNFe, status_ChaveNFe, objDadosRetorno.Mensagem, usuario)
                Return objDadosRetorno
            ElseIf BuscarDadosGeraisNFEntrada(empresa, 0, "", "", "NF", 0, Nota.EnumNotasFiscaisTrato.Todos,
                                              Nota.EnumTipoNota.Ambos, NotaFiscalEntradaInfo.infoNotasFiscaisEnt.ChaveNFe_nfe, False).RecordCount > 0 Then
                objDadosRetorno.Sucesso = False
                objDadosRetorno.Mensagem = String.Format("Nota fiscal da chave Nfe {0} já está cadastrada para essa empresa {1}, verifique! Outro usuário pode já ter inserido a nota fiscal.",
                                                         NotaFiscalEntradaInfo.infoNotasFiscaisEnt.NumNfAux_nfe, empresa)
                gerProcPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, processo, chaveNFe, status_ChaveNFe, objDadosRetorno.Mensagem, usuario)
                Return objDadosRetorno
            End If

            ' The transaction starts only after both validations, so the early returns above have
            ' nothing to roll back.
            mgr = TransactionMgr.ThreadTransactionMgr()
            mgr.BeginTransaction()

            'gravação dados NFe
            'meio de transporte só está parametrizado para NFe. Em geral, o caminhão é o mais utilizado.
            objDadosRetorno = GravarDados(NotaFiscalEntradaInfo, True, True, usuario)

            ' An empty Mensagem from GravarDados is the success signal; any text is treated as a
            ' failure and the whole write is rolled back.
            If objDadosRetorno.Mensagem = "" Then
                'vincula processo à nota fiscal (NotasFiscaisEnt_nfp)
                VincularNotaFiscalAoPocesso(empresa, obra, processo, parcela, vincularNotaDescontos,
                                     NotaFiscalEntradaInfo.infoNotasFiscaisEnt.DataEmis_nfe,
                                     NotaFiscalEntradaInfo.infoNotasFiscaisEnt.DataSaiEnt_nfe,
                                     NotaFiscalEntradaInfo.infoNotasFiscaisEnt.Num_nfe,
                                     NotaFiscalEntradaInfo.infoNotasFiscaisEnt.NumNfAux_nfe,
                                     NotaFiscalEntradaInfo.infoNotasFiscaisEnt.ValorTotNota_nfe
                                     )

                mgr.CommitTransaction()
                ' Clearing mgr after commit or rollback keeps the Catch block from rolling back a
                ' second time if a later step, such as the status update, throws.
                mgr = Nothing

                objDadosRetorno.Sucesso = True
                status_ChaveNFe = EnumStatusChaveNFe.Importada
                ' The Importada status is written after the commit, so it is not part of the
                ' rolled-back work.
                gerProcPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, processo, chaveNFe, status_ChaveNFe, "", usuario)
            Else
                mgr.RollbackTransaction()
                mgr = Nothing
                gerProcPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, processo, chaveNFe, status_ChaveNFe, objDadosRetorno.Mensagem, usuario)
            End If

            Return objDadosRetorno

        Catch ex As Exception
            ' mgr is set only once the transaction has begun and is cleared after commit or
            ' rollback, so this rollback and status update happen only for failures inside the
            ' open transaction.
            If mgr IsNot Nothing Then
                mgr.RollbackTransaction()
                gerProcPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, processo, chaveNFe, status_ChaveNFe, ex.Message, usuario)
            End If
            Throw
        End Try
    End Function

    Public Function BuscarArquivoDiretorioChave(ByVal TipoNF As TiposImportacao,
                                                ByVal Chave As String,
                                                Optional ByVal Diretorio As String = "") As ResultadoExecucao

        ' ChaveBuscada becomes an opening tag followed by the key, and a file matches when its raw
        ' text contains that string.
        Dim ChaveBuscada As String = ""
        Dim ArquivoXML As String = ""

        Dim objDadosRetorno = New ResultadoExecucao

        Try
            If String.IsNullOrEmpty(Chave) Then
                objDadosRetorno.Sucesso = False
                objDadosRetorno.Mensagem = "Chave da NF-e não informada."
                Return objDadosRetorno
            End If

            ' The database store is checked first; a stored copy wins over any folder file and
            ' keeps the folder from being scanned.
            ArquivoXML = BuscarArquivoXMLCompactado(TipoNF, Chave)

            If ArquivoXML <> "" Then
                If FileEncoderXMLIsUTF8(ArquivoXML) Then
                    objDadosRetorno.Sucesso = True
                    ' On success Mensagem carries the XML text itself, not a message, so callers
                    ' read the document from it.
                    objDadosRetorno.Mensagem = ArquivoXML
                    Return objDadosRetorno
                Else
                    objDadosRetorno.Sucesso = False
                    objDadosRetorno.Mensagem = "Arquivo inválido ou não é compatível com o formato UTF-8 aceito pelo sistema."
                    Return objDadosRetorno
                End If
            End If

            Select Case TipoNF
                Case TiposImportacao.NFe
                    ' An explicit Diretorio overrides the configured folder for every type.
                    If Diretorio = "" Then Diretorio = BuscarDiretorioImportacaoNotas("WCaminhoArqImpXMLNFe")
                    ChaveBuscada = "<chNFe>" & Chave
                Case TiposImportacao.CTe
                    If Diretorio = "" Then Diretorio = BuscarDiretorioImportacaoNotas("WCaminhoArqImpXMLCTe")
                    ChaveBuscada = "<chCTe>" & Chave
                Case TiposImportacao.NFSe
                    If Diretorio = "" Then Diretorio = BuscarDiretorioImportacaoNotas("WCaminhoArqImpXMLNFSe")
                    ' A 50-character NFS-e key is searched in the infNFSe Id attribute, for
                    ' example key K becomes <infNFSe Id="NFSK...; any other length is searched
                    ' inside <ChaveAcessoNfse>.
                    If Chave.Length = 50 Then
                        ChaveBuscada = "<infNFSe Id=""NFS" & Chave
                    Else
                        ChaveBuscada = "<ChaveAcessoNfse>" & Chave
                    End If
                Case Else
                    objDadosRetorno.Sucesso = False
                    objDadosRetorno.Mensagem = "Tipo da NF-e informada não existe."
                    Return objDadosRetorno
            End Select

            If IO.Directory.Exists(Diretorio) Then

                ' Every *.xml in the folder tree is read in full, and files are read in parallel
                ' up to one task per processor.
                Dim arquivos = IO.Directory.GetFiles(Diretorio, "*.xml", IO.SearchOption.AllDirectories)
                Dim arquivoXML_Retorno As String = ""

                Dim cts As New Threading.CancellationTokenSource
                Dim options As New System.Threading.Tasks.ParallelOptions
                Dim ListaErros As New System.Collections.Concurrent.ConcurrentBag(Of Exception)

                options.CancellationToken = cts.Token
                options.MaxDegreeOfParallelism = Environment.ProcessorCount

                System.Threading.Tasks.Parallel.ForEach(arquivos, options,
                    Sub(path)
                        Try
                            Dim ArquivoXMLTemp As String = IO.File.ReadAllText(path)

                            ' IndexOf with a String argument does a culture-sensitive ordinal-free
                            ' comparison, and any file containing the tag plus key is taken as the
                            ' match.
                            If ArquivoXMLTemp.IndexOf(ChaveBuscada) >= 0 Then
                                arquivoXML_Retorno = path
                            End If
                        Catch ex As Exception
                            ListaErros.Add(ex)
                        End Try
                    End Sub)

                ' Read errors are collected instead of stopping the loop; after all files are
                ' tried, their messages are joined into one ExceptionValidacaoUAU.
                If ListaErros.Count > 0 Then
                    Dim stbListaErros As New System.Text.StringBuilder
                    For Each ex In ListaErros.ToList
                        stbListaErros.AppendLine(ex.Message)
                    Next
                    Throw New ExceptionValidacaoUAU(stbListaErros.ToString)
                End If

                If arquivoXML_Retorno <> "" Then
                    ' The matched file is read again here, once for the UTF-8 check and once for
                    ' the returned text.
                    If FileEncoderXMLIsUTF8(IO.File.ReadAllText(arquivoXML_Retorno)) Then
                        objDadosRetorno.Sucesso = True
                        objDadosRetorno.Mensagem = IO.File.ReadAllText(arquivoXML_Retorno)
                    Else
                        objDadosRetorno.Sucesso = False
                        objDadosRetorno.Mensagem = "Arquivo inválido ou não é compatível com o formato UTF-8 aceito pelo sistema."
                    End If
                Else
                    objDadosRetorno.Sucesso = False
                    objDadosRetorno.Mensagem = "Não existe XML no diretório com essa chave NFe: " & Chave
                End If

                Return objDadosRetorno
            Else
                objDadosRetorno.Sucesso = False
                objDadosRetorno.Mensagem = "Diretório não encontrado."
                Return objDadosRetorno
            End If

        Catch ex As AggregateException
            Dim stbResultadoTags As New System.Text.StringBuilder
            ' Parallel.ForEach wraps errors in AggregateException; Flatten unwraps nested ones so
            ' each inner message and type name is listed on its own line.
            For Each exc In ex.Flatten.InnerExceptions
                stbResultadoTags.AppendLine(exc.Message & " - tipo - " & exc.GetType.Name)
            Next
            Throw New ExceptionValidacaoUAU(stbResultadoTags.ToString)
        Catch ex As UnauthorizedAccessException
            Dim stbMensagemError As New System.Text.StringBuilder
            'Tenta cortar a mensagem de erro deixando apenas o pedaço da que está com o caminho do diretório sem permissão de acesso
            Dim splitMensagem As String() = ex.Message.Split("'")

            If splitMensagem.Length > 1 Then 'Verifica se o split permitiu ser cortado na mensagem do pedaço com o caminho
                stbMensagemError.AppendFormat("O sistema não está conseguindo acessar o diretório: {0}", splitMensagem(1))
            Else
                stbMensagemError.AppendFormat("O sistema não esta conseguindo acessar algum diretório dentro do caminho: {0}", Diretorio)
            End If
            stbMensagemError.AppendLine("")
            stbMensagemError.AppendLine("")
            stbMensagemError.AppendLine("Por favor, entre em contato com administrador da rede ")
            stbMensagemError.AppendLine("para que ele possa verificar as suas permissões na pasta deste arquivo.")
            Throw New ExceptionValidacaoUAU(stbMensagemError.ToString)
        Catch ex As Exception
            ' This matches only when the inner message is exactly that Portuguese text; any other
            ' exception is rethrown unchanged, including the ExceptionValidacaoUAU raised above.
            If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message = "O caminho especificado, o nome do arquivo ou ambos são muito longos. O nome de arquivo totalmente qualificado deve ter menos de 260 caracteres e o nome do diretório menos de 248 caracteres." Then
                Throw New ExceptionValidacaoUAU("Existem pastas ou arquivos muito extensas dentro do diretório selecionado.")
            Else
                Throw
            End If
        End Try
    End Function

    Public Function BuscarChaveArquivo(ByVal PathArquivo As String, ByVal TagInicio As String, ByVal TagFinal As String) As String
        Try
            ' A missing file gives "" rather than an exception.
            If IO.File.Exists(PathArquivo) = False Then
                Return String.Empty
            End If

            Dim ArquivoXML As String = IO.File.ReadAllText(PathArquivo)

            ' The tags are used as regex patterns, not literal text, and Singleline lets the lazy
            ' group cross line breaks. For example, <chNFe> and </chNFe> on <chNFe>123</chNFe>
            ' give 123.
            Dim regex As New Regex(TagInicio & "(.*?)" & TagFinal, RegexOptions.Singleline)
            Dim macthes As MatchCollection = regex.Matches(ArquivoXML)

            If Not macthes Is Nothing Then
                ' Only the first match is used; the loop returns on its first pass.
                For Each chave As Match In macthes
                    Return chave.Value.Replace(TagInicio, "").Replace(TagFinal, "")
                Next
            End If
            Return String.Empty
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarCNPJCPFDestinatarioArquivoXML(ByVal arquivoXML As String, tipoArquivo As Integer) As String
        Try
            ' The codes 0, 1 and 2 match the NF-e, CT-e and NFS-e positions that
            ' ImportarArquivosXMLnaPastaPadrao passes in; any other code gives "".
            Select Case tipoArquivo
                Case 0 'NF-e
                    Return ExtrairCNPJCPF(arquivoXML, "dest")

                Case 1 'CT-e
                    Return ExtrairCNPJCPFCTe(arquivoXML)

                Case 2 'NF-Se
                    Return ExtrairCNPJCPF(arquivoXML, "dadostomador")

                Case Else
                    Return String.Empty
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExtrairValorEmHierarquiaNoXML(ByVal arquivoXML As String, tagRaiz As String, tagDesejada As String) As String
        ' The desired tag is searched lazily after the first "<tagRaiz>" written without
        ' attributes, and not past that element's closing tag. IgnoreCase lets
        ' "cnpj" match "<CNPJ>". When nothing matches, Groups(1) is empty and "" is returned.
        Dim expressao As String = "<{0}>(?:(?!<\/{0}>)[\s\S])*?\s*<{1}>(.*?)<\/{1}>"

        ' Tag names are put into the pattern unescaped. For example, <dest><CNPJ>123</CNPJ></dest>
        ' with dest and cnpj gives 123.
        Dim match As Match = Regex.Match(arquivoXML, String.Format(expressao, tagRaiz, tagDesejada), RegexOptions.IgnoreCase)

        Return match.Groups(1).Value.ToString.Trim()
    End Function

    Public Function ExisteValorEmHierarquiaNoXML(ByVal arquivoXML As String, tagRaiz As String, tagDesejada As String) As Boolean
        ' This is the same pattern as ExtrairValorEmHierarquiaNoXML without the value group, so it
        ' is true as soon as <tagDesejada> opens inside the first plain <tagRaiz>, even if its
        ' value is empty.
        Dim expressao As String = "<{0}>(?:(?!<\/{0}>)[\s\S])*?\s*<{1}>"

        Return Regex.IsMatch(arquivoXML, String.Format(expressao, tagRaiz, tagDesejada), RegexOptions.IgnoreCase)
    End Function

    Private Function ExtrairCNPJCPFCTe(ByVal arquivoXML As String) As String
        ' toma4 inside ide takes priority. Otherwise the code in toma3/toma picks the party: 0
        ' rem, 1 exped, 2 receb, 3 dest. For example, <toma>2</toma> returns the receb CNPJ/CPF.
        If ExisteValorEmHierarquiaNoXML(arquivoXML, "ide", "toma4") Then
            Return ExtrairCNPJCPF(arquivoXML, "toma4")
        ElseIf ExisteValorEmHierarquiaNoXML(arquivoXML, "ide", "toma3") Then
            Select Case ExtrairValorEmHierarquiaNoXML(arquivoXML, "toma3", "toma")
                Case "0"
                    Return ExtrairCNPJCPF(arquivoXML, "rem")
                Case "1"
                    Return ExtrairCNPJCPF(arquivoXML, "exped")
                Case "2"
                    Return ExtrairCNPJCPF(arquivoXML, "receb")
                Case "3"
                    Return ExtrairCNPJCPF(arquivoXML, "dest")
                ' A toma3 with a missing or unknown toma code gives "", while a CT-e with neither
                ' toma3 nor toma4 falls back to dest.
                Case Else
                    Return String.Empty
            End Select
        Else
            Return ExtrairCNPJCPF(arquivoXML, "dest")
        End If
    End Function

    Private Function ExtrairCNPJCPF(ByVal arquivoXML As String, tagRaiz As String) As String
        ' IIf evaluates both extractions. CNPJ wins whenever a cnpj tag is found inside the root,
        ' and otherwise cpf is returned, which may be "".
        Return IIf(ExisteValorEmHierarquiaNoXML(arquivoXML, tagRaiz, "cnpj"),
                   ExtrairValorEmHierarquiaNoXML(arquivoXML, tagRaiz, "cnpj"),
                   ExtrairValorEmHierarquiaNoXML(arquivoXML, tagRaiz, "cpf")
                   )
    End Function

    Public Function GetDiretorioArquivo(ByVal pathCompleto As String) As String
        ' For C:\a\b.xml these two helpers give C:\a and b.xml.
        Return IO.Path.GetDirectoryName(pathCompleto)
    End Function

    Public Function GetNomeArquivo(ByVal pathCompleto As String) As String
        Return IO.Path.GetFileName(pathCompleto)
    End Function

    Public Function BuscarTodosXMLDiretorio(ByVal Diretorio As String) As String
        Dim listadearquivos = ""
        Try

            If IO.Directory.Exists(Diretorio) Then
                Dim arquivos = IO.Directory.GetFiles(Diretorio, "*.xml", IO.SearchOption.AllDirectories)
                For i = 0 To arquivos.Length - 1
                    ' Each path is put before the earlier ones, so files a and b give b;a; and the
                    ' list is reversed with a trailing separator. A missing folder and an empty
                    ' folder both give "".
                    listadearquivos = arquivos(i) & ";" & listadearquivos
                Next
                Return listadearquivos
            Else
                Return ""
            End If
        Catch ex As UnauthorizedAccessException
            Dim stbMensagemError As New System.Text.StringBuilder
            'Tenta cortar a mensagem de erro deixando apenas o pedaço da que está com o caminho do diretório sem permissão de acesso
            Dim splitMensagem As String() = ex.Message.Split("'")

            If splitMensagem.Length > 1 Then 'Verifica se o split permitiu ser cortado na mensagem do pedaço com o caminho
                stbMensagemError.AppendFormat("O sistema não está conseguindo acessar o diretório: {0}", splitMensagem(1))
            Else
                stbMensagemError.AppendFormat("O sistema não esta conseguindo acessar algum diretório dentro do caminho: {0}", Diretorio)
            End If
            stbMensagemError.AppendLine("")
            stbMensagemError.AppendLine("")
            stbMensagemError.AppendLine("Por favor, entre em contato com administrador da rede ")
            stbMensagemError.AppendLine("para que ele possa verificar as suas permissões na pasta deste arquivo.")
            Throw New ExceptionValidacaoUAU(stbMensagemError.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExisteNotasFiscaisEntArquivosXML(ByVal TipoArquivo As TiposImportacao,
                                                   ByVal Chave As String) As Boolean
        Try
            ' The single type code is passed as a one-element list; the result is true when any
            ' stored record has that type and key.
            Dim ListaTipos As Integer() = {Integer.Parse(TipoArquivo)}
            Dim notas As List(Of INotasFiscaisEntArquivosXML) = (FabricaServicos.CriarInstanciaObjeto(Of IArquivoXMLNotaFiscal)()).ConsultarArquivoXmlNotaFiscalPorTipoEChave(ListaTipos, Chave).ToList
            Return notas.Count > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarArquivoXMLCompactado(ByVal tipoNF As TiposImportacao, ByVal chave As String) As String
        Dim objInterface = FabricaServicos.CriarInstanciaObjeto(Of IArquivoXMLNotaFiscal)()
        Dim NotasFiscaisEntArquivosXML As INotasFiscaisEntArquivosXML = Nothing
        Try
            ' Only the first stored record for the type and key is decompressed; when there is
            ' none, "" is returned and callers go on to search the folders.
            NotasFiscaisEntArquivosXML = objInterface.ConsultarArquivoXmlNotaFiscalPorTipoEChave(Integer.Parse(tipoNF), chave).FirstOrDefault
            If Not NotasFiscaisEntArquivosXML Is Nothing Then
                Return DescompactarArquivoXML(NotasFiscaisEntArquivosXML.ArquivoXML_nfe)
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CompactarArquivoXML(ByVal arquivoXML As String) As Byte()

        Dim UAUCompress = FabricaServicos.CriarInstanciaObjeto(Of IUAUCompressZipFiles)()
        ' The text is encoded as UTF-8 before compression, and DescompactarArquivoXML decodes
        ' UTF-8 after decompression, so the pair gives back the original string.
        Dim inputBytes = System.Text.Encoding.UTF8.GetBytes(arquivoXML)
        Try
            Return UAUCompress.GzCompressFile(inputBytes, "arquivoXMLCompactado.xml", ModoCompactacao.SelectMelhorCompressao).CompressedFileBytes
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function DescompactarArquivoXML(ByVal arquivoXMLCompact() As Byte) As String
        Dim UAUDesCompress = FabricaServicos.CriarInstanciaObjeto(Of IUAUCompressZipFiles)()
        Try
            Dim UAUFile = UAUDesCompress.GzDesCompressFile(arquivoXMLCompact, "arquivoXMLDescompactado.xml.gz")
            Return System.Text.Encoding.UTF8.GetString(UAUFile.UnzippedFileBytes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ImportarArquivosXMLnaPastaPadrao()
        Dim ArquivoXML() As Byte
        Dim DiretorioImportacao As String = ""
        Dim TagChaveInicio As String = ""
        Dim TagChaveFinal As String = ""
        Dim ChaveArquivo As String = ""
        Dim TipoImportacao As Integer = 0

        ' These four arrays are indexed in parallel by TipoImportacao: 0 NF-e, 1 CT-e, 2 NFS-e.
        ' The same index is also cast to TiposImportacao and passed as the CNPJ/CPF type code.
        Dim TipoImportacaoStr() As String = {"NF-e", "CT-e", "NFS-e"}
        Dim CaminhoTagPasta() As String = {"WCaminhoArqImpXMLNFe", "WCaminhoArqImpXMLCTe", "WCaminhoArqImpXMLNFSe"}
        Dim ChaveTag() As String = {"<chNFe>", "<chCTe>", "<ChaveAcessoNfse>"}
        Dim ChaveFechaTag() As String = {"</chNFe>", "</chCTe>", "</ChaveAcessoNfse>"}

        ' A single entity instance is refilled and inserted for every new file.
        Dim entidadeNotaFiscalEntArquivoXML As INotasFiscaisEntArquivosXML = FabricaServicos.CriarInstanciaObjeto(Of INotasFiscaisEntArquivosXML)()

        Dim interfaceNotaFiscalEntArquivoXML As IArquivoXMLNotaFiscal = FabricaServicos.CriarInstanciaObjeto(Of IArquivoXMLNotaFiscal)()

        Dim CNPJCPF As String
        Dim listaErrosChaveInvalida As New System.Text.StringBuilder


        Try

            For Each TAG In CaminhoTagPasta
                DiretorioImportacao = BuscarDiretorioImportacaoNotas(TAG)
                TagChaveInicio = ChaveTag(TipoImportacao)
                TagChaveFinal = ChaveFechaTag(TipoImportacao)

                Dim CaminhoVazio As Boolean = String.IsNullOrEmpty(DiretorioImportacao)

                If CaminhoVazio Then
                    ' The index must advance on this skip path as well, or the next folder would
                    ' be read with the previous type's tags.
                    TipoImportacao += 1
                    Continue For
                End If

                Dim existeDiretorio As Boolean = IO.Directory.Exists(DiretorioImportacao)
                If existeDiretorio Then
                    Dim Arquivos = IO.Directory.GetFiles(DiretorioImportacao, "*.xml", IO.SearchOption.AllDirectories)

                    Dim ArquivoXML_Retorno As String = ""

                    Dim totalRegistros As Integer = Arquivos.Length
                    Dim contRegistros As Integer = 0
                    ' The result is stored as an Integer, so 100 files gives a step of 5 (20
                    ' progress updates), while 10 files gives 0.5, which becomes 0 and is then
                    ' raised to 1 below so Mod never divides by zero.
                    Dim saltoProgress As Integer = totalRegistros / 20

                    UAUPrompt.SetMessage("Importando arquivos da " & TipoImportacaoStr(TipoImportacao), 0)

                    If saltoProgress = 0 Then saltoProgress = 1

                    For Each path In Arquivos
                        ArquivoXML_Retorno = IO.File.ReadAllText(path)
                        ChaveArquivo = BuscarChaveArquivoXML(ArquivoXML_Retorno, TagChaveInicio, TagChaveFinal)

                        If Not String.IsNullOrEmpty(ChaveArquivo) Then
                            ' Keys of the wrong length (44 for NF-e and CT-e, 40 or 50 for NFS-e)
                            ' are skipped without being reported.
                            Dim TamanhoValido As Boolean = TamanhoChaveValido(ChaveArquivo, CType(TipoImportacao, TiposImportacao))

                            If TamanhoValido Then

                                CNPJCPF = BuscarCNPJCPFDestinatarioArquivoXML(ArquivoXML_Retorno, TipoImportacao)

                                ' Any value that is not 11 or 14 characters long, including an
                                ' empty one, is reported; the rest of the file list is still
                                ' processed.
                                If CNPJCPF Is String.Empty OrElse (Not CNPJCPF.Length = 14 And Not CNPJCPF.Length = 11) Then
                                    listaErrosChaveInvalida.AppendLine(String.Format("Não foi possível inserir o documento fiscal com a chave: {0} da lista da {1}, pois o CNPJ/CPF do destinatário não foi encontrado ou é inválido. CNPJ e CPF devem possuir, respectivamente, 14 e 11 caracteres numéricos.",
                                                   ChaveArquivo, TipoImportacaoStr(TipoImportacao)))
                                Else

                                    ' A type and key already in the store are not inserted again,
                                    ' so running the import twice adds no duplicates.
                                    If Not ExisteNotasFiscaisEntArquivosXML(CType(TipoImportacao, TiposImportacao), ChaveArquivo) Then
                                        ArquivoXML = CompactarArquivoXML(ArquivoXML_Retorno)
                                        With entidadeNotaFiscalEntArquivoXML
                                            .TipoArquivo_nfe = TipoImportacao
                                            .Chave_nfe = ChaveArquivo
                                            .ArquivoXML_nfe = ArquivoXML
                                            .DataCad_nfe = DateTime.Now
                                            .CNPJDestinatario_nfe = CNPJCPF
                                            ' Status_nfe is 0 when no entry note with this key
                                            ' exists yet and 1 when one already exists.
                                            If ConsultarNotasFiscaisEntPorChaveXML(ChaveArquivo).DefaultView.EOF Then
                                                .Status_nfe = 0
                                            Else
                                                .Status_nfe = 1
                                            End If

                                        End With
                                        interfaceNotaFiscalEntArquivoXML.IncluirArquivoXmlNotaFiscal(entidadeNotaFiscalEntArquivoXML)
                                    End If
                                End If
                            End If
                        End If
                        contRegistros += 1
                        ' Progress is reported every saltoProgress files and always on the last
                        ' one, so the bar reaches 100 percent.
                        If contRegistros Mod saltoProgress = 0 Or contRegistros = totalRegistros Then
                            UAUPrompt.SetMessageProgress("Importando arquivos da " & TipoImportacaoStr(TipoImportacao), ((contRegistros / totalRegistros) * 100), 0)
                        End If
                    Next
                End If
                TipoImportacao += 1
            Next

            ' Invalid-recipient errors are raised only after every folder is done, so the valid
            ' files were already inserted when this exception is thrown.
            If listaErrosChaveInvalida.Length > 0 Then
                Throw New Exception(listaErrosChaveInvalida.ToString)
            End If

            UAUPrompt.SetMessageProgress(String.Empty, 0, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function TamanhoChaveValido(ByVal chaveNota As String, ByVal tipoNF As TiposImportacao) As Boolean
        Try
            Select Case tipoNF
                Case TiposImportacao.NFe, TiposImportacao.CTe
                    ' NF-e and CT-e keys must be 44 characters; NFS-e keys must be 40 or 50, the
                    ' two forms BuscarArquivoDiretorioChave searches for.
                    Return chaveNota.Length = 44

                Case TiposImportacao.NFSe
                    Return chaveNota.Length = 40 OrElse chaveNota.Length = 50

                Case Else
                    Return False
            End Select

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region


#Region "Dispose"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the flag is set and the disposing branch releases nothing, so later calls change
        ' nothing further.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

    Private Function NFValorBaseIPIProduto(ByVal dblValorLiq As Double,
                                           ByVal dblPorcBase As Double,
                                           Optional ByVal blnImportacao As Boolean = False) As Double
        Dim lngBaseIPI As Double

        Try

            ' In import mode the result is the percentage left after the base's share of the net
            ' value. For example, valorLiq 200 and porcBase 50 give 25, then 100 - 25 = 75.
            If blnImportacao Then
                lngBaseIPI = dblPorcBase * 100 / dblValorLiq
                NFValorBaseIPIProduto = ArredN(100 - lngBaseIPI, 2)
            Else
                ' Otherwise the net value is reduced by the percentage. For example, valorLiq 200
                ' and porcBase 10 give 200 * 0.9 = 180, which is passed to ArredN with 2.
                lngBaseIPI = dblPorcBase / 100
                NFValorBaseIPIProduto = ArredN(dblValorLiq * (1 - lngBaseIPI), 2)
            End If ' blnImportacao

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
