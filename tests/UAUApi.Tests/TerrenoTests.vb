<Collection("Api")>
Public Class TerrenoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new proposal for a piece of land is saved under the number after the land's last proposal.</summary>
    <Fact>
    Public Sub PropostaNovaRecebeONumeroSeguinteDoTerreno()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (8160, 'Ofertante 8160')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('T8160', 'Gleba 8160')")
        api.Executar("INSERT INTO OfertaTerreno (CodTerr_Of, Num_Of, CodOfertante_Of, Proposta_Of, TipoProposta_Of, ValorMetro_Of) VALUES ('T8160', 1, 8160, 'Primeira', 0, 100)")

        Dim numero = CInt(api.Postar("Terreno/GravarPropostaDoTerreno", "{""info_proposta"":{""codterr_of"":""T8160"",""num_of"":0,""codofertante_of"":8160," &
            """valormetro_of"":120,""proposta_of"":""Segunda 8160"",""aprovado_of"":0,""tipoproposta_of"":0,""valorproposta_of"":240000},""usuario_logado"":""""}"))

        Assert.Equal(2, numero)
        Assert.Equal("Segunda 8160", CStr(api.Executar("SELECT Proposta_Of FROM OfertaTerreno WHERE CodTerr_Of = 'T8160' AND Num_Of = 2")))
    End Sub
End Class
