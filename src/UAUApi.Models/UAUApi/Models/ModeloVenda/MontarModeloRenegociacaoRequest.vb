Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ModeloVenda
    ''' <summary>
    ''' Attaches the FluentValidation validator that runs on this request.
    ''' </summary>
    <Validator(GetType(MontarModeloRenegociacoParametrosRequestValidation))>
    Partial Public Class MontarModeloRenegociacaoRequest


    End Class
End Namespace
