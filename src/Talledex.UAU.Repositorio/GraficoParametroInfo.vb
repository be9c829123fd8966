' Holds twelve column values of mixed types as plain read/write properties over private fields:
' strings, Int32 numbers, Byte codes and two Boolean flags. Callers either build an empty instance
' and set properties, or pass all twelve values to the full constructor in declaration order. A
' column-names object is created on first request and reused afterwards.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GraficoParametroInfo
	Inherits Info

#Region "Constructores"
	''' <summary>
	''' Leaves every field at its type default: strings Nothing, numbers 0 and both Boolean flags
	''' False.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' The twelve positional arguments share types (three String, three Int32, four Byte, two
	''' Boolean), so swapping two of the same type compiles silently. Every value goes through the
	''' Overridable setters.
	''' </summary>
	Public Sub New(Parametro_gfp as String, NumEtc_gfp as Int32, NumCons_gfp as Int32, NumEcg_gfp as Int32, Tipo_gfp as Byte, Descr_gfp as String, ValorDef_gfp as String, IntExtCons_gfp as Byte, IntExtEstrut_gfp as Byte, ConsParam_gfp as Byte, Restrito_gfp as Boolean, MultiSelecao_gfp as Boolean)
		MyBase.New()
		Me.Parametro_gfp = Parametro_gfp
		Me.NumEtc_gfp = NumEtc_gfp
		Me.NumCons_gfp = NumCons_gfp
		Me.NumEcg_gfp = NumEcg_gfp
		Me.Tipo_gfp = Tipo_gfp
		Me.Descr_gfp = Descr_gfp
		Me.ValorDef_gfp = ValorDef_gfp
		Me.IntExtCons_gfp = IntExtCons_gfp
		Me.IntExtEstrut_gfp = IntExtEstrut_gfp
		Me.ConsParam_gfp = ConsParam_gfp
		Me.Restrito_gfp = Restrito_gfp
		Me.MultiSelecao_gfp = MultiSelecao_gfp
	End Sub
	#End Region

#Region "Propiedades"
	Private _Parametro_gfp as String
	Public Overridable Property Parametro_gfp() As String
		Get
			Return _Parametro_gfp
		End Get
		Set(Byval Value As String)
			_Parametro_gfp = Value
		End Set
	End Property

	Private _NumEtc_gfp as Int32
	Public Overridable Property NumEtc_gfp() As Int32
		Get
			Return _NumEtc_gfp
		End Get
		Set(Byval Value As Int32)
			_NumEtc_gfp = Value
		End Set
	End Property

	Private _NumCons_gfp as Int32
	Public Overridable Property NumCons_gfp() As Int32
		Get
			Return _NumCons_gfp
		End Get
		Set(Byval Value As Int32)
			_NumCons_gfp = Value
		End Set
	End Property

	Private _NumEcg_gfp as Int32
	Public Overridable Property NumEcg_gfp() As Int32
		Get
			Return _NumEcg_gfp
		End Get
		Set(Byval Value As Int32)
			_NumEcg_gfp = Value
		End Set
	End Property

	Private _Tipo_gfp as Byte
	Public Overridable Property Tipo_gfp() As Byte
		Get
			Return _Tipo_gfp
		End Get
		Set(Byval Value As Byte)
			_Tipo_gfp = Value
		End Set
	End Property

	Private _Descr_gfp as String
	Public Overridable Property Descr_gfp() As String
		Get
			Return _Descr_gfp
		End Get
		Set(Byval Value As String)
			_Descr_gfp = Value
		End Set
	End Property

	Private _ValorDef_gfp as String
	Public Overridable Property ValorDef_gfp() As String
		Get
			Return _ValorDef_gfp
		End Get
		Set(Byval Value As String)
			_ValorDef_gfp = Value
		End Set
	End Property

	Private _IntExtCons_gfp as Byte
	Public Overridable Property IntExtCons_gfp() As Byte
		Get
			Return _IntExtCons_gfp
		End Get
		Set(Byval Value As Byte)
			_IntExtCons_gfp = Value
		End Set
	End Property

	Private _IntExtEstrut_gfp as Byte
	Public Overridable Property IntExtEstrut_gfp() As Byte
		Get
			Return _IntExtEstrut_gfp
		End Get
		Set(Byval Value As Byte)
			_IntExtEstrut_gfp = Value
		End Set
	End Property

	Private _ConsParam_gfp as Byte
	Public Overridable Property ConsParam_gfp() As Byte
		Get
			Return _ConsParam_gfp
		End Get
		Set(Byval Value As Byte)
			_ConsParam_gfp = Value
		End Set
	End Property

	''' <summary>
	''' The field has no unset state, so an instance built with the empty constructor reports False
	''' here rather than signalling that nothing was assigned.
	''' </summary>
	Private _Restrito_gfp as Boolean
	Public Overridable Property Restrito_gfp() As Boolean
		Get
			Return _Restrito_gfp
		End Get
		Set(Byval Value As Boolean)
			_Restrito_gfp = Value
		End Set
	End Property

	Private _MultiSelecao_gfp as Boolean
	Public Overridable Property MultiSelecao_gfp() As Boolean
		Get
			Return _MultiSelecao_gfp
		End Get
		Set(Byval Value As Boolean)
			_MultiSelecao_gfp = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GraficoParametro.GraficoParametroColumnNames
	''' <summary>
	''' Lazily creates the column-names object on the first call and hands back that same instance
	''' on every later call for this object. Each GraficoParametroInfo gets its own.
	''' </summary>
	Public Function ColumnNames As _GraficoParametro.GraficoParametroColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GraficoParametro.GraficoParametroColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
