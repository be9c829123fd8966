Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class InsumosGeralTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A supply read by its code comes with its default unit in place of the unit of its own record.</summary>
    <Fact>
    Public Sub InsumoPorChaveVemComSuaUnidadePadrao()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I8100', 'Cimento 8100', 'U8100')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I8100', 'U8100', 0), ('I8100', 'U8101', 1)")

        Dim insumos = JArray.Parse(api.Postar("InsumosGeral/ConsultarInsumosGeralPorChave", "{""codigo"":""I8100"",""descricao"":""Cimento 8100"",""usuario"":""U8100""}")).Skip(1)
        Assert.Equal({"Cimento 8100 U8101"}, insumos.Select(Function(i) CStr(i("Descr_ins")) & " " & CStr(i("Unid_ins"))))
    End Sub

    ''' <summary>The supplies whose description holds the part asked come back, each with its default unit where it has one.</summary>
    <Fact>
    Public Sub InsumosPorParteDaDescricao()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I1205', 'Tijolo 12050 furado', 'W1205'), ('I1206', 'Tijolo 12050 macico', 'W1207'), ('I1207', 'Telha 12050', 'W1205')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I1205', 'W1205', 0), ('I1205', 'W1206', 1)")

        Dim insumos = JArray.Parse(api.Postar("InsumosGeral/ConsultarInsumosGeralPorDescricao", "{""Descricao"":""Tijolo 12050""}")).Skip(1)

        Assert.Equal({"I1205 W1206", "I1206 W1207"}, insumos.Select(Function(i) CStr(i("Cod_ins")) & " " & CStr(i("Unid_ins"))).OrderBy(Function(i) i))
    End Sub
End Class
