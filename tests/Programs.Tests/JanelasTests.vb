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
        Dim bin = CopiarSaida("017_UAUWebConfigurador", Path.Combine(site, "bin"))
        Dim saida = Path.Combine(site, "bin\output.txt")
        Rodar(bin, Path.Combine(bin, "UAUWebConfigurador.exe"), "", ate:=Function() File.Exists(saida))
        Assert.True(File.Exists(saida))
    End Sub

    <Fact>
    Public Sub VelraVio_compila_os_componentes_pelo_MSBuild()
        Dim programa = CopiarSaida("023_VelraVio", Path.Combine(PastaTemporaria(), "VelraVio"))
        Dim config = File.ReadAllText(Path.Combine(programa, "Config.json")).Replace("""Componentes"": []",
            """Componentes"": [{""NomeComando"": ""Exemplo"", ""Tipo"": ""CSharp"", ""Projeto"": ""Exemplo.csproj"", ""Saida"": ""saida""}]")
        File.WriteAllText(Path.Combine(programa, "Config.json"), config)
        File.WriteAllText(Path.Combine(programa, "Exemplo.csproj"), "<Project />")
        Rodar(programa, Path.Combine(programa, "VelraVio.exe"), "/EXEC:ALL")
        Assert.Contains("Exemplo.csproj /p:Configuration=Release", File.ReadAllText(Path.Combine(programa, "logCompiler", "Exemplo_tmp.txt")))
    End Sub
End Class
