' Carries one set of values for the columns listed by its ColumnNames type. Nine read/write
' properties each wrap a private field, and they are filled either one by one after the empty
' constructor or all at once through the nine-argument constructor. The object is exposed to COM
' through an automatically generated dual interface. It keeps one column-names object per
' instance, built lazily.
Imports Talledex.UAU.DAL

#Region "Info"
''' <summary>
''' AutoDual derives the COM interface layout from the order of the public members, so reordering,
''' removing or retyping properties changes what early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GraficoConfigInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' Arguments are stored through the Overridable properties rather than straight into the
	''' fields, so a subclass that overrides a setter has its code run here, before its own
	''' constructor body.
	''' </summary>
	Public Sub New(NumEtc_gfc as Int32, NumCons_gfc as Int32, NumEcg_gfc as Int32, EixoX_gfc as String, EixoY_gfc as String, EixoValor_gfc as String, IntExtCons_gfc as Byte, IntExtEstrut_gfc as Byte, Titulo_gfc as String)
		MyBase.New()
		Me.NumEtc_gfc = NumEtc_gfc
		Me.NumCons_gfc = NumCons_gfc
		Me.NumEcg_gfc = NumEcg_gfc
		Me.EixoX_gfc = EixoX_gfc
		Me.EixoY_gfc = EixoY_gfc
		Me.EixoValor_gfc = EixoValor_gfc
		Me.IntExtCons_gfc = IntExtCons_gfc
		Me.IntExtEstrut_gfc = IntExtEstrut_gfc
		Me.Titulo_gfc = Titulo_gfc
	End Sub
	#End Region

#Region "Propiedades"
	Private _NumEtc_gfc as Int32
	Public Overridable Property NumEtc_gfc() As Int32
		Get
			Return _NumEtc_gfc
		End Get
		Set(Byval Value As Int32)
			_NumEtc_gfc = Value
		End Set
	End Property

	Private _NumCons_gfc as Int32
	Public Overridable Property NumCons_gfc() As Int32
		Get
			Return _NumCons_gfc
		End Get
		Set(Byval Value As Int32)
			_NumCons_gfc = Value
		End Set
	End Property

	Private _NumEcg_gfc as Int32
	Public Overridable Property NumEcg_gfc() As Int32
		Get
			Return _NumEcg_gfc
		End Get
		Set(Byval Value As Int32)
			_NumEcg_gfc = Value
		End Set
	End Property

	Private _EixoX_gfc as String
	Public Overridable Property EixoX_gfc() As String
		Get
			Return _EixoX_gfc
		End Get
		Set(Byval Value As String)
			_EixoX_gfc = Value
		End Set
	End Property

	Private _EixoY_gfc as String
	Public Overridable Property EixoY_gfc() As String
		Get
			Return _EixoY_gfc
		End Get
		Set(Byval Value As String)
			_EixoY_gfc = Value
		End Set
	End Property

	Private _EixoValor_gfc as String
	Public Overridable Property EixoValor_gfc() As String
		Get
			Return _EixoValor_gfc
		End Get
		Set(Byval Value As String)
			_EixoValor_gfc = Value
		End Set
	End Property

	''' <summary>
	''' Byte limits this value to 0 through 255, and an explicit conversion such as CByte of a
	''' larger Integer throws OverflowException before the setter is reached.
	''' </summary>
	Private _IntExtCons_gfc as Byte
	Public Overridable Property IntExtCons_gfc() As Byte
		Get
			Return _IntExtCons_gfc
		End Get
		Set(Byval Value As Byte)
			_IntExtCons_gfc = Value
		End Set
	End Property

	Private _IntExtEstrut_gfc as Byte
	Public Overridable Property IntExtEstrut_gfc() As Byte
		Get
			Return _IntExtEstrut_gfc
		End Get
		Set(Byval Value As Byte)
			_IntExtEstrut_gfc = Value
		End Set
	End Property

	Private _Titulo_gfc as String
	Public Overridable Property Titulo_gfc() As String
		Get
			Return _Titulo_gfc
		End Get
		Set(Byval Value As String)
			_Titulo_gfc = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GraficoConfig.GraficoConfigColumnNames
	Public Function ColumnNames As _GraficoConfig.GraficoConfigColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GraficoConfig.GraficoConfigColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
