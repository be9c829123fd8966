Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class UnidadeTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The units a supply is bought in are those linked to it, not another supply's.</summary>
    <Fact>
    Public Sub UnidadesSaoAsLigadasAoInsumo()
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U8030', 'Saco'), ('U8031', 'Tonelada'), ('U8032', 'Litro')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I8030', 'U8030', 1), ('I8030', 'U8031', 0), ('I8031', 'U8032', 1)")

        Dim linhas = JArray.Parse(api.Postar("Unidade/ConsultarUnidadePorInsumo", "{""codigo_insumo"":""I8030"",""colunacodigo_insumo"":true}"))(0)("Unidade").Skip(1)
        Assert.Equal({"I8030 U8030", "I8030 U8031"}, linhas.Select(Function(l) CStr(l("CodIns_UnIns")) & " " & CStr(l("Cod_Un"))).OrderBy(Function(u) u))
    End Sub
End Class
