' A data record that holds fourteen values: two Integers, two strings, nine Doubles and one Byte,
' each behind an Overridable property over a private field. Values arrive either all at once
' through the fourteen-argument constructor or one by one through the setters. They come back out
' unchanged, since no member computes or validates anything. ColumnNames hands out a helper object
' that is built on first request and cached in an instance field, so each record carries its own.
' Option Strict Off lets callers assign values of wider types, which VB converts at run time.
Option Strict Off
Option Explicit On

''' <summary>
''' The dual COM interface follows the public member order, so reordering properties changes it for
''' early-bound clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCurvaABCInfo
	Inherits Talledex.UAU.DAL.Info


	''' <summary>
	''' Every backing field here is non-nullable, so no getter throws when unset. Numbers read 0 and
	''' strings read Nothing.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Nine Double arguments in a row, Quantidade_iabc through QuantValor_iabc, are stored as
	''' given. A swapped pair compiles without complaint. Total_iabc and both percentage fields are
	''' not derived from the other values here.
	''' </summary>
	Public Sub New(ByVal Num_iabc As Integer, ByVal NumAbc_iabc As Integer, ByVal CodUn_iabc As String, ByVal CodigoInsumo_iabc As String, ByVal Quantidade_iabc As Double, ByVal Preco_iabc As Double, ByVal QuantidadeVinculada_iabc As Double, ByVal PercentualSimples_iabc As Double, ByVal PercentualAcumulado_iabc As Double, ByVal QuantidadeImprod_iabc As Double, ByVal PrecoImprod_iabc As Double, ByVal Total_iabc As Double, ByVal QuantValor_iabc As Double, ByVal TipoControle_iabc As Byte)

		' Each Me. reaches the property rather than the parameter of the same name, so an
		' overriding setter in a derived class runs here, before that class's own constructor
		' body.
		Me.Num_iabc = Num_iabc
		Me.NumAbc_iabc = NumAbc_iabc
		Me.CodUn_iabc = CodUn_iabc
		Me.CodigoInsumo_iabc = CodigoInsumo_iabc
		Me.Quantidade_iabc = Quantidade_iabc
		Me.Preco_iabc = Preco_iabc
		Me.QuantidadeVinculada_iabc = QuantidadeVinculada_iabc
		Me.PercentualSimples_iabc = PercentualSimples_iabc
		Me.PercentualAcumulado_iabc = PercentualAcumulado_iabc
		Me.QuantidadeImprod_iabc = QuantidadeImprod_iabc
		Me.PrecoImprod_iabc = PrecoImprod_iabc
		' Example: with Quantidade_iabc 2 and Preco_iabc 10, a Total_iabc of 0 passed here stays
		' 0, because no product is formed.
		Me.Total_iabc = Total_iabc
		Me.QuantValor_iabc = QuantValor_iabc
		Me.TipoControle_iabc = TipoControle_iabc

	End Sub


	''' <summary>
	''' Backing fields are Private, unlike ItensCot_tempInfo. A derived class can change values only
	''' through the properties.
	''' </summary>
	Private _Num_iabc As Integer
	Public Overridable Property Num_iabc() As Integer
        Get
            ' Assigning to the property's own name inside Get sets its return value without
            ' calling the setter, so there is no recursion; every getter in this class uses this
            ' form.
            Num_iabc = _Num_iabc
        End Get
        Set(ByVal value As Integer)
            _Num_iabc = value
		End Set
	End Property

Private _NumAbc_iabc As Integer
	Public Overridable Property NumAbc_iabc() As Integer
        Get
            NumAbc_iabc = _NumAbc_iabc
        End Get
        Set(ByVal value As Integer)
            _NumAbc_iabc = value
		End Set
	End Property

Private _CodUn_iabc As String
	Public Overridable Property CodUn_iabc() As String
        Get
            CodUn_iabc = _CodUn_iabc
        End Get
        Set(ByVal value As String)
            _CodUn_iabc = value
		End Set
	End Property

Private _CodigoInsumo_iabc As String
	Public Overridable Property CodigoInsumo_iabc() As String
        Get
            CodigoInsumo_iabc = _CodigoInsumo_iabc
        End Get
        Set(ByVal value As String)
            _CodigoInsumo_iabc = value
		End Set
	End Property

''' <summary>
''' Nothing here rejects a negative, NaN or infinite quantity or price; whatever Double is assigned
''' is returned.
''' </summary>
Private _Quantidade_iabc As Double
	Public Overridable Property Quantidade_iabc() As Double
        Get
            Quantidade_iabc = _Quantidade_iabc
        End Get
        Set(ByVal value As Double)
            _Quantidade_iabc = value
		End Set
	End Property

Private _Preco_iabc As Double
	Public Overridable Property Preco_iabc() As Double
        Get
            Preco_iabc = _Preco_iabc
        End Get
        Set(ByVal value As Double)
            _Preco_iabc = value
		End Set
	End Property

Private _QuantidadeVinculada_iabc As Double
	Public Overridable Property QuantidadeVinculada_iabc() As Double
        Get
            QuantidadeVinculada_iabc = _QuantidadeVinculada_iabc
        End Get
        Set(ByVal value As Double)
            _QuantidadeVinculada_iabc = value
		End Set
	End Property

Private _PercentualSimples_iabc As Double
	''' <summary>
	''' PercentualSimples_iabc and PercentualAcumulado_iabc are stored independently; no member
	''' relates one to the other or bounds either.
	''' </summary>
	Public Overridable Property PercentualSimples_iabc() As Double
        Get
            PercentualSimples_iabc = _PercentualSimples_iabc
        End Get
        Set(ByVal value As Double)
            _PercentualSimples_iabc = value
		End Set
	End Property

Private _PercentualAcumulado_iabc As Double
	Public Overridable Property PercentualAcumulado_iabc() As Double
        Get
            PercentualAcumulado_iabc = _PercentualAcumulado_iabc
        End Get
        Set(ByVal value As Double)
            _PercentualAcumulado_iabc = value
		End Set
	End Property

Private _QuantidadeImprod_iabc As Double
	Public Overridable Property QuantidadeImprod_iabc() As Double
        Get
            QuantidadeImprod_iabc = _QuantidadeImprod_iabc
        End Get
        Set(ByVal value As Double)
            _QuantidadeImprod_iabc = value
		End Set
	End Property

Private _PrecoImprod_iabc As Double
	Public Overridable Property PrecoImprod_iabc() As Double
        Get
            PrecoImprod_iabc = _PrecoImprod_iabc
        End Get
        Set(ByVal value As Double)
            _PrecoImprod_iabc = value
		End Set
	End Property

Private _Total_iabc As Double
	Public Overridable Property Total_iabc() As Double
        Get
            Total_iabc = _Total_iabc
        End Get
        Set(ByVal value As Double)
            _Total_iabc = value
		End Set
	End Property

Private _QuantValor_iabc As Double
	Public Overridable Property QuantValor_iabc() As Double
        Get
            QuantValor_iabc = _QuantValor_iabc
        End Get
        Set(ByVal value As Double)
            _QuantValor_iabc = value
		End Set
	End Property

Private _TipoControle_iabc As Byte
	''' <summary>
	''' The Byte range is 0 to 255; a caller compiled with Option Strict Off can pass an Integer
	''' variable holding 300, which compiles and throws OverflowException at the conversion.
	''' </summary>
	Public Overridable Property TipoControle_iabc() As Byte
        Get
            TipoControle_iabc = _TipoControle_iabc
        End Get
        Set(ByVal value As Byte)
            _TipoControle_iabc = value
		End Set
	End Property


	''' <summary>
	''' The helper is created on the first call and reused by this instance afterwards.
	''' </summary>
	Public Function ColumnNames() As _ItensCurvaABC.ItensCurvaABCColumnNames
		' The first call on each instance allocates the helper and later calls return that same
		' object; two records never share one.
		If _ItensCurvaABCColumnNames Is Nothing Then
			_ItensCurvaABCColumnNames = New _ItensCurvaABC.ItensCurvaABCColumnNames
		End If
		Return _ItensCurvaABCColumnNames
	End Function

	''' <summary>
	''' Nothing until ColumnNames first runs; no other member reads or writes it.
	''' </summary>
	Private _ItensCurvaABCColumnNames As _ItensCurvaABC.ItensCurvaABCColumnNames
End Class
