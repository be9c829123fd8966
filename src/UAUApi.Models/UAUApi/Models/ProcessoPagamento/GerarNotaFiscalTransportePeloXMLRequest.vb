' Request body for generating a transport document from a CT-e access key or XML content, tied to
' a company, obra, process and optional installment.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento

    ''' <summary>
    ''' Attaches the FluentValidation validator for this request.
    ''' </summary>
    <Validator(GetType(GerarNotaFiscalTransportePeloXMLValidation))>
    Public Class GerarNotaFiscalTransportePeloXMLRequest

        Public Property ChaveCTe As String

        Public Property ArquivoXML As String

        ''' <summary>
        ''' Required does not catch an absent Short, which reads as 0.
        ''' </summary>
        <Required>
        Public Property Empresa As Short

        <Required>
        Public Property Obra As String

        <Required>
        Public Property Processo As Integer

        ''' <summary>
        ''' Nothing means no specific installment.
        ''' </summary>
        Public Property Parcela As Nullable(Of Integer)

        <Required>
        Public Property VincularADescontos As Boolean = True

    End Class
End Namespace
