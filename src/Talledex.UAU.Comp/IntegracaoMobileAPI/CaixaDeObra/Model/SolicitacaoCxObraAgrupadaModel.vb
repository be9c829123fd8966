' Holds a company and a site, each by code and description, plus a Double value and an Int32
' quantity. Nothing here computes those totals.
Namespace IntegracaoMobileAPI.CaixaDeObra.Model
    <Runtime.InteropServices.ComVisible(False)>
    Public Class SolicitacaoCxObraAgrupadaModel
        Public Property codigoEmpresa As Integer
        Public Property descricaoEmpresa As String
        Public Property codigoObra As String
        Public Property descricaoObra As String
        Public Property valor As Double
        Public Property quantidade As Int32
    End Class
End Namespace
