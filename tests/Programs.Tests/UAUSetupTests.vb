''' <summary>
''' The setup tool's commands, each started as the README starts it (UAUSetup.exe with the command line,
''' in a folder of made-up files; paths relative, as the tool splits its line on "/").
''' </summary>
Public Class UAUSetupTests
    Private ReadOnly setup As String = Path.Combine(Saida("UAUSetup"), "UAUSetup.exe")

    Public Sub New()
        GarantirTela()
    End Sub

    Private Shared Function PastaComArquivos() As String
        Dim pasta = PastaTemporaria()
        Directory.CreateDirectory(Path.Combine(pasta, "orig"))
        Directory.CreateDirectory(Path.Combine(pasta, "dest"))
        File.WriteAllText(Path.Combine(pasta, "orig", "leia.txt"), "conteudo")
        ' The tool joins folder and file with "\": on Linux that names one file in the current folder.
        File.WriteAllText(Path.Combine(pasta, "orig\comp.ocx"), "ocx")
        Return pasta
    End Function

    <Fact>
    Public Sub COPIARQ_copia_os_arquivos_para_o_destino()
        Dim pasta = PastaComArquivos()
        File.WriteAllText(Path.Combine(pasta, "dest", "leia.txt"), "antigo")
        File.WriteAllText(Path.Combine(pasta, "orig", "comp.ocx"), "ocx")
        ' regsvr32 is given the copy under the "\" name.
        File.WriteAllText(Path.Combine(pasta, "dest\comp.ocx"), "ocx")
        Dim saidaTexto = Rodar(pasta, setup, "/COPIARQ /ID=0 /PO=orig /P=dest /Ffalta.txt /Fleia.txt /Fcomp.ocx:vb6", caminho:=Saida("UAUSetup"))
        ' A file missing in the origin is reported and the others are still copied; the file replaced is
        ' kept aside as a hidden backup, deleted at the end.
        Assert.Contains("ERRO: Erro na cópia do arquivo falta.txt", saidaTexto)
        Assert.Equal("conteudo", File.ReadAllText(Path.Combine(pasta, "dest", "leia.txt")))
        Assert.Empty(Directory.GetFiles(Path.Combine(pasta, "dest"), "olduaufiles*.old"))
        ' Only the .dll and .ocx files copied are then registered, with the flags their parameter gives.
        Assert.Contains("Registrando componente comp.ocx", saidaTexto)
        Assert.DoesNotContain("Registrando componente leia.txt", saidaTexto)
        ' Without /PO= it stops before copying; the error then waits in a message box, so the run is ended here.
        saidaTexto = Rodar(PastaComArquivos(), setup, "/COPIARQ /ID=0 /P=dest /Fleia.txt", ateEscrever:="(/PO=)!")
        Assert.Contains("ERRO: Erro na atualização dos módulos ou componentes", saidaTexto)
        Assert.Contains("Não foi encontrado o parâmetro com o caminho de Origem dos arquivos(/PO=)!", saidaTexto)
    End Sub

    <Fact>
    Public Sub COPIARQ_componente_que_o_regsvr32_nao_acha_e_um_erro()
        ' regsvr32 looks for the copy under the "\" name, where it is not: the registration fails and is reported.
        Dim pasta = PastaComArquivos()
        File.WriteAllText(Path.Combine(pasta, "orig", "comp.ocx"), "ocx")
        Dim saidaTexto = Rodar(pasta, setup, "/COPIARQ /ID=0 /PO=orig /P=dest /Fcomp.ocx:vb6", caminho:=Saida("UAUSetup"), ateEscrever:="Falha tentando registrar arquivo comp.ocx")
        Assert.Contains("ERRO: Erro na atualização dos módulos ou componentes", saidaTexto)
        Assert.Contains("Falha tentando registrar arquivo comp.ocx", saidaTexto)
    End Sub

    <Fact>
    Public Sub COPIARQ_SVC_no_meio_da_linha_registra_pelo_GerModulosSvc()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8731)
            Dim pasta = PastaComArquivos()
            File.WriteAllText(Path.Combine(pasta, "orig", "comp.ocx"), "ocx")
            Dim saidaTexto = Rodar(pasta, setup, "/COPIARQ /ID=0 /PO=orig /P=dest /SVC /Fcomp.ocx:vb6", caminho:=Saida("UAUSetup"))
            Assert.Contains("Iniciar registro dos arquivos pelo serviço UAUGerModulossvc", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub REGCOMP_registra_o_componente_VB6_pelo_regsvr32()
        ' ureg unregisters the component before any is registered; one regsvr32 cannot find is reported and the
        ' others are still registered (the error then waits in a message box, so the run is ended there).
        Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/REGCOMP /P=orig /Ffalta.ocx:vb6 /Fcomp.ocx:vb6:ureg", caminho:=Saida("UAUSetup"), ateEscrever:="stand-in: registered orig\comp.ocx")
        Assert.Contains("regsvr32 stand-in: unregistered orig\comp.ocx", saidaTexto)
        Assert.Contains("Erro no registro componente falta.ocx , erro 3", saidaTexto)
        Assert.Contains("regsvr32 stand-in: registered orig\comp.ocx", saidaTexto)
        Assert.True(saidaTexto.IndexOf("unregistered orig\comp.ocx") < saidaTexto.IndexOf("Registrando componente falta.ocx"))
    End Sub

    <Fact>
    Public Sub REGCOMP_SVC_registra_pelo_GerModulosSvc()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8731)
            Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/REGCOMP /SVC /P=orig /Fcomp.ocx:vb6")
            ' Only the service's own registration reports each component; /SVC skips the local one.
            Assert.Contains("Registrando componente comp.ocx", saidaTexto)
            ' The service looks for it from its own folder, where it is not: regsvr32's failure comes back as an error.
            Assert.Contains("ERRO: Erro ao registrar:  orig\comp.ocx", saidaTexto)
            ' With SETUP (anywhere on the line) the service registers only once the setup named is installed.
            saidaTexto = Rodar(PastaComArquivos(), setup, "/REGCOMP /SVC /SETUP /P=orig /Fcomp.ocx:vb6 /NSetupUAU /V1.0")
            Assert.Contains("Analisando se o setup UAU do computador é compatível...", saidaTexto)
            Assert.DoesNotContain("Registrando componente comp.ocx", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub REGCOMP_SVC_em_minusculas_registra_apesar_do_erro_do_setup()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8731)
            ' The service names its setup check by replacing "REGCOMP", which a line in lower case lacks: the check
            ' refuses the command, reports it, and the registration goes on.
            Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/regcomp /SVC /P=orig /Fcomp.ocx:vb6")
            Assert.Contains("Erro na Instalação do SETUP - UAU.", saidaTexto)
            Assert.Contains("Registrando componente comp.ocx", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub SETUPSP_pede_a_instalacao_ao_GerModulosSvc()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8734)
            Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/SETUPSP /PO=orig /P=dest /Asetup.exe /NSetupUAU /V1.0.0.0 /RF=4.8")
            Assert.Contains("Analisando se o setup UAU do computador é compatível...", saidaTexto)
            ' The service reads the folders from its own folder, where they don't exist: it reports a missing
            ' folder as one it cannot write to. It finds no .NET Framework release in the registry here, so the
            ' one RF asks for is reported missing, by the version RF gives.
            Assert.Contains("não tem permissão na pasta de origem: orig", saidaTexto)
            Assert.Contains("não tem permissão na pasta de destino: dest", saidaTexto)
            Assert.Contains("Não foi localizado o FrameWork na máquina local. Esperado = Framework.NET versão 4.8" & Environment.NewLine, saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub SETUPSP_falha_na_copia_do_setup_segue_para_a_instalacao()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8734)
            ' The setup stands only under the "\" name the version check reads: its copy to dest fails, is logged, and the setup is still asked of the service.
            Dim pasta = PastaComArquivos()
            File.WriteAllText(Path.Combine(pasta, "orig\setup.exe"), "setup")
            Dim saidaTexto = Rodar(pasta, setup, "/SETUPSP /PO=orig /P=dest /Asetup.exe /NSetupUAU /V1.0")
            Assert.Contains("Não foi possivel copiar o arquivo do SETUP do UAU será feito uma nova tentativa.", saidaTexto)
            Assert.Contains("Analisando se o setup UAU do computador é compatível...", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub SETUPSP_o_GerModulosSvc_acha_o_setup_do_destino_pela_versao_de_produto()
        ' The service reads the folders from its own folder. Its setup has a product version other than its file
        ' version (2.9.3+<commit> and 2.9.3, as the tests' own xunit.assert.dll): the service reads the setup's
        ' version and finds the file by that version, so it goes on to install it (here the setup fails to
        ' start) instead of reporting it missing.
        Dim servico = Saida("GerModulosSvc")
        Dim nome = "setup-" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(Path.Combine(servico, nome & "o"))
        Directory.CreateDirectory(Path.Combine(servico, nome & "d"))
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(Assert).Assembly.Location), "xunit.assert.dll"), Path.Combine(servico, nome & "d\setup.exe"))
        Try
            Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8734)
                Dim saidaTexto = Rodar(PastaTemporaria(), setup, "/SETUPSP /PO=" & nome & "o /P=" & nome & "d /Asetup.exe /N" & nome & " /V1.0")
                Assert.DoesNotContain("não existe o arquivo de instalação do setup", saidaTexto)
                Assert.Contains("Instalando o Setup UAU", saidaTexto)
            End Using
        Finally
            Directory.Delete(Path.Combine(servico, nome & "o"), True)
            Directory.Delete(Path.Combine(servico, nome & "d"), True)
            File.Delete(Path.Combine(servico, nome & "d\setup.exe"))
        End Try
    End Sub

    <Fact>
    Public Sub REGCOMPSETUPSP_registra_so_com_o_setup_instalado()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8734)
            Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/REGCOMPSETUPSP /P=orig /Fcomp.ocx:vb6 /Asetup.exe /NSetupUAU /V1.0")
            ' The setup is asked of the service first (its SETUPSP job).
            Assert.Contains("Analisando se o setup UAU do computador é compatível...", saidaTexto)
            Assert.Contains("Não foi possível registrar os componente. É necessário a instalação do SETUP UAU setup.exe", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub REGCOMPSETUPSP_SVC_registra_pelo_GerModulosSvc()
        Using New Servico("GerModulosSvc", "GerModulosSvc.exe", 8731)
            ' With no setup named (no /N) the setup counts as installed: the service gets the REGCOMP line and registers.
            Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/REGCOMPSETUPSP /SVC /P=orig /Fcomp.ocx:vb6")
            Assert.Contains("Registrando componente comp.ocx", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub UPDATEGERMODULOS_chega_ao_MonitorUAU()
        Using New Servico("MonitorUAU", "MonitorUAU.exe", 8736)
            Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/UPDATEGERMODULOS /PO=orig /Fleia.txt")
            Assert.Contains("Iniciando Atualização do UAUGerModulos", saidaTexto)
            ' The monitor answers; here it stops at the Windows service manager, which Mono lacks.
            Assert.Contains("ERRO: The server was unable to process the request", saidaTexto)
        End Using
    End Sub

    <Fact>
    Public Sub UPDATEINFOUAU_para_o_servico_InfoUau_e_volta_atras()
        Dim saidaTexto = Rodar(PastaComArquivos(), setup, "/UPDATEINFOUAU /PO=orig /P=dest /FInfoUau.uau")
        ' Stopping the InfoUAU service needs the Windows service manager, which Mono lacks: the tool rolls back.
        Assert.Contains("Erro na atualização do InfoUau, iniciando Rollback.", saidaTexto)
    End Sub
End Class
