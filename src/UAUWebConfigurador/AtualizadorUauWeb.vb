' Finds the IIS applications whose installed API can be updated and hands them to the update
' service. ExecutarAtualizacaoUauWeb creates an instance and calls ObterListaSitesAtualizacao,
' which reads each virtual directory's installed version and package version and passes both to
' ValidarVersaoAtualizacao and CompararVersoes. Sites that qualify are added to the shared
' listaSites, and only problems are returned as results. Each site in listaSites is then checked
' through Servicos.VerificarGerModulos, and the sites that pass are sent as parallel arrays
' through WcfAtualizarUauWebClient. listaSites is emptied at the end of every run, whether it
' succeeds or throws.
Imports System.ServiceModel
Imports System.IO
Imports Talledex.UAU.Comp
Imports Dradevio.Utils
Imports UAUWeb_Configurador.PortalUauWebSite

''' <summary>
''' Scans every IIS application's virtual directories for installed APIs, keeps those whose version
''' is older than the package in the Modulos folder and that allow automatic updating, sends them to
''' the update service over net.tcp, and writes each outcome to the Windows event log.
''' </summary>
Public Class AtualizadorUauWeb
    Const DIRETORIO_VIRTUAL As String = "uauAPI"
    ''' <summary>
    ''' The file version of this file, in the site's bin folder, is taken as the installed API
    ''' version.
    ''' </summary>
    Const DLL_PORTALUAU_WS As String = "UAUApi.dll"
    ''' <summary>
    ''' The file version of this package, in the Modulos folder, is the version the site would be
    ''' updated to.
    ''' </summary>
    Const UAUWEBATUALIZADOR As String = "UauAPI.uau"
    Const GERMODULOS As String = "GerModulosUAU.exe"
    Const SERVICOGERMODULOS = "UAUGerModuloSvc"
    Const SERVICOMONITOR = "UAUMonitorsvc"
    Const DIRETORIO_ATUALIZACAO As String = "Atualizador"
    ''' <summary>
    ''' Replaced with a new object for every virtual directory scanned, so entries added to
    ''' listaSites never share an instance.
    ''' </summary>
    Public Shared portalUauSite As PortalUAU_WS
    ''' <summary>
    ''' Shared by every instance: filled by ObterListaSitesAtualizacao, then read and cleared by
    ''' ExecutarAtualizacaoUauWeb, so each run starts with an empty collection.
    ''' </summary>
    Public Shared listaSites As New ColecaoPortalUAU_WS
    Dim timeout As TimeSpan = TimeSpan.FromMilliseconds(10000)
    ''' <summary>
    ''' Reused by the logging helpers and the catch blocks to build the entry passed to
    ''' GravarLogEventos.
    ''' </summary>
    Dim acaoDetalhe As AcaoDetalhes
    Private servicos As New Servicos
    Private iis As New IIS
    Private arquivos As New ManipulacaoArquivos


    ''' <summary>
    ''' Grava Log de eventos no serviço do Windows.
    ''' </summary>
    ''' <param name="Acao"></param>
    ''' <remarks></remarks>
    Private Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)
        Try
            ' The source is registered under the Application log the first time it is needed, and
            ' every WriteEntry below depends on it.
            If Not EventLog.SourceExists("UauWebSVC") Then
                System.Diagnostics.EventLog.CreateEventSource(
                    "UauWebSVC", "Application")
            End If
            If Acao.Tipo = TipoAcaoNoficada.ErroOcorrido Then
                ' ValidarVersaoAtualizacao reports an already up-to-date site with Sucesso =
                ' False, so that message is matched by its text and written as a Warning rather
                ' than an Error.
                If Acao.Descricao.Contains("Não é necessário realizar a atualização do UauWeb.") Then
                    EventLog.WriteEntry("UauWebSVC", Acao.Descricao,
                  EventLogEntryType.Warning)
                Else
                    EventLog.WriteEntry("UauWebSVC", Acao.Descricao,
                       EventLogEntryType.Error)
                End If
            Else
                ' Every other type is written as Information, including the AcaoExecutada entries
                ' that the catch blocks create for failures.
                EventLog.WriteEntry("UauWebSVC", Acao.Descricao,
                    EventLogEntryType.Information)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica resultados de log que podem ser gravados.
    ''' </summary>
    ''' <param name="resultadoLista"></param>
    ''' <remarks></remarks>
    Private Sub VerificarLogEventos(ByVal resultadoLista As List(Of Talledex.UAU.Comp.ResultadoExecucao))
        For Each Resultado As Talledex.UAU.Comp.ResultadoExecucao In resultadoLista
            ' A failed result becomes an ErroOcorrido entry and a successful one becomes an
            ' AcaoExecutada entry, so GravarLogEventos can choose the entry type.
            If Resultado.Sucesso = False Then
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, Resultado.Mensagem)
                GravarLogEventos(acaoDetalhe)
            Else
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, Resultado.Mensagem)
                GravarLogEventos(acaoDetalhe)
            End If
        Next
    End Sub

    ''' <summary>
    ''' <para>Inicio do processo de atualização do portal Uauweb.</para>
    ''' <para>Serão realizadas as seguintes fases:</para>
    ''' <para>Pesquisar no Internet Information Services (IIS) os sites com Web Services.</para>
    ''' <para>Verificar os diretórios virtuais dos sites encontrados.</para>
    ''' <para>Verificar quais sites estão com o item "Iniciar atualização automática" como TRUE</para>
    ''' <para>Verificar a versão atual dos arquivos do diretório 'Modulos" dos Uau_web.</para>
    ''' <para>Para cada site válido, adicionar a uma lista de sites a serem atualizados.</para>
    ''' <para>Chamar a Dll do AtualizarWebConfigurador.dll para iniciar o processo de atualização.</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ExecutarAtualizacaoUauWeb() As List(Of Talledex.UAU.Comp.ResultadoExecucao)
        Try
            Dim resultadoLista As New List(Of Talledex.UAU.Comp.ResultadoExecucao)
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim resultadoteste As New Talledex.UAU.Comp.ResultadoExecucao
            Dim atualizadorWeb As New AtualizadorUauWeb
            Dim acaoDetalhe As New AcaoDetalhes
            Dim listaSitesValida As New ColecaoPortalUAU_WS
            Dim servicos As New Servicos

            ' Only failures are returned here, such as a missing package, a version mismatch or an
            ' up-to-date site; the qualifying sites go into the shared listaSites.
            resultadoLista = atualizadorWeb.ObterListaSitesAtualizacao
            atualizadorWeb.VerificarLogEventos(resultadoLista)

            ' When no site qualified, the messages from the first phase are returned, and they
            ' have already been logged.
            If listaSites.ObterQuantidadePortalUauWs = 0 Then
                Return resultadoLista
            End If

            ' The list is replaced, so the first-phase messages are not part of what this path
            ' returns.
            resultadoLista = New List(Of Talledex.UAU.Comp.ResultadoExecucao)

            'Verifica se gerModulos ja esta sendo executado em outro sistema
            For Each Site As PortalUAU_WS In listaSites.ObterArrayPortalUauWs
                ' The check runs against each site's bin\Atualizador folder, and only sites that
                ' pass it go on to the update.
                Dim resultadoServicos As Dradevio.Utils.ResultadoExecucao = servicos.VerificarGerModulos(Site.DirFisico & "\bin\Atualizador")
                resultado = New Talledex.UAU.Comp.ResultadoExecucao With {.Sucesso = resultadoServicos.Sucesso, .Mensagem = resultadoServicos.Mensagem}

                If resultado.Sucesso = True Then
                    listaSitesValida.AdicionarPortalUauWs(Site)
                End If
                ' Every check result, passed or failed, is kept so that it gets logged.
                resultadoLista.Add(resultado)
            Next

            atualizadorWeb.VerificarLogEventos(resultadoLista)

            resultadoLista = New List(Of Talledex.UAU.Comp.ResultadoExecucao)

            ' This call happens even when no site passed the check, and in that case the arrays
            ' sent are empty.
            resultadoteste = IniciarAtualizacaoUauWeb(listaSitesValida.ObterArrayPortalUauWs)

            ' On this path the caller receives just this single result from the update service.
            resultadoLista.Add(resultadoteste)

            listaSites.LimparColecaoPortalUauWs()
            Return resultadoLista
        Catch ex As Exception
            ' The collection is cleared here as well, so an exception does not leave stale sites
            ' for the next run.
            listaSites.LimparColecaoPortalUauWs()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Iniciar processo de atualização do portal Uauweb.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObterListaSitesAtualizacao() As List(Of Talledex.UAU.Comp.ResultadoExecucao)
        Try
            Dim serverManager As New Microsoft.Web.Administration.ServerManager
            Dim versaoWebService As String = String.Empty
            Dim versaoAtualizador As String = String.Empty
            Dim ApplicationPool As String = String.Empty
            Dim resultado As New List(Of Talledex.UAU.Comp.ResultadoExecucao)
            Dim resultadoEx As New Talledex.UAU.Comp.ResultadoExecucao
            Dim dirFisico As String = String.Empty
            Dim hostName As String = iis.ObterHostName

            ' An empty host name is recorded as a failure, but the scan still goes on.
            If hostName = String.Empty Then
                resultadoEx.Mensagem = "Ocorreu erro ao obter o HostName."
                resultadoEx.Sucesso = False
                resultado.Add(resultadoEx)
            End If

            ' Opens the IIS configuration of that host, and the Using block disposes it after all
            ' sites have been walked.
            Using serv As Microsoft.Web.Administration.ServerManager = Microsoft.Web.Administration.ServerManager.OpenRemote(hostName)

                ' Loop through the Sites...
                For Each site As Microsoft.Web.Administration.Site In serv.Sites

                    ' Loop through the Applications...
                    For Each app As Microsoft.Web.Administration.Application In serv.Sites(site.Name).Applications

                        ' Loop through the VirtualDirectories...
                        For Each virtualDir As Microsoft.Web.Administration.VirtualDirectory In app.VirtualDirectories
                            portalUauSite = New PortalUAU_WS

                            dirFisico = virtualDir.PhysicalPath

                            ' Only %SystemDrive% is expanded in the physical path; any other
                            ' environment variable is left as it is.
                            dirFisico = dirFisico.Replace("%SystemDrive%", Environment.GetEnvironmentVariable("SystemDrive"))
                            versaoWebService = ObterVersaoPortalUauWsInstalada(dirFisico)
                            ApplicationPool = app.ApplicationPoolName

                            ' A directory is considered only when a version could be read from its
                            ' API file in bin.
                            If versaoWebService <> String.Empty Then

                                versaoAtualizador = ObterVersaoPortalUauWsAtualizador(dirFisico)

                                If versaoAtualizador = String.Empty Then
                                    resultadoEx = New Talledex.UAU.Comp.ResultadoExecucao
                                    resultadoEx.Mensagem = "Não foi encontrado a pasta Módulos do site " & site.Name & "/" & app.Path.TrimStart("/") & " ou o arquivo UauAPI.uau não existe."
                                    resultadoEx.Sucesso = False
                                    resultado.Add(resultadoEx)
                                End If

                                resultadoEx = ValidarVersaoAtualizacao(versaoWebService, versaoAtualizador, site.Name, app.Path)

                                ' Only a site that is older than the package and on the same
                                ' database version gets past this point, and only if its
                                ' web.config allows automatic updating.
                                If resultadoEx.Sucesso = True Then
                                    If AtualizarAutomaticoUauWebWs(dirFisico) = True Then
                                        portalUauSite.DirFisico = dirFisico
                                        ' The leading slash is dropped, so "/uauapi" becomes
                                        ' "uauapi" and the root application "/" becomes "".
                                        portalUauSite.DirVirtual = app.Path.TrimStart("/")
                                        portalUauSite.VersaoWS = versaoWebService
                                        portalUauSite.PoolApplicativo = ApplicationPool
                                        listaSites.AdicionarPortalUauWs(portalUauSite)
                                    End If
                                Else
                                    ' Failures, including the up-to-date case, are returned so
                                    ' that the caller can log them.
                                    resultado.Add(resultadoEx)
                                End If
                            End If
                        Next
                    Next
                Next
            End Using
            Return resultado
        Catch ex As Exception
            ' Written as AcaoExecutada, so GravarLogEventos logs it as Information; the exception
            ' is then thrown again with the same prefix.
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Ocorreu erro ao obter a lista de sites a serem atualizados." & Chr(13) & Chr(10) &
                                           ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
            Throw New Exception("Ocorreu erro ao obter a lista de sites a serem atualizados." & Chr(13) & Chr(10) &
                                           ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Verificar se atualização é automática ou manual.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AtualizarAutomaticoUauWebWs(ByVal caminhoWebConfig As String) As Boolean
        Try
            Dim amostraBanco As Boolean = False
            Dim iniciarAtualizacaoAutomatica As String = String.Empty

            ' The physical directory is passed as the location of web.config. Only the exact value
            ' "Manual" turns off automatic updating; any other value returned, including an empty
            ' one, allows it.
            iniciarAtualizacaoAutomatica = arquivos.LerChaveAppSettingWebConfig(caminhoWebConfig, "AtualizacaoUauWebWs")
            If iniciarAtualizacaoAutomatica = "Manual" Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe atualização automática no portal Uauweb instalado.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObterVersaoPortalUauWsInstalada(ByVal diretorioFisico As String) As String
        Try
            Dim diretorioMoudlos As String = String.Empty
            Dim versaoPortalUAuWeb As String = String.Empty

            ' TrimEnd prevents a doubled separator, so "C:\sites\api\" becomes
            ' "C:\sites\api\bin\UAUApi.dll".
            diretorioMoudlos = diretorioFisico.TrimEnd("\") & "\bin\" & DLL_PORTALUAU_WS
            versaoPortalUAuWeb = arquivos.ObterVersaoArquivo(diretorioMoudlos)

            Return versaoPortalUAuWeb
        Catch ex As Exception
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Ocorreu erro ao obter a versão da API." & Chr(13) & Chr(10) &
                                           ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
            Throw New Exception("Ocorreu erro ao obter a versão das APIs." & Chr(13) & Chr(10) &
                                           ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Obter versão de instalação do atualizador na pasta modulos no diretório físico
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObterVersaoPortalUauWsAtualizador(ByVal diretorioFisico As String) As String
        Try
            Dim diretorioMoudlos As String = String.Empty
            Dim versaoAtualizadorUauWeb As String = String.Empty
            ' The UauBDPath setting in the site's web.config gives the base folder, so "D:\UAU\"
            ' becomes "D:\UAU\Modulos".
            diretorioMoudlos = arquivos.LerChaveAppSettingWebConfig(diretorioFisico, "UauBDPath").TrimEnd("\") & "\Modulos"

            If Not System.IO.Directory.Exists(diretorioMoudlos) Then
                ' A missing Modulos folder is reported to the caller as an empty version.
                Return String.Empty
            End If

            diretorioMoudlos = diretorioMoudlos.TrimEnd("\") & "\" & UAUWEBATUALIZADOR

            versaoAtualizadorUauWeb = arquivos.ObterVersaoArquivo(diretorioMoudlos)

            Return versaoAtualizadorUauWeb
        Catch ex As Exception
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Ocorreu erro ao obter a versão do atualizador." & Chr(13) & Chr(10) &
                                           ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
            Throw New Exception("Ocorreu erro ao obter a versão do atualizador." & Chr(13) & Chr(10) &
                                           ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fazer validação do Webservice e do atualizador com uau_Web.
    ''' </summary>
    ''' <param name="versaoInstalada"></param>
    ''' <param name="versaoAtualizador"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidarVersaoAtualizacao(ByVal versaoInstalada As String, ByVal versaoAtualizador As String, site As String, virtualPath As String) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim versaoWebService() As String = Nothing
            Dim versaoWebAtualizador() As String = Nothing
            Dim versaoWebServiceBanco As String = String.Empty
            Dim versaoWebAtualizadorBanco As String = String.Empty
            resultado.Sucesso = True

            ' Both versions are dotted strings, and each must have at least two parts for the
            ' database version check to run.
            versaoWebService = versaoInstalada.Split(".")
            versaoWebAtualizador = versaoAtualizador.Split(".")

            If versaoWebService.Count > 1 And versaoWebAtualizador.Count > 1 Then
                versaoWebServiceBanco = versaoWebService(0) & versaoWebService(1)
                versaoWebAtualizadorBanco = versaoWebAtualizador(0) & versaoWebAtualizador(1)
            Else
                resultado.Mensagem = "Não foi possível determinar a versão do banco de dados para o site" & site & "/" & virtualPath.TrimStart("/")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Sites on a different database version from the package are never updated.
            If versaoWebServiceBanco <> versaoWebAtualizadorBanco Then
                resultado.Mensagem = "Não foi possível atualizar o UauWeb porque as versões do banco de dados são diferentes para o site " & site & "/" & virtualPath.TrimStart("/")
                resultado.Sucesso = False
                Return resultado
            End If

            If CompararVersoes(versaoWebService, versaoWebAtualizador) >= 0 Then
                resultado.Mensagem = "Não é necessário realizar a atualização do UauWeb. A versão atual está atualizada para o site " & site & "/" & virtualPath.TrimStart("/")
                resultado.Sucesso = False
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Ocorreu erro na validação das versões do instalador e APIs do cliente." & Chr(13) & Chr(10) &
                                           ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
            Throw New Exception("Ocorreu erro na validação das versões do instalador e APIs do cliente." & Chr(13) & Chr(10) &
                                           ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Compares the parts numerically from left to right, so "4.10" is greater than "4.9". The
    ''' result is negative when the first version is older.
    ''' </summary>
    Private Function CompararVersoes(ByVal partesA() As String, ByVal partesB() As String) As Integer
        For i As Integer = 0 To Math.Max(partesA.Length, partesB.Length) - 1
            ' A part that is missing counts as 0, so "4.12" and "4.12.0" are equal. A part that is
            ' not numeric throws, and ValidarVersaoAtualizacao catches and logs it.
            Dim a As Long = If(i < partesA.Length, Convert.ToInt64(partesA(i)), 0L)
            Dim b As Long = If(i < partesB.Length, Convert.ToInt64(partesB(i)), 0L)
            If a <> b Then Return a.CompareTo(b)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Iniciar atualização do Portal UAU WS.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function IniciarAtualizacaoUauWeb(ByVal sites As PortalUAU_WS()) As Talledex.UAU.Comp.ResultadoExecucao
        ' Errors are returned in this object with Sucesso = False and are never thrown to the
        ' caller.
        Dim resultadoAcao As New Talledex.UAU.Comp.ResultadoExecucao

        Try
            resultadoAcao.Sucesso = True
            Dim dirFisico() As String = Nothing
            Dim dirVirtual() As String = Nothing
            Dim versaoWS() As String = Nothing
            Dim poolApp() As String = Nothing
            Dim count As Integer = 0
            ' All four arrays are sized to the number of sites, and the same index in each
            ' describes the same site.
            ReDim dirFisico(sites.Count - 1)
            ReDim dirVirtual(sites.Count - 1)
            ReDim versaoWS(sites.Count - 1)
            ReDim poolApp(sites.Count - 1)

            For Each portalWeb As PortalUAU_WS In sites
                dirFisico(count) = portalWeb.DirFisico
                dirVirtual(count) = portalWeb.DirVirtual
                versaoWS(count) = portalWeb.VersaoWS
                poolApp(count) = portalWeb.PoolApplicativo
                count += 1
            Next

            Dim wcfAtualizarUauWeb As New WcfAtualizarUauWebClient(dirFisico, dirVirtual, versaoWS, poolApp)
            ' The channel must be created before IniciarAtualizacao, because the proxy field stays
            ' Nothing until then.
            wcfAtualizarUauWeb.CriarCanalComunicacaoGerModuloSVC()

            ' The string returned by the service becomes the message, and Sucesso remains True
            ' whatever that string says.
            resultadoAcao.Mensagem = wcfAtualizarUauWeb.IniciarAtualizacao(dirFisico, dirVirtual, versaoWS, poolApp)
            Return resultadoAcao
        Catch ex As Exception
            ' Any failure, including an endpoint that cannot be reached, is turned into a failed
            ' result that carries the exception text.
            resultadoAcao.Sucesso = False
            resultadoAcao.Mensagem = ex.Message.ToString
            Return resultadoAcao
        End Try
    End Function

    ''' <summary>
    ''' Opens a new channel to the same endpoint and returns the service's update result text.
    ''' Unlike IniciarAtualizacaoUauWeb, it lets exceptions reach the caller.
    ''' </summary>
    Public Shared Function ExibirResultadoAtualizacaoInfoUau() As String
        Try
            Dim deucerto As String = String.Empty
            Dim wcfAtualizarUauWeb As New WcfAtualizarUauWebClient

            wcfAtualizarUauWeb.CriarCanalComunicacaoGerModuloSVC()
            deucerto = wcfAtualizarUauWeb.ObterResultadoAtualizacao
            Return deucerto
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
