' Defines a mutable record of sixteen values: six text fields, six Decimal amounts, two Integers,
' a Date and a Byte. The sixteen-parameter constructor fills everything at once, while the empty
' constructor leaves all values at their defaults for the property setters to fill. Both routes
' write the same private fields, so they produce equivalent objects. Nothing is computed, checked
' or shared between instances, so no call order is required, and any business rule must be applied
' by the caller.
Namespace SiPendente
''' <summary>
''' Plain data holder with no logic. Every property stores exactly what is assigned, with no
''' validation or derived values.
''' </summary>
Public Class ItemPlanejamentoInsuficiente
#Region "Declarações"
    ''' <summary>
    ''' These fields are reached only through the properties and the constructors below.
    ''' </summary>
    Private _Insumo As String
    Private _DescInsumo As String
    ''' <summary>
    ''' Decimal keeps base-10 amounts exact, so sums and differences of these values avoid binary
    ''' floating-point rounding.
    ''' </summary>
    Private _VerbaSolicitada As Decimal
    Private _VerbaPendente As Decimal
    Private _QtdeNecessaria As Decimal
    Private _QtdeDisponivel As Decimal
    Private _VerbaCotacao As Decimal
    Private _VerbaContrato As Decimal

    Private _Servico As String
    Private _DescServico As String
    Private _Item As String
    Private _Produto As Integer
    Private _Contrato As Integer
    ''' <summary>
    ''' Stored as a full Date, so whatever day and time the caller passes are kept; nothing here
    ''' truncates the value to a month.
    ''' </summary>
    Private _Mes As Date

    Private _Obs As String
    ''' <summary>
    ''' Byte holds only 0 to 255; converting a larger or negative number to Byte raises
    ''' OverflowException in the caller, before the setter runs.
    ''' </summary>
    Private _G1G2Si As Byte
#End Region

#Region "propriedades"
    Public Property Insumo() As String
        Get
            Return _Insumo
        End Get
        Set(ByVal value As String)
            _Insumo = value
        End Set
    End Property
    Public Property DescInsumo() As String
        Get
            Return _DescInsumo
        End Get
        Set(ByVal value As String)
            _DescInsumo = value
        End Set
    End Property
    Public Property VerbaSolicitada() As Decimal
        Get
            Return _VerbaSolicitada
        End Get
        Set(ByVal value As Decimal)
            _VerbaSolicitada = value
        End Set
    End Property
    ''' <summary>
    ''' Not derived from VerbaSolicitada or any other amount, so changing one value leaves the rest
    ''' unchanged.
    ''' </summary>
    Public Property VerbaPendente() As Decimal
        Get
            Return _VerbaPendente
        End Get
        Set(ByVal value As Decimal)
            _VerbaPendente = value
        End Set
    End Property
    Public Property QtdeNecessaria() As Decimal
        Get
            Return _QtdeNecessaria
        End Get
        Set(ByVal value As Decimal)
            _QtdeNecessaria = value
        End Set
    End Property
    ''' <summary>
    ''' There is no check against QtdeNecessaria, so an available quantity that exceeds the required
    ''' one, or is negative, is stored as given.
    ''' </summary>
    Public Property QtdeDisponivel() As Decimal
        Get
            Return _QtdeDisponivel
        End Get
        Set(ByVal value As Decimal)
            _QtdeDisponivel = value
        End Set
    End Property
    Public Property VerbaCotacao() As Decimal
        Get
            Return _VerbaCotacao
        End Get
        Set(ByVal value As Decimal)
            _VerbaCotacao = value
        End Set
    End Property
    Public Property VerbaContrato() As Decimal
        Get
            Return _VerbaContrato
        End Get
        Set(ByVal value As Decimal)
            _VerbaContrato = value
        End Set
    End Property
    Public Property Servico() As String
        Get
            Return _Servico
        End Get
        Set(ByVal value As String)
            _Servico = value
        End Set
    End Property

    Public Property DescServico() As String
        Get
            Return _DescServico
        End Get
        Set(ByVal value As String)
            _DescServico = value
        End Set
    End Property

    Public Property Item() As String
        Get
            Return _Item
        End Get
        Set(ByVal value As String)
            _Item = value
        End Set
    End Property
    Public Property Produto() As Integer
        Get
            Return _Produto
        End Get
        Set(ByVal value As Integer)
            _Produto = value
        End Set
    End Property
    ''' <summary>
    ''' Produto and Contrato are both plain Integers, and nothing here relates either one to the
    ''' text fields Item or Servico.
    ''' </summary>
    Public Property Contrato() As Integer
        Get
            Return _Contrato
        End Get
        Set(ByVal value As Integer)
            _Contrato = value
        End Set
    End Property
    Public Property Mes() As Date
        Get
            Return _Mes
        End Get
        Set(ByVal value As Date)
            _Mes = value
        End Set
    End Property
    ''' <summary>
    ''' Although it is written without parentheses or ByVal, this property behaves like the others,
    ''' because VB passes setter values ByVal by default.
    ''' </summary>
    Public Property Obs As String
        Get
            Return _Obs
        End Get
        Set(value As String)
            _Obs = value
        End Set
    End Property
    Public Property G1G2Si As Byte
        Get
            Return _G1G2Si
        End Get
        Set(value As Byte)
            _G1G2Si = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Arguments are positional, and six Decimal parameters sit next to each other, as do Produto
    ''' and Contrato. Swapping any of them still compiles, so named arguments guard against silent
    ''' mix-ups.
    ''' </summary>
    Public Sub New(ByVal Insumo As String, ByVal DescInsumo As String, ByVal VerbaSolicitada As Decimal, ByVal VerbaPendente As Decimal, ByVal QtdeNecessaria As Decimal, ByVal QtdeDisponivel As Decimal, ByVal VerbaCotacao As Decimal, ByVal VerbaContrato As Decimal, ByVal Servico As String, ByVal DescServico As String, ByVal Item As String, ByVal Produto As Integer, ByVal Contrato As Integer, ByVal Mes As Date, ByVal Obs As String, G1G2Si As Byte)
        ' Strings are immutable in .NET, so stored text cannot change later through the caller's
        ' own variables.
        _Insumo = Insumo
        _DescInsumo = DescInsumo
        _VerbaSolicitada = VerbaSolicitada
        _VerbaPendente = VerbaPendente
        _QtdeNecessaria = QtdeNecessaria
        _QtdeDisponivel = QtdeDisponivel
        _VerbaCotacao = VerbaCotacao
        _VerbaContrato = VerbaContrato

        _Servico = Servico
        _DescServico = DescServico
        _Item = Item
        _Produto = Produto
        _Contrato = Contrato
        ' Passing Nothing for a Date gives Date.MinValue, the same value the empty constructor
        ' leaves.
        _Mes = Mes
        _Obs = Obs
        ' This parameter omits ByVal but is still passed by value, which is the VB default.
        _G1G2Si = G1G2Si
    End Sub
    ''' <summary>
    ''' Leaves the strings as Nothing, the Decimal and Integer values at 0, G1G2Si at 0 and Mes at
    ''' Date.MinValue, until the properties are set.
    ''' </summary>
    Public Sub New()
        'Por padrão (sem parâmetros)
    End Sub

End Class
End Namespace
