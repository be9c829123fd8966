' Updates the web API folders of one or more IIS sites from an updater package and writes each
' step to the Windows event log. IniciarAtualizacao loads the parallel site arrays into a
' collection and checks that the UauWebSVC service and IIS exist. Then, for each site, it stops
' the application pool, backs up the folder, extracts the package in a temp subfolder, copies the
' result over the site, registers components and restarts the pool. The fields siteAtual and
' diretorioDestino track the site in progress, so the Catch block and RollbackAtualizacaoUauWeb
' can restore it from the bkp subfolder. The final message is stored in
' GerModulosSvc.resultadoAtualizacaoWS, which ObterResultadoAtualizacao returns.
Imports GER.UAU.GerModulos
Imports System.ServiceProcess
Imports System.ServiceModel
Imports System.Configuration.Install
Imports System.IO

Public Class AtualizarUauWeb
    Implements IAtualizarUauWeb

    ''' <summary>
    ''' Name passed to the service check; when no service by this name exists, the update stops
    ''' before any site is touched.
    ''' </summary>
    Const SERVICO_UAUWEB As String = "UauWebSVC"
    ''' <summary>
    ''' Package file name as it exists in the source folder; it is copied to temp under this name
    ''' and then renamed to UAUWEBATUALIZADOREXE so it can be run.
    ''' </summary>
    Const UAUWEBATUALIZADORUAU As String = "UauAPI.uau"
    Const UAUWEBATUALIZADOREXE As String = "UauAPI.exe"
    ''' <summary>
    ''' Batch file run from each site's bin folder after the new files are in place, and run again
    ''' during rollback.
    ''' </summary>
    Const REGCOMPWS As String = "regCompsWS.bat"

    ''' <summary>
    ''' Holds the last entry built by log; every call overwrites it.
    ''' </summary>
    Dim acaoDetalhe As AcaoDetalhes
    Dim sites As PortalUAU_WS = New PortalUAU_WS
    ''' <summary>
    ''' Sites to update, filled by PreencherColecaoSites; entries are appended and nothing in this
    ''' class removes them.
    ''' </summary>
    Dim colecao As ColecaoPortalUAU_WS = New ColecaoPortalUAU_WS
    ''' <summary>
    ''' Physical folder of the site in progress; the Catch block passes its current value to
    ''' RollbackAtualizacaoUauWeb.
    ''' </summary>
    Dim diretorioDestino As String = String.Empty
    ''' <summary>
    ''' Updater source folder for the site in progress, rebuilt from that site's Web.config on each
    ''' iteration.
    ''' </summary>
    Dim diretorioOrigem As String = String.Empty
    ''' <summary>
    ''' Copy of the site in progress; the Catch block and RollbackAtualizacaoUauWeb read its pool
    ''' and virtual directory from here, so it is refreshed at the top of each iteration.
    ''' </summary>
    Dim siteAtual As PortalUAU_WS = New PortalUAU_WS
    Dim servicos As Servicos = New Servicos
    Dim iis As IIS = New IIS
    Dim arquivos As ManipulacaoArquivos = New ManipulacaoArquivos

    ''' <summary>
    ''' Writes the entry to the Application event log under the source GerModulosSVC, registering
    ''' the source on first use. ErroOcorrido entries become Error events and every other type
    ''' becomes Information. Creating a source needs administrative rights, and any failure is
    ''' passed on to the caller.
    ''' </summary>
    Private Sub GravarLogEventos(Acao As AcaoDetalhes) Implements IAtualizarUauWeb.GravarLogEventos
        Try
            If Not System.Diagnostics.EventLog.SourceExists("GerModulosSVC") Then
                System.Diagnostics.EventLog.CreateEventSource("GerModulosSVC", "Application")
            End If

            If Acao.Tipo = TipoAcaoNoficada.ErroOcorrido Then
                System.Diagnostics.EventLog.WriteEntry("GerModulosSVC", Acao.Descricao, EventLogEntryType.Error)
            Else
                System.Diagnostics.EventLog.WriteEntry("GerModulosSVC", Acao.Descricao, EventLogEntryType.Information)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an AcaoDetalhes from the type and text and writes it through GravarLogEventos. Event
    ''' log exceptions reach the caller, so a logging failure inside IniciarAtualizacao ends up in
    ''' its Catch block.
    ''' </summary>
    Public Sub log(tipoNotificacao As TipoAcaoNoficada, mensagem As String)
        Try
            acaoDetalhe = New AcaoDetalhes(tipoNotificacao, mensagem)
            Me.GravarLogEventos(acaoDetalhe)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the message left in the shared GerModulosSvc.resultadoAtualizacaoWS by the last
    ''' completed update or rollback; the early String.Empty returns that happen without a rollback
    ''' do not set it.
    ''' </summary>
    Public Function ObterResultadoAtualizacao() As String Implements IAtualizarUauWeb.ObterResultadoAtualizacao
        Return GerModulosSvc.resultadoAtualizacaoWS
    End Function

    ''' <summary>
    ''' Controla a atualizaçãos das DLLs do UAU WEB , efetuando parada , backup , atualização e inicialização Pool de Applications
    ''' </summary>
    ''' <param name="dirFisico">Array de todas os diretórios físicos encontrados.</param>
    ''' <param name="dirVirtual">Array de todas os diretórios virtuais encontrados.</param>
    ''' <param name="versaoWs">Array de todas as versões dos sites encontrados.</param>
    ''' <param name="poolApp">Array de todos os Pool de Applications encontrados. </param>
    Public Function IniciarAtualizacao(dirFisico As String(),
                                       dirVirtual As String(),
                                       versaoWs As String(),
                                       poolApp As String()) As String Implements IAtualizarUauWeb.IniciarAtualizacao
        ' Each failed check or step logs an error and returns String.Empty. Only the failures
        ' after files reach the site folder (copying the extracted files, component registration)
        ' call RollbackAtualizacaoUauWeb first. Exceptions go to the Catch block, which restarts
        ' the pool and rolls back.
        Try

            '*********************************************************************************************
            'Declara variaveis
            '*********************************************************************************************
            Dim sitesAtualizados As String = String.Empty

            '*********************************************************************************************
            'Popular a coleção de sites que passarão pelo processo de atualização
            '*********************************************************************************************
            log(TipoAcaoNoficada.AcaoExecutada, "Setando os valores das APIs encontradas.")
            ' The four arrays are read as parallel lists: index i of each one describes the same
            ' site.
            If Not PreencherColecaoSites(dirFisico, dirVirtual, versaoWs, poolApp) Then
                log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu um erro ao verificar os valores dos sites.")
                Return String.Empty
            End If

            '*********************************************************************************************
            'Verifica se o serviço de atualização do UAU WEB existe
            '*********************************************************************************************
            log(TipoAcaoNoficada.AcaoExecutada, "Verificando se o serviço do UauWeb existe.")
            If Not servicos.VerificarServicoExiste(SERVICO_UAUWEB) Then
                log(TipoAcaoNoficada.ErroOcorrido, "O serviço UauWebSVC não existe.")
                Return String.Empty
            End If

            '*********************************************************************************************
            'Verifica se o IIS está instalado no servidor
            '*********************************************************************************************
            log(TipoAcaoNoficada.AcaoExecutada, "Verificando se o IIS está instalado.")
            If Not iis.IISInstalado() Then
                log(TipoAcaoNoficada.ErroOcorrido, "Não foi detectada uma instalação do IIS.")
                Return String.Empty
            End If

            '*********************************************************************************************
            'Executar processo de atualização para cada site encontrado
            '*********************************************************************************************
            log(TipoAcaoNoficada.AcaoExecutada, "Percorrendo a lista das APIs que serão atualizados.")
            ' Sites are processed one at a time in collection order; a failure on one site returns
            ' without touching the later sites, while earlier sites keep their update.
            For Each site As PortalUAU_WS In colecao.ObterArrayPortalUauWs()
                siteAtual.DirFisico = site.DirFisico
                siteAtual.DirVirtual = site.DirVirtual
                siteAtual.PoolApplicativo = site.PoolApplicativo
                siteAtual.VersaoWS = site.VersaoWS

                '*********************************************************************************************
                'Parar Pool de Applications no IIS
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Parando o Pool de Aplicativos " & site.PoolApplicativo & " do site " & site.DirVirtual & ".")
                ' The pool is stopped first so the site does not serve requests while its files
                ' are backed up and replaced.
                If Not iis.StopAppPool(site.PoolApplicativo) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao parar o pool de aplicativo " & site.PoolApplicativo & " ou o pool não existe para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Obter o diretorio de origem do arquivo de atualização
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Obtendo o caminho de origem do arquivo UauAPI.uau do site " & site.DirVirtual & ".")
                ' The source folder is this site's Web.config UauBDPath setting plus \Modulos; an
                ' empty result means the setting could not be read.
                Me.diretorioOrigem = Me.ObterCaminhoOrigemAtualizador(site.DirFisico)
                If (Me.diretorioOrigem = String.Empty) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível obter o diretório de origem para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Obter o diretorio de destino do arquivo de atualização
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Obtendo o caminho de destino do site " & site.DirVirtual & ".")
                ' The update is applied directly in the site's physical folder; temp and bkp are
                ' created as subfolders of it.
                diretorioDestino = site.DirFisico

                '*********************************************************************************************
                'Verificar e criar diretorio de temp para iniciar processo de atualização
                '*********************************************************************************************
                If Not Directory.Exists(diretorioDestino.TrimEnd("\"c) & "\temp\") Then
                    Directory.CreateDirectory(diretorioDestino.TrimEnd("\"c) & "\temp\")
                End If

                '*********************************************************************************************
                'Verificar e criar diretorio de bkp para iniciar processo de atualização
                '*********************************************************************************************
                If Not Directory.Exists(diretorioDestino.TrimEnd("\"c) & "\bkp\") Then
                    Directory.CreateDirectory(diretorioDestino.TrimEnd("\"c) & "\bkp\")
                End If

                '*********************************************************************************************
                'Remove os arquivos do diretório temp de uma atualização anterior, se houver algum
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Limpando do diretório temp do site " & site.DirVirtual & ".")
                ' Leftovers from an earlier run are removed so the extraction below starts empty;
                ' a failure here is only logged and the update continues.
                If Not Me.arquivos.RemoverArquivos(diretorioDestino.TrimEnd("\"c) & "\temp\") Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível excluir os arquivos da pasta " & diretorioDestino.TrimEnd("\"c) & "\temp\" & ", para o site " & site.DirVirtual & ".")
                End If

                '*********************************************************************************************
                'Copiar arquivo UauAPI.uau para o diretório temp
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Copiando o arquivo UauAPI.uau do site " & site.DirVirtual & ".")
                ' Only the package file is copied, selected by name; a failure returns without
                ' rollback because the site folder has not been changed yet.
                If Not Me.arquivos.CopiarArquivos(diretorioOrigem, diretorioDestino.TrimEnd("\"c) & "\temp\", UAUWEBATUALIZADORUAU) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível copiar o arquivo UauAPI.uau da pasta " & diretorioOrigem & " para a pasta " & diretorioDestino & ", para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Realizando backup para rollback do processo de atualização
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Realizando backup do site " & site.DirVirtual & ".")
                ' The previous backup is cleared first so bkp holds only the state taken now; this
                ' call's result is not checked, and the copy below decides whether the step fails.
                Me.arquivos.RemoverArquivos(diretorioDestino.TrimEnd("\"c) & "\bkp\")
                ' Called with no file name, unlike the package copy above; this backup is what
                ' RollbackAtualizacaoUauWeb later copies back over the site.
                If Not Me.arquivos.CopiarArquivos(diretorioDestino, diretorioDestino.TrimEnd("\"c) & "\bkp\", Nothing) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível realilzar o backup dos aquivos para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Renomeia o arquivo de atualização para extensão exe, afim de iniciar o processo de atualização
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Renomeando o arquivo UauAPI.uau do site " & site.DirVirtual & ".")
                ' The package arrives with the .uau extension and is renamed to .exe so
                ' ExecutarArquivo runs it as a program inside temp.
                If Not Me.arquivos.RenomearArquivo(diretorioDestino.TrimEnd("\"c) & "\temp\", UAUWEBATUALIZADORUAU, UAUWEBATUALIZADOREXE) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível renomear o arquivo UauAPI.uau para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Executa arquivo de atualização para obter arquivos para atualizar
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Extraindo os arquivos do atualizador do site " & site.DirVirtual & ".")
                ' Running the executable in temp extracts the updated files there; a failure
                ' returns before the site folder is modified.
                If Not Me.arquivos.ExecutarArquivo(diretorioDestino.TrimEnd("\"c) & "\temp\", UAUWEBATUALIZADOREXE, Nothing) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível extrair os arquivos do atualizador para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Copiar os arquivos atualizados para o diretório de origem do UAU Web
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Copiando os arquivos extraídos do atualizador do site " & site.DirVirtual & ".")
                ' This is the first step that writes into the site folder, so from here on a
                ' failure calls RollbackAtualizacaoUauWeb to restore the files from bkp.
                If Not Me.arquivos.CopiarArquivos(diretorioDestino.TrimEnd("\"c) & "\temp\", diretorioDestino, Nothing) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível copiar os arquivos extraidos do atualizador do site " & site.DirVirtual & ".")
                    Me.RollbackAtualizacaoUauWeb(diretorioDestino)
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Remove arquivos temporários do processo de extração de arquivos do atualizador
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Removendo os arquivos temporários do site " & site.DirVirtual & ".")
                ' Cleanup failures after a successful copy are only logged; the site still counts
                ' as updated.
                If Not Me.arquivos.RemoverArquivos(diretorioDestino.TrimEnd("\"c) & "\temp\") Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível remover os arquivos temporários para o site " & site.DirVirtual & ".")
                End If

                '*********************************************************************************************
                'Remove arquivo do atualizador do diretório de instalação
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Removendo o arquivo do atualizador da pasta do site " & site.DirVirtual & ".")
                ' Deletes UauAPI.exe from the root of the site folder, which is the destination of
                ' the copy from temp; a failure is only logged.
                If Not Me.arquivos.ExcluirArquivo(diretorioDestino.TrimEnd("\"c), UAUWEBATUALIZADOREXE) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível remover o arquivo do atualizador para o site " & site.DirVirtual & ".")
                End If

                '*********************************************************************************************
                'Rodar Arquivo RegComp para registrar componentes
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Registrando os componentes pra o site " & site.DirVirtual & ".")
                ' regCompsWS.bat is run from the site's bin folder to register the components just
                ' copied; if it fails, the site is restored from the bkp copy.
                If Not Me.arquivos.ExecutarArquivo(diretorioDestino.TrimEnd("\"c) & "\bin".TrimEnd("\"c), REGCOMPWS, Nothing) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Não foi possível registrar os componentes para o site " & site.DirVirtual & ".")
                    Me.RollbackAtualizacaoUauWeb(diretorioDestino)
                    Return String.Empty
                End If

                '*********************************************************************************************
                'Iniciar Pool de Applications no IIS
                '*********************************************************************************************
                log(TipoAcaoNoficada.AcaoExecutada, "Iniciando o Pool de Aplicativos " & site.PoolApplicativo & " do site " & site.DirVirtual & ".")
                ' The site counts as updated only after its pool starts again; a failure here
                ' returns String.Empty without rollback.
                If Not iis.StartAppPool(site.PoolApplicativo) Then
                    log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao iniciar o pool de aplicativo " & site.PoolApplicativo & " ou o pool não existe para o site " & site.DirVirtual & ".")
                    Return String.Empty
                End If

                log(TipoAcaoNoficada.AcaoExecutada, "Site " & site.DirVirtual & " atualizado com sucesso.")
                ' Builds a comma-separated list: sites /api1 and /api2 give "/api1,/api2,", and
                ' TrimEnd(",") below removes the final comma, giving "/api1,/api2". With no sites,
                ' the message lists nothing.
                sitesAtualizados += site.DirVirtual & ","

            Next

            '*********************************************************************************************
            'Retornar com a mensagem de sucesso
            '*********************************************************************************************
            log(TipoAcaoNoficada.AcaoExecutada, "As APIs dos sites " & sitesAtualizados.TrimEnd(",") & " foram atualizados com sucesso!")
            ' The same text is stored for ObterResultadoAtualizacao and returned to the caller.
            GerModulosSvc.resultadoAtualizacaoWS = "As APIs dos sites " & sitesAtualizados.TrimEnd(",") & " foram atualizados com sucesso!"
            Return "As APIs dos sites " & sitesAtualizados.TrimEnd(",") & " foram atualizados com sucesso!"

        Catch e As Exception

            '*********************************************************************************************
            'Inicia pool de applications parado na atualização - rollback
            '*********************************************************************************************
            If Not iis.StartAppPool(siteAtual.PoolApplicativo) Then
                log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao iniciar o pool de aplicativo " & siteAtual.PoolApplicativo & " ou o pool não existe para o site " & siteAtual.DirVirtual & ".")
            End If

            '*********************************************************************************************
            'Realizar rollback do processo de backup
            '*********************************************************************************************
            log(TipoAcaoNoficada.ErroOcorrido, "Erro na atualização do UauAPI, iniciando Rollback." & vbCrLf & e.Message.Trim)
            ' The pool of siteAtual is started just above, and RollbackAtualizacaoUauWeb then
            ' stops and starts it again around the restore. The returned text, unlike the early
            ' returns, is not empty and carries the exception message.
            Me.RollbackAtualizacaoUauWeb(diretorioDestino)
            Return "Ocorreu erro ao atualizar o UAUWeb Services." & e.Message
        End Try
    End Function

    ''' <summary>
    ''' Fills colecao from the arrays, using the length of dirFisico as the count and reading the
    ''' same index from the other three. A shorter array or a Nothing argument raises an exception
    ''' that is turned into False, and any sites added before it stay in the collection. Empty
    ''' arrays return True with nothing added, so the update loop runs zero times.
    ''' </summary>
    Private Function PreencherColecaoSites(dirFisico As String(),
                                           dirVirtual As String(),
                                           versaoWs As String(),
                                           poolApp As String()) As Boolean
        Try
            Dim sucesso As Boolean = True

            '*********************************************************************************************
            'Adicionar cada site na coleção para iniciar o processo de atualização
            '*********************************************************************************************
            For i As Integer = 0 To dirFisico.Count - 1
                sites = New PortalUAU_WS
                sites.DirFisico = dirFisico(i)
                sites.DirVirtual = dirVirtual(i)
                sites.VersaoWS = versaoWs(i)
                sites.PoolApplicativo = poolApp(i)
                Me.colecao.AdicionarPortalUauWs(sites)
            Next

            Return sucesso

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Efetua a leitura campo UAUBDPath do Web.config para saber qual o servidor que está o diretório de atualização do UAU Web.
    ''' </summary>
    ''' <param name="diretorioFisico">Caminho fisico do UAU Web.</param>
    ''' <returns>Retorna o caminho de origem do arquivo de atualização do Uau Web, contido na chave UAUBDPath no Web.config</returns>
    Private Function ObterCaminhoOrigemAtualizador(diretorioFisico As String) As String
        Try

            '*********************************************************************************************
            'Declara variaveis
            '*********************************************************************************************
            Dim diretorioOrigem As String = String.Empty

            Return Me.arquivos.LerChaveAppSettingWebConfig(diretorioFisico, "UauBDPath").TrimEnd("\"c) & "\Modulos"

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Restores the site from destino\bkp\: it stops the pool of siteAtual, copies the backup over
    ''' destino and reruns regCompsWS.bat from bin. Each step runs only if the previous one
    ''' succeeded, and the first failure is logged. The shared result message is then set to an
    ''' error text; if an exception occurs, the message says the previous installation could not be
    ''' recovered.
    ''' </summary>
    Private Sub RollbackAtualizacaoUauWeb(destino As String)
        Try
            Dim origem As String = destino.TrimEnd("\"c) & "\bkp\"
            Dim rollbackSucesso As Boolean = True

            rollbackSucesso = iis.StopAppPool(siteAtual.PoolApplicativo)
            If (rollbackSucesso) Then
                rollbackSucesso = Me.arquivos.CopiarArquivos(origem, destino, Nothing)
                If (rollbackSucesso) Then
                    rollbackSucesso = Me.arquivos.ExecutarArquivo(destino.TrimEnd("\"c) & "\bin".TrimEnd("\"c), REGCOMPWS, Nothing)
                    If (Not rollbackSucesso) Then
                        log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao registrar as dll's do site " & siteAtual.DirVirtual & " no processo de rollback.")
                    End If
                Else
                    log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao copiar os arquivos de backup para o site " & siteAtual.DirVirtual & " no processo de rollback.")
                End If
            Else
                log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao parar o pool de aplicativos do site " & siteAtual.DirVirtual & " no processo de rollback.")
            End If

            ' Runs even when stopping, copying or registration failed, so this method does not
            ' leave the pool stopped.
            rollbackSucesso = iis.StartAppPool(siteAtual.PoolApplicativo)
            If (Not rollbackSucesso) Then
                log(TipoAcaoNoficada.ErroOcorrido, "Ocorreu erro ao iniciar o pool de aplicativos do site " & siteAtual.DirVirtual & " no processo de rollback.")
            End If

            GerModulosSvc.resultadoAtualizacaoWS = "Ocorreu erro ao atualizar a UauAPI, verifique o log de eventos do Windows para mais detalhes."
        Catch ex As Exception
            GerModulosSvc.resultadoAtualizacaoWS = "Ocorreu erro ao atualizar a UauAPI. " & vbCrLf & "Não foi possível recuperar a instalação anterior do UauAPI. " &
                vbCrLf & " Verifique o log de eventos do Windows para mais detalhes ou o virtuau Atualização UauWeb."
        End Try
    End Sub

End Class
