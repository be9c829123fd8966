Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ModeloVenda
    ''' <summary>
    ''' Attaches the FluentValidation validator that runs on this request.
    ''' </summary>
    <Validator(GetType(MontarModeloRenegociacoParametrosRequestValidation))>
    Public Class MontarModeloRenegociacaoRequest

        ''' <summary>
        ''' Required cannot fail on a value type, so an omitted number binds as 0 and passes.
        ''' </summary>
        <Required>
        Public Property codModeloVenda As Integer

        <Required>
        Public Property empresa As Integer

        ''' <summary>
        ''' Rejects obra when it is Nothing, empty or only whitespace.
        ''' </summary>
        <Required>
        Public Property obra As String

        <Required>
        Public Property numVenda As Long
        Public Property ValorRenegContrato As Double
        Public Property ValorRenegCustas As Double
        Public Property ValorRenegSeguroMIP As Double
        Public Property ValorRenegSeguroDFI As Double

    End Class
End Namespace
