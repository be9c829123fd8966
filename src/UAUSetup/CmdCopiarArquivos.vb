''' <summary>
''' Copies the files named in a slash-separated command string from a source folder to a destination
''' folder, then hands follow-up work to other executors. Executar parses the string with the
''' CmdExecutor helpers and the Extrair* methods, closes the calling module if its file is in the
''' list, and copies each file through CopiaForcadaArquivos, which first moves an existing copy
''' aside as a hidden olduaufiles*.old file. Copied .dll and .ocx files, each with the full
''' parameter that RetornaConfigArquivo finds for it, collect in caminho and are passed to
''' CmdExecutaSetupUAU and CmdRegistrarComp. Those executors' messages and errors are relayed
''' through this instance's events. At the end the .old files are deleted where possible and the
''' closed module is started again from the destination.
''' </summary>
Public Class CmdCopiarArquivos
    Inherits CmdExecutor
    ''' <summary>
    ''' Name prefix that CopiaForcadaArquivos gives to replaced files; Executar later deletes files
    ''' in the destination that match this prefix and end in .old.
    ''' </summary>
    Private Const PrefixoArquivosAntigos = "olduaufiles"
    Public Sub New(ByVal [params] As String)
        MyBase.New([params])
    End Sub

    Public Overrides Function Executar() As Boolean
        Dim Vetparams() As String
        Dim Caminhoorigem, CaminhoDestino As String
        Dim ArquivosCopias() As String
        Dim caminho As String = ""
        Dim NomeModuloAtualizando As String = ""
        Dim nomeModuloChamado As String
        Dim reiniciarModulo As Boolean = False
        Try
            ' Splitting on "/" puts whatever comes before the first slash in element 0 (empty for
            ' a string that starts with "/"), so the command word must be element 1. For example,
            ' "/COPIARQ /ID=3 /PO=D:\pkg /P=C:\app /Fmod.exe:1.0" gives "", "COPIARQ", "ID=3" and
            ' so on. A string with no slash makes Vetparams(1) throw, and the outer Catch reports
            ' that.
            Vetparams = Parametros.Split("/"c)
            Vetparams = Array.ConvertAll(Vetparams, Function(p) p.Trim)
            If Vetparams(1).Trim.ToUpper <> "COPIARQ" Then
                Throw New Exception("Comando na lista de parâmetros não compatível com essa classe.")
            End If

            'Adquire o nome do módulo que está chamando o módulo de atualização
            nomeModuloChamado = BuscaParametro(Vetparams, "ID=", True)
            'Busca o nome do arquivo do módulo que está chamando a atualização.
            NomeModuloAtualizando = GerModulos.GetFileName(CType(nomeModuloChamado, Integer))

            ' Getting here means ID= held an integer; an empty or non-numeric ID makes the CType
            ' conversion above throw into the outer Catch.
            OnExecutarAcao("Localizando caminhos de origem e destino dos arquivos")
            'Extrai o caminho de origem dos arquivos  e o caminho de destino
            Caminhoorigem = ExtrairCaminhoOrigem(Vetparams)
            ' ExtrairCaminhoDestino looks for the prefix "P=", which an item starting with "PO="
            ' never matches, so the two paths may appear in either order.
            CaminhoDestino = ExtrairCaminhoDestino(Vetparams)
            'Busca todos os parametros que tenha a informação F para saber quais são os arquivos a serem copiados.
            'Retira a versão, separando pelo (:).
            ArquivosCopias = ExtrairArquivos(Vetparams)
            OnExecutarAcao("Lista de arquivos a serem copiados.")
            'Copia os arquivos para o compurtador.
            For Each [file] In ArquivosCopias
                ' Each file has its own Try: a failed copy is reported by the Catch at the end of
                ' the loop and the loop goes on to the next file, so one bad file does not stop
                ' the rest.
                Try
                    OnExecutarAcao(String.Format("Comparando nome do arquivo( {0} ) com o módulo chamador({1})", [file], NomeModuloAtualizando))
                    ' Case-insensitive match against the calling module's file name. On a match
                    ' the running module is closed before its file is copied and is marked for
                    ' restart.
                    If String.Compare([file], NomeModuloAtualizando, True) = 0 Then
                        OnExecutarAcao(String.Format("Novo módulo encontrado, fechando módulo: {0} para atualização", NomeModuloAtualizando))
                        OnExecutarAcao(String.Format("Tentando fechar o módulo {0}", NomeModuloAtualizando))
                        ' Failure to close the process is ignored, and the copy is still
                        ' attempted.
                        Try
                            GerModulos.FecharProcesso(CInt(nomeModuloChamado))
                        Catch ex As Exception

                        End Try
                        reiniciarModulo = True
                    End If

                    Try
                        Me.CopiaForcadaArquivos(Caminhoorigem, [file], CaminhoDestino)
                        OnExecutarAcao(String.Format("Arquivo {0} copiado com sucesso.", [file]))
                    Catch ex As Exception
                        ' If the module's own file could not be copied, it is not restarted.
                        If String.Compare([file], NomeModuloAtualizando, True) = 0 Then
                            reiniciarModulo = False
                        End If
                        OnErroAtualizandoArquivo("Erro na cópia do arquivo " & [file])
                        ' Rethrown so the per-file Catch adds the permission hint; the .dll/.ocx
                        ' step below is skipped for this file, so only files that were copied get
                        ' queued.
                        Throw New Exception("Não foi possível atualizar o arquivo: " & [file] & "." + vbCrLf + ex.Message)
                    End Try

                    ' Only .dll and .ocx files are queued for registration. RetornaConfigArquivo
                    ' returns the first parameter that contains the name, usually the F entry
                    ' itself: for "comp.dll" and the parameter "Fcomp.dll:1.0", caminho gains "
                    ' /Fcomp.dll:1.0".
                    If [file].ToLower.EndsWith(".dll", True, Nothing) OrElse [file].ToLower.EndsWith(".ocx", True, Nothing) Then
                        caminho = caminho + " /" + RetornaConfigArquivo([file], Vetparams)
                    End If

                Catch ex As Exception
                    OnExecutarAcao("Erro na cópia do arquivo: " & [file] & vbCrLf & "Talvez você não tenha permissão para substituir(apagar) o arquivo antigo do computador." + vbCrLf + "Tente copiar o arquivo manualmente para seu computador ou entre em contato com o administrador da rede." + ex.Message)
                    OnErroAtualizandoArquivo("Erro na cópia do arquivo " & [file])
                End Try
            Next

            ' Built from the same parameter string only to read nomeArquivo, SETUPUAU and
            ' SETUPUAUVersao; the setup step runs only when nomeArquivo is non-empty.
            Dim setupUAU As New CmdExecutaSetupUAU(Me.Parametros)
            If Not String.IsNullOrEmpty(setupUAU.nomeArquivo) Then
                'Executar o setup UAU para que substitua alguma coisa..
                Dim paramsSetupUAU As String = ""
                ' The follow-up command uses the same slash-separated form: "/SETUPSP /PO=<origin>
                ' /P=<destination>", then the queued " /F..." entries, then the optional /A, /N
                ' and /V values.
                paramsSetupUAU = "/SETUPSP /PO=" + Caminhoorigem + " /P=" + CaminhoDestino + caminho
                If Not String.IsNullOrEmpty(setupUAU.nomeArquivo) Then
                    paramsSetupUAU = paramsSetupUAU + " /A" + setupUAU.nomeArquivo
                End If
                If Not String.IsNullOrEmpty(setupUAU.SETUPUAU) Then
                    paramsSetupUAU = paramsSetupUAU + " /N" + setupUAU.SETUPUAU
                End If
                If Not String.IsNullOrEmpty(setupUAU.SETUPUAUVersao) Then
                    paramsSetupUAU = paramsSetupUAU + " /V" + setupUAU.SETUPUAUVersao
                End If
                ' Array.IndexOf matches whole (trimmed) elements exactly and with case.
                If Not Array.IndexOf(Vetparams, "SVC") < 0 Then
                    paramsSetupUAU += " /SVC"
                End If
                If Not Array.IndexOf(Vetparams, "SETUP") < 0 Then
                    paramsSetupUAU += " /SETUP"
                End If
                Dim executaSetup As CmdExecutaSetupUAU = New CmdExecutaSetupUAU(paramsSetupUAU)
                ' The handlers point at this instance's raisers, so the child's messages and
                ' errors reach this command's listeners, and an error in the child also sets
                ' OcorreuErros here.
                AddHandler executaSetup.ExecutarAcao, AddressOf OnExecutarAcao
                AddHandler executaSetup.ErroAtualizandoArquivo, AddressOf OnErroAtualizandoArquivo
                ' The Boolean result is not checked; exceptions from the child go to the outer
                ' Catch.
                executaSetup.Executar()
            End If

            'agora verificando se tem algum componente pra registrar
            'ativeX, .dll, .ocx dentro do caminho copiado.
            If Not caminho = "" Then
                OnExecutarAcao(String.Format("Iniciando Registro dos arquivos "))
                Dim paramsRegistro As String = ""
                ' Same layout as the setup command, plus the TLB flag when it is present as a
                ' whole parameter.
                paramsRegistro = "/REGCOMP /PO=" + Caminhoorigem + " /P=" + CaminhoDestino + caminho
                If Not String.IsNullOrEmpty(setupUAU.nomeArquivo) Then
                    paramsRegistro = paramsRegistro + " /A" + setupUAU.nomeArquivo
                End If
                If Not String.IsNullOrEmpty(setupUAU.SETUPUAU) Then
                    paramsRegistro = paramsRegistro + " /N" + setupUAU.SETUPUAU
                End If
                If Not String.IsNullOrEmpty(setupUAU.SETUPUAUVersao) Then
                    paramsRegistro = paramsRegistro + " /V" + setupUAU.SETUPUAUVersao
                End If
                If Not Array.IndexOf(Vetparams, "SVC") < 0 Then
                    paramsRegistro += " /SVC"
                End If
                If Not Array.IndexOf(Vetparams, "TLB") < 0 Then
                    paramsRegistro += " /TLB"
                End If
                If Not Array.IndexOf(Vetparams, "SETUP") < 0 Then
                    paramsRegistro += " /SETUP"
                End If
                Dim registrarComp As CmdExecutor = New CmdRegistrarComp(paramsRegistro)
                AddHandler registrarComp.ExecutarAcao, AddressOf OnExecutarAcao
                AddHandler registrarComp.ErroAtualizandoArquivo, AddressOf OnErroAtualizandoArquivo
                registrarComp.Executar()
            End If

            'Exclusão do arquivos antigos.
            OnExecutarAcao(String.Format("Excluindo Arquivos antigos."))
            ' Deletes the hidden backups that CopiaForcadaArquivos left in this run and earlier
            ' ones, in the top level only. A backup still in use cannot be deleted; the error is
            ' ignored and the same pattern picks the file up on a later run.
            For Each arquivo In My.Computer.FileSystem.GetFiles(CaminhoDestino, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, PrefixoArquivosAntigos & "*.old")
                Try
                    My.Computer.FileSystem.DeleteFile(arquivo)
                Catch ex As Exception
                End Try
            Next

            If reiniciarModulo Then
                OnExecutarAcao(String.Format("Iniciando o módulo {0} ", NomeModuloAtualizando))
                ' Runs only if the module was closed above and its own copy did not fail.
                Shell(My.Computer.FileSystem.CombinePath(CaminhoDestino, NomeModuloAtualizando))
            End If

            ' Every completed run returns False. Callers learn of per-file failures from
            ' OcorreuErros and of fatal ones from the rethrown exception.
            Return False
        Catch ex As Exception
            ' Raising the error event before rethrowing means OcorreuErros is already set when the
            ' caller sees the exception.
            OnErroAtualizandoArquivo("Erro na atualização dos módulos ou componentes")
            OnExecutarAcao("Erro na cópia do arquivo" + ex.Message)
            Throw ex
        End Try
    End Function


    Public Function ExtrairCaminhoOrigem(ByVal VetPArams() As String) As String
        Dim CaminhoOrigem As String
        ' BuscaParametro already strips "PO=" and trims, so the value is just the path; an absent
        ' or empty value is an error.
        CaminhoOrigem = BuscaParametro(VetPArams, "PO=", True)
        If CaminhoOrigem = "" Then
            Throw New Exception("Não foi encontrado o parâmetro com o caminho de Origem dos arquivos(/PO=)!")
        End If
        CaminhoOrigem.Remove(0, 3)
        Return CaminhoOrigem
    End Function
    Public Function ExtrairCaminhoDestino(ByVal VetPArams() As String) As String
        Dim CaminhoDestino As String
        ' Same as the origin path: the value comes back without "P=", and an empty value throws.
        CaminhoDestino = BuscaParametro(VetPArams, "P=", True)
        If CaminhoDestino = "" Then
            Throw New Exception("Não foi encontrado o parâmetro com o caminho de destino dos arquivos(/P=)!")
        End If
        CaminhoDestino.Remove(0, 2)
        Return CaminhoDestino
    End Function
    Public Function ExtrairArquivos(ByVal VetPArams() As String) As String()
        Dim Vetparamsarquivos() As String
        ' Any trimmed parameter that starts with an uppercase F counts, with the F removed:
        ' "Fmod.exe:1.0" gives "mod.exe". With no match BuscaListaParametro returns Nothing and
        ' the For Each throws, which Executar's outer Catch reports.
        Vetparamsarquivos = BuscaListaParametro(VetPArams, "F", True)
        Dim ListaArquivos As New List(Of String)
        For Each Item In Vetparamsarquivos
            Dim vetAux() As String = Item.Split(":"c)
            ListaArquivos.Add(vetAux(0))

        Next
        Return ListaArquivos.ToArray
    End Function
    ''' <summary>
    ''' An existing destination file is handled before copying: read-only is cleared and the file is
    ''' renamed, with errors from either step ignored. CopyFile then overwrites whatever is still
    ''' there. With renomearArquivo False the existing file is simply overwritten.
    ''' </summary>
    Public Sub CopiaForcadaArquivos(ByVal strOrigem As String, ByVal Arquivo As String, ByVal strDestino As String, Optional ByVal renomearArquivo As Boolean = True)
        Dim arquivoOrigem, arquivoDestino As String
        arquivoOrigem = My.Computer.FileSystem.CombinePath(strOrigem, Arquivo)
        arquivoDestino = My.Computer.FileSystem.CombinePath(strDestino, Arquivo)
        Try
            OnExecutarAcao(String.Format("Iniciando cópia do arquivo arquivo : {0} , favor aguarde...", Arquivo))
            If My.Computer.FileSystem.FileExists(arquivoDestino) Then
                If My.Computer.FileSystem.GetFileInfo(arquivoDestino).IsReadOnly Then
                    Try
                        My.Computer.FileSystem.GetFileInfo(arquivoDestino).IsReadOnly = False
                    Catch ex As Exception
                    End Try
                End If
                Try
                    If renomearArquivo Then
                        Dim nomeNovo As String
                        ' RenameFile needs a bare name, hence the part after the last "\".
                        ' "sub\mod.exe" becomes "olduaufiles" + a dd-MM-yyyy-HHmmss timestamp +
                        ' "mod.exe.old", which matches the pattern Executar deletes.
                        nomeNovo = PrefixoArquivosAntigos & DateTime.Now.ToString("dd-MM-yyyy-HHmmss") & Arquivo.Substring(Arquivo.LastIndexOf("\") + 1) & ".old"
                        My.Computer.FileSystem.RenameFile(arquivoDestino, nomeNovo)
                        ' Setting Attributes to Hidden replaces any other attributes on the
                        ' backup.
                        My.Computer.FileSystem.GetFileInfo(My.Computer.FileSystem.CombinePath(strDestino, nomeNovo)).Attributes = IO.FileAttributes.Hidden
                    End If
                Catch ex As Exception

                End Try

            End If
            ' Overwrite is True, so if the rename failed the existing file is replaced in place;
            ' any exception goes to the caller.
            My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(strOrigem, Arquivo), My.Computer.FileSystem.CombinePath(strDestino, Arquivo), True)
            OnExecutarAcao(String.Format("Arquivo {0} copiado com sucesso.", Arquivo))

        Catch
            Throw
        End Try
    End Sub

    Public Function RetornaConfigArquivo(ByVal Arquivo As String, ByVal Parametros() As String) As String
        Try
            Dim Ret As String = String.Empty
            ' Case-sensitive substring search over all parameters in order. An earlier parameter
            ' that merely contains the name, such as a path, is returned instead of the F entry.
            ' Without a match the bare name is returned.
            For Each param As String In Parametros
                If Not param.IndexOf(Arquivo) = -1 Then Return param
            Next
            Return Arquivo
        Catch ex As Exception
            ' Any failure is replaced by a fixed message and the original exception is dropped.
            Throw New Exception("A configuração dos parametros para registro está incorreta ou é inválida.")
        End Try
    End Function
     
End Class
