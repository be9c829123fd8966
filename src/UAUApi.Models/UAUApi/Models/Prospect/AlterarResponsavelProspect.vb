' Request body checked two ways: by DataAnnotations attributes and by a FluentValidation validator
' class.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Prospect
''' <summary>
''' Binds this class to AlterarResponsavelRequestValidation, so the rules in that class also apply
''' to it.
''' </summary>
<Validator(GetType(AlterarResponsavelRequestValidation))>
Public Class AlterarResponsavelProspect
    <Required>
    Public Property novoResponsavel As Integer

    ''' <summary>
    ''' Unlike the other two properties, this one has no Required attribute.
    ''' </summary>
    Public Property codEmpresa As Integer

    <Required>
    Public Property numProspect As Integer
End Class
End Namespace
