' Request body for generating a service invoice from a supplier code, number, access key or XML
' content, tied to a company, obra, process and optional installment.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' Connects the type to its FluentValidation validator class.
    ''' </summary>
    <Validator(GetType(GerarNotaFiscalServicoPeloXMLRequestValidation))>
    Public Class GerarNotaFiscalServicoPeloXMLRequest

        ''' <summary>
        ''' An Integer is never Nothing, so Required alone accepts an unsent value as 0.
        ''' </summary>
        <Required>
        Public Property CodigoFornecedor As Integer

        Public Property Numero As String

        Public Property ChaveNFSe As String

        Public Property ArquivoXML As String

        <Required>
        Public Property Empresa As Short

        <Required>
        Public Property Obra As String

        <Required>
        Public Property Processo As Integer

        ''' <summary>
        ''' Nothing leaves the installment unspecified.
        ''' </summary>
        Public Property Parcela As Nullable(Of Integer)

        <Required>
        Public Property VincularADescontos As Boolean = True

    End Class
End Namespace
