' Carries the filters for looking up records of this model; FluentValidation applies
' ConsultarFuncionarioRequestValidation, and only CodigoEmpresa is marked required.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Funcionario

    <Validator(GetType(ConsultarFuncionarioRequestValidation))>
    Public Class ConsultarFuncionarioRequest

        <Required>
        Public Property CodigoEmpresa As Short
        Public Property CodigoObra As String
        ''' <summary>
        ''' Nullable filters stay Nothing when omitted, so an unset value differs from an explicit
        ''' zero.
        ''' </summary>
        Public Property CodigoPessoa As Integer?
        Public Property CodigoFuncionario As Integer?
        Public Property Matricula As String
        Public Property Situacao As Situacao?

    End Class

End Namespace
