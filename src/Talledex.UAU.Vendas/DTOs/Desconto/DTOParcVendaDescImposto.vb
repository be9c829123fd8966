' Holds a grouping key and number, the fields identifying one sale instalment, and three Double
' amounts for that instalment, for .NET callers and, through ComClass, COM clients. Properties
' pass values straight to their fields with one exception: Empresa is exposed as Int32 but stored
' as Int16, so the setter narrows it. Dispose holds no resources and only sets a flag that the
' rest of the class ignores.
Imports System.Runtime.InteropServices

Namespace DTOs.Desconto

<Microsoft.VisualBasic.ComClass()> _
Public Class DTOParcVendaDescImposto
    Implements IDisposable

    Private _ChaveAgrupamento As String
    Private _NumAgrupamento As Integer
    Private _Empresa As Int16
    Private _Obra As String
    Private _NumVend As Integer
    Private _NumParc As Integer
    Private _TipoParc As String
    Private _NumParcGeral As Integer
    Private _Pessoa As Integer
    Private _NumServico As Integer
    ''' <summary>
    ''' Amounts are Double, so sums carry binary rounding error: 0.1 + 0.2 gives
    ''' 0.30000000000000004. Round results or compare them with a tolerance.
    ''' </summary>
    Private _ValorParcela As Double
    Private _ValorBaseCalculo As Double
    Private _ValorParcelaSemImposto As Double


#Region "PROPRIEDADES"

    Property ChaveAgrupamento() As String
        Get
            Return _ChaveAgrupamento
        End Get
        Set(ByVal Value As String)
            _ChaveAgrupamento = Value
        End Set
    End Property

    Property NumAgrupamento() As Integer
        Get
            Return _NumAgrupamento
        End Get
        Set(ByVal Value As Integer)
            _NumAgrupamento = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in an Int16 field, so only -32768 to 32767 round-trip. With Visual Basic's default
    ''' overflow checking, a value such as 40000 makes the setter throw OverflowException.
    ''' </summary>
    Property Empresa() As Int32

        Get
            Return _Empresa
        End Get
        Set(ByVal Value As Int32)
            _Empresa = Value
        End Set

    End Property

    Property Obra() As String

        Get
            Return _Obra
        End Get
        Set(ByVal Value As String)
            _Obra = Value
        End Set

    End Property

    Property NumVend() As Int32

        Get
            Return _NumVend
        End Get
        Set(ByVal Value As Int32)
            _NumVend = Value
        End Set

    End Property

    Property NumParc() As Int32

        Get
            Return _NumParc
        End Get
        Set(ByVal Value As Int32)
            _NumParc = Value
        End Set

    End Property

    Property TipoParc() As String

        Get
            Return _TipoParc
        End Get
        Set(ByVal Value As String)
            _TipoParc = Value
        End Set

    End Property

    Property NumParcGeral() As Int32

        Get
            Return _NumParcGeral
        End Get
        Set(ByVal Value As Int32)
            _NumParcGeral = Value
        End Set

    End Property

    Property Pessoa() As Int32

        Get
            Return _Pessoa
        End Get
        Set(ByVal Value As Int32)
            _Pessoa = Value
        End Set

    End Property

    Property NumServico() As Int32

        Get
            Return _NumServico
        End Get
        Set(ByVal Value As Int32)
            _NumServico = Value
        End Set

    End Property

    Property ValorParcela() As Double

        Get
            Return _ValorParcela
        End Get
        Set(ByVal Value As Double)
            _ValorParcela = Value
        End Set

    End Property

    Property ValorBaseCalculo() As Double

        Get
            Return _ValorBaseCalculo
        End Get
        Set(ByVal Value As Double)
            _ValorBaseCalculo = Value
        End Set

    End Property

    Property ValorParcelaSemImposto() As Double

        Get
            Return _ValorParcelaSemImposto
        End Get
        Set(ByVal Value As Double)
            _ValorParcelaSemImposto = Value
        End Set

    End Property

#End Region

#Region "IDisposable Support"

    'Detecta chamadas redundantes 
    Private disposedValue As Boolean

    ''' <summary>
    ''' No resources are held; every call ends with the flag set to True, and a repeated call does
    ''' nothing more.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Explicit disposal; properties stay readable and writable afterwards because none of them
        ' checks the flag.
        Dispose(True)
    End Sub

#End Region

End Class
End Namespace
