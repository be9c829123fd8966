' Implements IContasReceberProxy by creating a fresh GerPessoas, GerConfiguracoesUAU or GerBoleto
' inside each call and passing its result back, so no state is kept between calls. Two methods
' turn configuration text into a Boolean by upper-casing it and comparing it with "SIM".
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Cobranca.Services.Interfaces.ContasReceber

Public Class ContasReceberProxy
    Implements IContasReceberProxy

    Public Function ConsultarListaTitularesProposta() As UAUrecordset Implements IContasReceberProxy.ConsultarListaTitularesProposta
        Dim ger As New GerPessoas
        ' Hands back the DefaultView of the manager's result, which is what the interface receives
        ' as its UAUrecordset.
        Return ger.ConsultarListaTitularesProposta().DefaultView
    End Function

    Public Function ConsultaConfigEmpresa(empresa As Short) As Boolean Implements IContasReceberProxy.ConsultaConfigEmpresa
        Dim configDesconto As New GerConfiguracoesUAU
        ' The comparison ignores letter case: "sim", "Sim" and "SIM" all give True, and any other
        ' text gives False.
        Return configDesconto.ConsultaConfigEmpresa(empresa, "wdescontomanualbolavulso").ToUpper = "SIM"
    End Function

    Public Function ConsultarConfigGerais() As Boolean Implements IContasReceberProxy.ConsultarConfigGerais
        Dim ger As New Comp.GerConfiguracoesUAU()
        ' Reads WAplicarValorTotalAlcada from the ConfGeral group, and the same "SIM" rule decides
        ' the result.
        Return ger.ConsultarConfigGerais("ConfGeral", "WAplicarValorTotalAlcada").ToUpper = "SIM"
    End Function

    Public Function ConsultarCaminhoPadraoArqRemessa() As String Implements IContasReceberProxy.ConsultarCaminhoPadraoArqRemessa
        Dim gerBoleto As New GerBoleto
        ' The remessa-file path the interface asks for is answered with GerBoleto's default path
        ' for avulso boletos.
        Return gerBoleto.ConsultarCaminhoPadraoBoletoAvulso()
    End Function

    Public Function ValidarCaminhoPadraoBoletoAvulso() As String Implements IContasReceberProxy.ValidarCaminhoPadraoBoletoAvulso
        Dim gerBoleto As New GerBoleto
        Return gerBoleto.ValidarCaminhoPadraoBoletoAvulso()
    End Function

End Class
