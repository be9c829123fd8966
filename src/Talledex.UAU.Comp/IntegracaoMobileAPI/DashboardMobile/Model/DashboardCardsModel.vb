' Shapes the dashboard payload: DashboardCardsModel holds one CardCaixaObraModel, which carries a
' decimal balance and a list of recent site-cash entries.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.DashboardMobile.Model

    <ComVisible(False)> _
    Public Class CardCaixaObraModel
        Public Property Saldo As Decimal
        Public Property UltimosLancamentos As List(Of CaixaDeObra.Model.CaixaObraModel)

    End Class

    <ComVisible(False)> _
    Public Class DashboardCardsModel

        Public Property CaixaObra As CardCaixaObraModel


    End Class

End Namespace
