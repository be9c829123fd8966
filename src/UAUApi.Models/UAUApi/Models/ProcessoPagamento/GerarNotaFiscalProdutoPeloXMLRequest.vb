' Request body for generating a product invoice from an access key or XML content, tied to a
' company, obra, process and optional installment.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' Binds the type to its FluentValidation validator, so those rules run alongside the
    ''' DataAnnotations attributes below.
    ''' </summary>
    <Validator(GetType(GerarNotaFiscalProdutoPeloXMLValidation))>
    Public Class GerarNotaFiscalProdutoPeloXMLRequest

        Public Property ChaveNFe As String

        Public Property ArquivoXML As String

        ''' <summary>
        ''' Required cannot reject an absent Short, because a non-nullable value type defaults to 0
        ''' rather than Nothing.
        ''' </summary>
        <Required>
        Public Property Empresa As Short

        <Required>
        Public Property Obra As String

        <Required>
        Public Property Processo As Integer

        ''' <summary>
        ''' Nothing leaves the installment unspecified; a value names one installment.
        ''' </summary>
        Public Property Parcela As Nullable(Of Integer)

        ''' <summary>
        ''' The initializer runs on construction, so an omitted value stays True.
        ''' </summary>
        <Required>
        Public Property VincularADescontos As Boolean = True

    End Class
End Namespace
