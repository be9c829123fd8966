' Holds one name/value pair of extra text behind IInfoAdicional;
' DTOPixGenerico.AddInfoComplementar builds these through the two-argument constructor.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
<ComClass()>
Public Class InfoAdicional
    Implements IInfoAdicional

    Private _nome As String
    Public Property Nome As String Implements IInfoAdicional.Nome
        Get
            Return _nome
        End Get
        Set(value As String)
            _nome = value
        End Set
    End Property

    Private _valor As String
    Public Property Valor As String Implements IInfoAdicional.Valor
        Get
            Return _valor
        End Get
        Set(value As String)
            _valor = value
        End Set
    End Property


    ''' <summary>
    ''' Declaring the two-argument constructor removes the implicit default one, so this empty
    ''' constructor keeps the public no-argument constructor that ComClass creation needs.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(nome As String, valor As String)
        _nome = nome
        _valor = valor
    End Sub
End Class
End Namespace
