' Signing in to the mobile app (043 Autenticador/AutenticarUsuarioMobile): the use it logs through 004 GerLogUsoSistema
' on the stand-in. The route stops here at its token, which this build cannot sign.
<Collection("Banco")>
Public Class AutenticadorTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    ''' <summary>A sign-in to the mobile app on a database with no registry key (a test one) is logged as use of a test database, not of a production one.</summary>
    <Fact>
    Public Sub UsoDoAplicativoNumBancoDeTesteNaoSeRegistraComoProducao()
        Call New Talledex.UAU.Comp.GerLogUsoSistema().InserirLogUsoMobile("U17510", "AutenticarUsuarioMobile", "Login do usuário")

        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM LogUsoSistema WHERE Usuario_lus = 'U17510' AND BancoTipoProducao_lus = 0")))
    End Sub

    ''' <summary>A login with no permission row for the program gets the "no value" flag, not an error.</summary>
    <Fact>
    Public Sub ListaPermissoesDeUsuarioSemPermissaoNaoLancaErro()
        Dim permissoes = New Talledex.UAU.Comp.GerPermissoes().ListaPermissoes("SEMPERM97", "GECLI")

        Assert.Equal({Talledex.UAU.Comp.EnumPermissaoUAU.SemValorAtribuido}, permissoes)
    End Sub
End Class
