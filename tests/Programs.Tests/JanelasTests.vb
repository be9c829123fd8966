Imports System.Threading

''' <summary>The two WinForms programs, started from a copy of their output folder on an X display.</summary>
Public Class JanelasTests

    Public Sub New()
        GarantirTela()
    End Sub

    Private Shared Function CopiarSaida(parte As String, destino As String) As String
        Directory.CreateDirectory(destino)
        For Each arquivo In Directory.GetFiles(Saida(parte))
            File.Copy(arquivo, Path.Combine(destino, Path.GetFileName(arquivo)))
        Next
        Return destino
    End Function

    <Fact>
    Public Sub UAUWebConfigurador_abre_com_os_dados_do_site()
        ' The configurator sits in the bin folder of the API's site; on opening it creates output.txt beside
        ' itself (the "\" it joins with names one file in the site folder here) and reads the site's Web.config.
        Dim site = PastaTemporaria()
        Dim bin = CopiarSaida("UAUWebConfigurador", Path.Combine(site, "bin"))
        Dim saida = Path.Combine(site, "bin\output.txt")
        Rodar(bin, Path.Combine(bin, "UAUWebConfigurador.exe"), "", ate:=Function() File.Exists(saida))
        Assert.True(File.Exists(saida))
    End Sub

    <Fact>
    Public Sub VelraVio_compila_os_componentes_pelo_MSBuild()
        Dim programa = CopiarSaida("VelraVio", Path.Combine(PastaTemporaria(), "VelraVio"))
        Dim config = File.ReadAllText(Path.Combine(programa, "Config.json")).Replace("""Componentes"": []",
            """Componentes"": [{""NomeComando"": ""Exemplo"", ""Tipo"": ""CSharp"", ""Projeto"": ""Exemplo.csproj"", ""Saida"": ""saida""}]")
        File.WriteAllText(Path.Combine(programa, "Config.json"), config)
        File.WriteAllText(Path.Combine(programa, "Exemplo.csproj"), "<Project />")
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:ALL")
        Assert.Contains("Exemplo.csproj /p:Configuration=Release", File.ReadAllText(Path.Combine(programa, "logCompiler", "Exemplo_tmp.txt")))
    End Sub

    ''' <summary>
    ''' A copy of VelraVio with four components of its own in Config.json: a C# project, a C# project of fixed version,
    ''' a VB6 DLL and a VB6 module whose version constant stands in Versao.bas. The MSBuild and VB6 stand-ins build
    ''' nothing, so each build the program starts ends in an error, which it writes to LogErros.txt.
    ''' </summary>
    Private Shared Function VelraVioComComponentes() As String
        Dim programa = CopiarSaida("VelraVio", Path.Combine(PastaTemporaria(), "VelraVio"))
        Dim config = File.ReadAllText(Path.Combine(programa, "Config.json")).Replace("""NomeConstVersaoBeta"": """"", """NomeConstVersaoBeta"": ""VersaoBeta""").Replace("""Componentes"": []",
            """Componentes"": [{""NomeComando"": ""Exemplo"", ""Tipo"": ""CSharp"", ""Projeto"": ""Exemplo/Exemplo.csproj"", ""Saida"": ""Exemplo/saida.dll""}," &
            "{""NomeComando"": ""Fixo"", ""Tipo"": ""CSharp"", ""Projeto"": ""Fixo/Fixo.csproj"", ""Saida"": ""Fixo/saida.dll"", ""VersaoFixa"": ""3.0.0.0""}," &
            "{""NomeComando"": ""Comp6"", ""Tipo"": ""DLL"", ""Projeto"": ""Comp6/Comp6.vbp"", ""Saida"": ""Comp6/Comp6.dll""}," &
            "{""NomeComando"": ""Mod1"", ""Tipo"": ""Modulo"", ""Projeto"": ""Mod1/Mod1.vbp"", ""Saida"": ""Mod1/Mod1.exe"", ""Constante"": ""VersaoMod1""}]")
        File.WriteAllText(Path.Combine(programa, "Config.json"), config)
        For Each projeto In {"Exemplo", "Fixo"}
            Directory.CreateDirectory(Path.Combine(programa, projeto))
            File.WriteAllText(Path.Combine(programa, projeto, projeto & ".csproj"), "<Project />")
            ' The program joins the project's folder and "Properties\AssemblyInfo.cs": one file of that name here.
            File.WriteAllText(Path.Combine(programa, projeto, "Properties\AssemblyInfo.cs"),
                "[assembly: AssemblyVersion(""1.0.0.0"")]" & vbCrLf & "[assembly: AssemblyFileVersion(""1.0.0.0"")]" & vbCrLf)
        Next
        For Each projeto In {"Comp6", "Mod1"}
            Directory.CreateDirectory(Path.Combine(programa, projeto))
            File.WriteAllText(Path.Combine(programa, projeto, projeto & ".vbp"), "MajorVer=1" & vbCrLf & "MinorVer=0" & vbCrLf & "RevisionVer=5" & vbCrLf)
        Next
        File.WriteAllText(Path.Combine(programa, "Versao.bas"), "Public Const VersaoBeta As Boolean = False" & vbCrLf & "Public Const VersaoMod1 = ""1.0.5""" & vbCrLf)
        Return programa
    End Function

    <Fact>
    Public Sub VelraVio_EXEC_de_um_componente_com_VERSAO_e_DEBUG()
        Dim programa = VelraVioComComponentes()
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:Exemplo;VERSAO:2.3.4.5 /DEBUG")
        Assert.Contains("AssemblyFileVersion(""2.3.4.5"")", File.ReadAllText(Path.Combine(programa, "Exemplo", "Properties\AssemblyInfo.cs")))
        Assert.Contains("Exemplo.csproj /p:Configuration=Debug", File.ReadAllText(Path.Combine(programa, "logCompiler", "Exemplo_tmp.txt")))
        Assert.False(File.Exists(Path.Combine(programa, "logCompiler", "Fixo_tmp.txt")))
    End Sub

    ''' <summary>
    ''' The copy above with a reference program in Config.json (echo, with the parameters "ajuste": what it is given
    ''' goes to its build log), and the other changes given in pairs of old and new text.
    ''' </summary>
    Private Shared Function VelraVioComReferencias(ParamArray trocas() As String) As String
        Dim programa = VelraVioComComponentes()
        Dim config = Path.Combine(programa, "Config.json")
        Dim texto = File.ReadAllText(config).Replace("""ExecutarReferencias"": false", """ExecutarReferencias"": true").Replace("""ProgramaReferencias"": null",
            """ProgramaReferencias"": {""NomeComando"": ""Regs"", ""Tipo"": ""BAT"", ""Projeto"": ""/bin/echo"", ""Saida"": ""regs.txt"", ""Parametros"": ""ajuste""}")
        For i = 0 To trocas.Length - 1 Step 2
            texto = texto.Replace(trocas(i), trocas(i + 1))
        Next
        File.WriteAllText(config, texto)
        Return programa
    End Function

    <Fact>
    Public Sub VelraVio_REGS_e_EXEC_por_nome_seguidos_de_outra_opcao()
        Dim programa = VelraVioComReferencias()
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/REGS:S;1 /EXEC:fixo /DEBUG")
        ' REGS:S;1 runs the reference program in mode 1 first.
        Assert.Contains("/M;1;RELEASE;10;0", File.ReadAllText(Path.Combine(programa, "logCompiler", "Regs_tmp.txt")))
        ' The name is found in any case, among the fixed components too, which keep their version.
        Assert.Contains("AssemblyFileVersion(""3.0.0.0"")", File.ReadAllText(Path.Combine(programa, "Fixo", "Properties\AssemblyInfo.cs")))
        Assert.Contains("Fixo.csproj /p:Configuration=Debug", File.ReadAllText(Path.Combine(programa, "logCompiler", "Fixo_tmp.txt")))
        Assert.False(File.Exists(Path.Combine(programa, "logCompiler", "Exemplo_tmp.txt")))
    End Sub

    <Fact>
    Public Sub VelraVio_Config_tentativas_e_parametros_fixos_do_MSBuild()
        Dim programa = VelraVioComReferencias("""Tentativas"": 1", """Tentativas"": 2", """ParametrosfixoNET"": """"", """ParametrosfixoNET"": ""/m:1""")
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:Exemplo")
        ' MSBuild gets the fixed parameters; a failed build runs the reference program with its own parameters before the next attempt.
        Assert.Contains("Exemplo.csproj /p:Configuration=Release /m:1", File.ReadAllText(Path.Combine(programa, "logCompiler", "Exemplo_tmp.txt")))
        Assert.Contains("ajuste", File.ReadAllText(Path.Combine(programa, "logCompiler", "Regs_tmp.txt")))
        Assert.Contains("Ocorreu um erro ao compilar o Exemplo.", File.ReadAllText(Path.Combine(programa, "LogErros.txt")))
    End Sub

    <Fact>
    Public Sub VelraVio_erro_de_compilacao_leva_a_saida_inteira_do_MSBuild()
        ' The stand-in's output has no "(CoreCompile destino) ->" marker, so the error carries all of it.
        Dim programa = VelraVioComComponentes()
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:Exemplo")
        Assert.Contains("MSBuild stand-in: no MSBuild.exe is available here", File.ReadAllText(Path.Combine(programa, "LogErros.txt")))
    End Sub

    <Fact>
    Public Sub VelraVio_EXEC_NET_e_EXEC_FIX_separam_os_componentes_de_versao_fixa()
        Dim programa = VelraVioComComponentes()
        ' NET takes the next version of each .NET component whose version is not fixed.
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:NET")
        Assert.Contains("AssemblyFileVersion(""1.0.0.1"")", File.ReadAllText(Path.Combine(programa, "Exemplo", "Properties\AssemblyInfo.cs")))
        Assert.False(File.Exists(Path.Combine(programa, "logCompiler", "Fixo_tmp.txt")))
        ' FIX builds only those of fixed version, with the version Config.json fixes.
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:FIX")
        Assert.Contains("AssemblyFileVersion(""3.0.0.0"")", File.ReadAllText(Path.Combine(programa, "Fixo", "Properties\AssemblyInfo.cs")))
        Assert.Contains("Fixo.csproj /p:Configuration=Release", File.ReadAllText(Path.Combine(programa, "logCompiler", "Fixo_tmp.txt")))
    End Sub

    <Fact>
    Public Sub VelraVio_EXEC_VB6_da_a_proxima_versao_ao_componente_e_chama_o_VB6()
        Dim programa = VelraVioComComponentes()
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:VB6")
        Assert.Contains("RevisionVer=6", File.ReadAllText(Path.Combine(programa, "Comp6", "Comp6.vbp")))
        Assert.Contains("RevisionVer=5", File.ReadAllText(Path.Combine(programa, "Mod1", "Mod1.vbp")))
        ' The VB6 stand-in writes no build log, which the program reads as a failed build.
        Assert.Contains("Ocorreu um erro ao compilar o Comp6.", File.ReadAllText(Path.Combine(programa, "LogErros.txt")))
    End Sub

    <Fact>
    Public Sub VelraVio_EXEC_MOD_com_BETA_atualiza_o_Versao_bas()
        Dim programa = VelraVioComComponentes()
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:MOD /BETA")
        Assert.Contains("RevisionVer=6", File.ReadAllText(Path.Combine(programa, "Mod1", "Mod1.vbp")))
        Dim versao = File.ReadAllText(Path.Combine(programa, "Versao.bas"))
        Assert.Contains("Public Const VersaoBeta As Boolean = True", versao)
        Assert.Contains("Public Const VersaoMod1 = ""01.00.06""", versao)
        Assert.Contains("Ocorreu um erro ao compilar o Mod1.", File.ReadAllText(Path.Combine(programa, "LogErros.txt")))
    End Sub

    <Fact>
    Public Sub VelraVio_EXEC_MOD_atualiza_so_a_constante_de_nome_inteiro()
        ' A longer constant whose name starts with the module's (or the beta one's), listed first, keeps its value.
        Dim programa = VelraVioComComponentes()
        File.WriteAllText(Path.Combine(programa, "Versao.bas"), "Public Const VersaoBetaTeste As Boolean = False" & vbCrLf & "Public Const VersaoBeta As Boolean = False" & vbCrLf &
            "Public Const VersaoMod10 = ""9.9.9""" & vbCrLf & "Public Const VersaoMod1 = ""1.0.5""" & vbCrLf)
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:MOD /BETA")
        Dim versao = File.ReadAllText(Path.Combine(programa, "Versao.bas"))
        Assert.Contains("Public Const VersaoBetaTeste As Boolean = False", versao)
        Assert.Contains("Public Const VersaoBeta As Boolean = True", versao)
        Assert.Contains("Public Const VersaoMod10 = ""9.9.9""", versao)
        Assert.Contains("Public Const VersaoMod1 = ""01.00.06""", versao)
    End Sub

    <Fact>
    Public Sub VelraVio_interrogacao_mostra_a_legenda_e_nao_compila()
        Dim programa = VelraVioComComponentes()
        ' The legend goes to the output and to a message box, which the program waits on before it ends.
        Dim saidaTexto = Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/?", ateEscrever:="/EXEC:{nome componentes}")
        Assert.Contains("APRESENTAÇÃO DE USO POR LINHAS DE COMANDO", saidaTexto)
        Assert.False(Directory.Exists(Path.Combine(programa, "logCompiler")))
    End Sub

    <Fact>
    Public Sub VelraVio_linhas_removidas_do_modulo_voltam_ao_seu_lugar()
        ' A module's project file after a build that left out its second line (B), marked removed at number 2.
        Dim programa = Reflection.Assembly.LoadFrom(Path.Combine(Saida("VelraVio"), "VelraVio.exe"))
        Dim componente = Activator.CreateInstance(programa.GetType("VelraVio.Model.Componente"))
        componente.Tipo = "Modulo" : componente.Projeto = "falta.vbp" : componente.Saida = "falta.exe"
        componente.Removidas.Add(Activator.CreateInstance(programa.GetType("VelraVio.Model.ProjetosLinhas"), 2, "B"))
        Dim modulo = Activator.CreateInstance(programa.GetType("VelraVio.Controller.ComponenteControl"), 1, componente)
        modulo.ArquivoProjetoOriginal = {"A", "C", "D"}
        modulo.ArquivoModuloCarregar()
        Assert.Equal({"A", "B", "C", "D"}, CType(modulo.LinhasArquivo, IEnumerable).Cast(Of Object).Select(Function(l) CStr(l.Linha)))
    End Sub
End Class
