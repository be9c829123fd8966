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

    ''' <summary>All measure units come back, and those of one type alone when the type is asked.</summary>
    <Fact>
    Public Sub UnidadesTodasEPorTipo()
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, TipoUnidade_Un) VALUES ('V1201', 'Metro 12', 121), ('V1202', 'Hora 12', 122), ('V1203', 'Metro cubico 12', 121)")

        Dim todas = JArray.Parse(api.Postar("Unidade/ConsultarTodasUnidadesMedida", "{}"))(0)("Unidade").Skip(1)
        Dim doTipo = JArray.Parse(api.Postar("Unidade/ConsultarUnidadesPorTipoUnidade", "{""tipo_unidade"":121}"))(0)("Unidade").Skip(1)

        Assert.Equal({"V1201", "V1202", "V1203"}, todas.Select(Function(u) CStr(u("Cod_Un"))).Where(Function(u) u.StartsWith("V12")).OrderBy(Function(u) u))
        Assert.Equal({"V1201 Metro 12", "V1203 Metro cubico 12"}, doTipo.Select(Function(u) CStr(u("Cod_Un")) & " " & CStr(u("Descricao_Un"))).Where(Function(u) u.StartsWith("V12")).OrderBy(Function(u) u))
    End Sub

    ''' <summary>Units asked for a list of supplies without the supply column come once each, though two supplies share one.</summary>
    <Fact>
    Public Sub UnidadesDeVariosInsumosSemAColunaDoInsumo()
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U3120', 'Saco 31200'), ('U3121', 'Litro 31200')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I31200', 'U3120', 1), ('I31201', 'U3120', 1), ('I31201', 'U3121', 0)")

        Dim linhas = JArray.Parse(api.Postar("Unidade/ConsultarUnidadePorInsumo", "{""codigo_insumo"":""'I31200','I31201'"",""colunacodigo_insumo"":false}"))(0)("Unidade").Skip(1)
        Assert.Equal({"U3120", "U3121"}, linhas.Select(Function(l) CStr(l("Cod_Un"))).OrderBy(Function(u) u))
    End Sub
End Class
