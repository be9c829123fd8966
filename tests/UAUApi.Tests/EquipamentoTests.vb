<Collection("Api")>
Public Class EquipamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new vehicle or piece of equipment is saved with the fuel types it is given.</summary>
    <Fact>
    Public Sub EquipamentoNovoGravadoComSeusCombustiveis()
        api.Permitir("PTCADVEICEQUI")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb, AtInat_TComb) VALUES ('D2005', 'Diesel', 1)")
        Dim combustiveis = "[{\""CombEquipamento\"":[{\""Codigo_TComb\"":\""System.String\"",\""Descricao_TComb\"":\""System.String\""},{\""Codigo_TComb\"":\""D2005\"",\""Descricao_TComb\"":\""Diesel\""}]}]"

        Dim texto = api.Postar("Equipamento/GravarDadosEquipamento", "{""info_equipamento"":{""numpat_equ"":2005,""tipocontrole_equ"":true," &
            """usralt_equ"":"""",""placa_equ"":""ABC2005""},""datasettipo_combustivel_json"":""" & combustiveis & """}")

        Assert.Equal("""""", texto)
        Assert.Equal("ABC2005", api.Executar("SELECT Placa_Equ FROM Equipamento WHERE NumPat_Equ = 2005"))
        Assert.Equal("D2005", api.Executar("SELECT CodTComb_Cequ FROM CombEquipamento WHERE NumPatEqu_Cequ = 2005"))
    End Sub
End Class
