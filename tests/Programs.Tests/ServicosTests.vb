Imports System.ServiceModel
Imports UAUWeb_Configurador

''' <summary>GerModulosSvc's update and copy services and UauWebSER's timed job, through the configurator's own client classes.</summary>
Public Class ServicosTests

    Shared Sub New()
        CarregarDoConfigurador()
    End Sub

    <Fact>
    Public Sub GerModulosSvc_AtualizarUauWeb_recebe_os_sites()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8733)
            Dim cliente As New WcfAtualizarUauWebClient()
            cliente.CriarCanalComunicacaoGerModuloSVC()
            ' Lists of sites of unequal lengths are refused before anything else: an empty answer.
            Assert.Equal("", cliente.IniciarAtualizacao({"site", "outro"}, {"api"}, {"1.0.0.1"}, {"pool"}))
            ' The service takes the sites, then asks the Windows service manager (which Mono lacks) whether UauWebSVC exists.
            Dim resposta = cliente.IniciarAtualizacao({"site"}, {"api"}, {"1.0.0.1"}, {"pool"})
            Assert.StartsWith("Ocorreu erro ao atualizar o UAUWeb Services.", resposta)
            Assert.StartsWith("Ocorreu erro ao atualizar a UauAPI", cliente.ObterResultadoAtualizacao())
        End Using
    End Sub

    <Fact>
    Public Sub GerModulosSvc_AtualizarUauWeb_guarda_cada_site_recebido()
        ' The service stops at the Windows service manager before it walks the sites: its list is read here.
        Dim tipo = Reflection.Assembly.LoadFrom(Path.Combine(Saida("GerModulosSvc"), "GerModulosSvc.exe")).GetType("AtualizarUauWeb", True)
        Dim atualizador = Activator.CreateInstance(tipo)
        Dim privado = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        tipo.GetMethod("PreencherColecaoSites", privado).Invoke(atualizador, {New String() {"d1", "d2"}, New String() {"api1", "api2"}, New String() {"1.0.0.1", "1.0.0.2"}, New String() {"pool1", "pool2"}})
        Dim sites = CType(tipo.GetField("colecao", privado).GetValue(atualizador).ObterArrayPortalUauWs(), Object())
        Assert.Equal({"api1", "api2"}, sites.Select(Function(s) CStr(s.DirVirtual)))
    End Sub

    <Fact>
    Public Sub GerModulosSvc_AtualizarUauWeb_rollback_so_copia_o_backup_com_o_pool_parado()
        ' The IIS stand-in has no pools, so the site's pool can't be stopped: the backup must not be copied back.
        Dim tipo = Reflection.Assembly.LoadFrom(Path.Combine(Saida("GerModulosSvc"), "GerModulosSvc.exe")).GetType("AtualizarUauWeb", True)
        ' On Linux the job's "site\bkp\" names one folder beside the site's.
        Dim destino = Path.Combine(PastaTemporaria(), "site")
        Directory.CreateDirectory(destino & "\bkp\")
        File.WriteAllText(Path.Combine(destino & "\bkp\", "a.dll"), "bkp")
        tipo.GetMethod("RollbackAtualizacaoUauWeb", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Activator.CreateInstance(tipo), {destino})
        Assert.False(File.Exists(Path.Combine(destino, "a.dll")))
    End Sub

    <Fact>
    Public Sub GerModulosSvc_AtualizarInfoUau_tenta_a_atualizacao()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8732)
            Dim canal As New DuplexChannelFactory(Of IAtualizarInfoUau)(New GerModulosCallBack(), New NetTcpBinding(SecurityMode.None),
                                                                          New EndpointAddress("net.tcp://localhost:8732/GerModulosSvc/AtualizarInfoUau"))
            Dim servico = canal.CreateChannel()
            ' No InfoUau stands in the service's folder: the service reports the failed copy back as a fault.
            Dim erro = Assert.Throws(Of FaultException(Of ExceptionDetail))(Function() servico.IniciarAtualizacao("/UPDATEINFOUAU /PO=orig /P=dest /FInfoUau.uau"))
            Assert.StartsWith("Não foi possível realizar a atualização.", erro.Message)
            Assert.StartsWith("Ocorreu erro ao atualizar o InfoUau.", servico.ObterResultadoAtualizacao())
            canal.Abort()
        End Using
    End Sub

    <Fact>
    Public Sub GerModulosSvc_RegUAUComp_copia_o_arquivo_para_a_pasta_do_servico()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8731)
            Dim canal As New DuplexChannelFactory(Of IRegUAUComp)(New GerModulosCallBack(), New NetTcpBinding(SecurityMode.None),
                                                                    New EndpointAddress("net.tcp://localhost:8731/GerModulosSvc/RegUAUComp"))
            Dim nome = "copia-" & Guid.NewGuid().ToString("N") & ".txt"
            Dim origem = Path.Combine(PastaTemporaria(), nome)
            File.WriteAllText(origem, "conteudo")
            canal.CreateChannel().CopiarArquivo(origem)
            canal.Abort()
            ' The service joins its folder and the name with "": on Linux that names one file beside the folder.
            Dim copia = Saida("GerModulosSvc") & "\" & nome
            Try
                Assert.Equal("conteudo", File.ReadAllText(copia))
            Finally
                File.Delete(copia)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GerModulosSvc_ExecutaSetupUAU_copia_o_setup_novo_para_o_destino()
        ' The service reads its folders from its own folder; the version check reads the setup under the "\" name.
        Dim servico = Saida("GerModulosSvc")
        Dim nome = "setup-" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(Path.Combine(servico, nome & "o"))
        Directory.CreateDirectory(Path.Combine(servico, nome & "d"))
        File.WriteAllText(Path.Combine(servico, nome & "o", "setup.exe"), "setup")
        File.WriteAllText(Path.Combine(servico, nome & "o\setup.exe"), "setup")
        Try
            Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8734)
                Dim canal As New DuplexChannelFactory(Of IExecutaSetupUAU)(New GerModulosCallBack(), New NetTcpBinding(SecurityMode.None),
                                                                             New EndpointAddress("net.tcp://localhost:8734/GerModulosSvc/ExecutaSetupUAU"))
                canal.CreateChannel().InstalarSetup("/SETUPSP /PO=" & nome & "o /P=" & nome & "d /Asetup.exe /NSetupUAU /V1.0")
                canal.Abort()
            End Using
            ' The destination has no setup yet, so the one of the origin is copied there.
            Assert.True(File.Exists(Path.Combine(servico, nome & "d", "setup.exe")))
        Finally
            Directory.Delete(Path.Combine(servico, nome & "o"), True)
            Directory.Delete(Path.Combine(servico, nome & "d"), True)
            File.Delete(Path.Combine(servico, nome & "o\setup.exe"))
        End Try
    End Sub

    <Fact>
    Public Sub UauWebSER_e_Configurador_procuram_as_APIs_a_atualizar_no_IIS()
        ' UauWeb_Ser's timer and the configurator's "update now" button run this job; the IIS stand-in has
        ' no sites, so nothing needs updating and the update service is not called.
        Dim resultados = CType(GetType(AtualizadorUauWeb).GetMethod("ExecutarAtualizacaoUauWeb").Invoke(Nothing, Nothing), IEnumerable)
        Assert.Empty(resultados)
    End Sub
End Class
