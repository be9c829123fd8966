Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FolhaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A month's work movement of a registration the company has no employee for comes back with its reason, and nothing is written.</summary>
    <Fact>
    Public Sub MovimentacaoDeMatriculaInexistenteVoltaComOMotivo()
        api.Permitir("FLFICHAREG")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (7008, 'Folha Sete')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (7008, 'FO1', 'Sede')")

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarMovimentacaoMensalObra", "{""ListaMovimentacaoObra"":[{""CodEmpresaLotacao"":7008,""Matricula"":""7999""," &
            """CodigoRubrica"":1,""MesFolha"":""2024-05-01"",""CodEmpresaRateio"":7008,""CodObraRateio"":""FO1"",""Proporcao"":50}]}"))

        Assert.Equal({"7999 Funcionário não encontrado para empresa e matrícula informada"}, recusas.Select(Function(r) $"{r("Matricula")} {String.Join(";", r("Motivo"))}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MovFuncObra WHERE Empresa_MovFObra = 7008")))
    End Sub
End Class
