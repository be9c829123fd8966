' Carries the parts of a charge amount behind IValor: Original together with Multa, Juros,
' Abatimento and Desconto, each read and written through its own private field. Nothing here sums
' them, relates one to another or rejects a negative value.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
''' <summary>
''' Amount breakdown of a charge. Original, Multa, Juros and Abatimento are Double. Desconto is a
''' Short, so it holds only whole numbers from -32768 to 32767.
''' </summary>
<ComClass()>
Public Class DTOValor
    Implements IValor

    Private _original As Double
    Public Property Original As Double Implements IValor.Original
        Get
            Return _original
        End Get
        Set(value As Double)
            _original = value
        End Set
    End Property

    Private _multa As Double
    Public Property Multa As Double Implements IValor.Multa
        Get
            Return _multa
        End Get
        Set(value As Double)
            _multa = value
        End Set
    End Property

    Private _juros As Double
    Public Property Juros As Double Implements IValor.Juros
        Get
            Return _juros
        End Get
        Set(value As Double)
            _juros = value
        End Set
    End Property

    Private _abatimento As Double
    Public Property Abatimento As Double Implements IValor.Abatimento
        Get
            Return _abatimento
        End Get
        Set(value As Double)
            _abatimento = value
        End Set
    End Property

    ''' <summary>
    ''' Desconto cannot hold cents: under Option Strict Off a Double such as 10.5 assigned here
    ''' rounds to even and is stored as 10, and a value above 32767 throws OverflowException.
    ''' </summary>
    Private _desconto As Short
    Public Property Desconto As Short Implements IValor.Desconto
        Get
            Return _desconto
        End Get
        Set(value As Short)
            _desconto = value
        End Set
    End Property
End Class
End Namespace
