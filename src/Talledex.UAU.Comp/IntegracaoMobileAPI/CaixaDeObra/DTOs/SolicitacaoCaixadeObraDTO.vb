' Plain data holder for a company code, an obra code, a value and a quantity, not exposed to COM.
Namespace IntegracaoMobileAPI.CaixaDeObra.DTOs

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class SolicitacaoCaixadeObraDTO

        Public Property Empresa As Integer
        Public Property Obra As String

        Public Property Valor As Double
        Public Property Quantidade As Integer

    End Class

    End Namespace
