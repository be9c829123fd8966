' An hour-bank entry (004 GerBancoHoras) is built for the employee record it names: the name comes from
' that record's person on the stand-in.
<Collection("Banco")>
Public Class BancoHorasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub LancamentoTrazONomeDoFuncionarioDoRegistroInformado()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7500, 'ANA DO BANCO')")
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH) VALUES (7501, 7500, 7500, 'BH750', '7500')")

        Dim lancamento = New Talledex.UAU.Comp.GerBancoHoras().MontarFuncionarioBancoDeHoras(New Talledex.UAU.Comp.Folha.BancoHoras.EntidadeBancoDeHora With {
            .NumCapRH = 7501, .Empresa = 7500, .Obra = "BH750", .CodFuncionario = 7500, .MatriculaFuncionario = "7500", .MesFolha = "01/05/2024", .QuantidadeHoras = 2.5})

        Assert.Equal("ANA DO BANCO", lancamento.NomeFuncionario)
        Assert.Equal(7501, lancamento.NumCapRH)
    End Sub
End Class
