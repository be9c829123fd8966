' The contract follow-up (043 AcompContratos, AcompanhamentosServicos) is refused once the contract's
' deadline and its grace days have passed: GerContratos of 004 on the stand-in.
<Collection("Banco")>
Public Class ContratosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub PrazoVencidoBloqueiaLancamentosSoDepoisDaCarencia()
        Dim fim As String = Date.Today.AddDays(-10).ToString("yyyy-MM-dd")
        _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, DtFim_cont, CarenciaBloqueioPrazo_cont) VALUES (1, 901, '{fim}', 5)")
        _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, DtFim_cont, CarenciaBloqueioPrazo_cont) VALUES (1, 902, '{fim}', 30)")
        _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, DtFim_cont, CarenciaBloqueioPrazo_cont) VALUES (1, 903, '{fim}', -1)")
        Using contratos As New Talledex.UAU.Comp.GerContratos
            Assert.True(contratos.BloquearLancamentosEmContratosComPrazosVencidos(1, 901).Sucesso)
            Assert.False(contratos.BloquearLancamentosEmContratosComPrazosVencidos(1, 902).Sucesso)
            Assert.False(contratos.BloquearLancamentosEmContratosComPrazosVencidos(1, 903).Sucesso)
        End Using
    End Sub
End Class
