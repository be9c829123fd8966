' Holds one EstoqueTemp row for COM callers: fourteen private fields back overridable properties,
' the full constructor sets each through its property, and ColumnNames lazily caches a column-name
' object per instance. Every field but _CompPrecoReal_tmp is a plain type. After the parameterless
' constructor, the other properties read as 0, Nothing or DateTime.MinValue, while
' CompPrecoReal_tmp throws InvalidOperationException until it is assigned.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual exposes the public members through a generated dual COM interface shaped by those
''' members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstoqueTempInfo
	Inherits Info
	
	''' <summary>
	''' Int16, so Empresa_tmp is limited to -32768 through 32767.
	''' </summary>
	Private _Empresa_tmp As Int16
	Private _Obra_tmp As String
	Private _Item_tmp As String
	''' <summary>
	''' A full DateTime, so any time-of-day part passed in is kept as given; nothing here truncates
	''' it to a month.
	''' </summary>
	Private _Mes_tmp As DateTime
	Private _Comp_tmp As String
	Private _Prod_tmp As Int32
	Private _Contrato_tmp As Int32
	Private _Ins_tmp As String
	Private _NumProc_tmp As Int32
	Private _InsumoProc_tmp As String
	''' <summary>
	''' Byte, so EstSai_tmp holds 0 through 255.
	''' </summary>
	Private _EstSai_tmp As Byte
	''' <summary>
	''' Qtde_tmp and Preco_tmp are Double, so decimal amounts carry binary floating-point rounding;
	''' for example, 0.1 is stored as an approximation.
	''' </summary>
	Private _Qtde_tmp As Double
	Private _Preco_tmp As Double
    ''' <summary>
    ''' The only nullable field; the property exposes Double, so it cannot be cleared back to
    ''' Nothing once set.
    ''' </summary>
    Private _CompPrecoReal_tmp As Nullable(Of Double)

#Region "Constructors"
	''' <summary>
	''' Construtor Padrão de EstoqueTemp
	''' </summary>
	Public Sub New() 
	End Sub
	
	''' <summary>
	''' Construtor com valores iniciais de EstoqueTemp
	''' </summary>
    Public Sub New(ByVal Empresa_tmp As Int16, ByVal Obra_tmp As String, ByVal Item_tmp As String, ByVal Mes_tmp As DateTime, ByVal Comp_tmp As String, ByVal Prod_tmp As Int32, ByVal Contrato_tmp As Int32, ByVal Ins_tmp As String, ByVal NumProc_tmp As Int32, ByVal InsumoProc_tmp As String, ByVal EstSai_tmp As Byte, ByVal Qtde_tmp As Double, ByVal Preco_tmp As Double, ByVal CompPrecoReal_tmp As Double)
		Me.Empresa_tmp = Empresa_tmp
		Me.Obra_tmp = Obra_tmp
		Me.Item_tmp = Item_tmp
		Me.Mes_tmp = Mes_tmp
		Me.Comp_tmp = Comp_tmp
		Me.Prod_tmp = Prod_tmp
		Me.Contrato_tmp = Contrato_tmp
		Me.Ins_tmp = Ins_tmp
		Me.NumProc_tmp = NumProc_tmp
		Me.InsumoProc_tmp = InsumoProc_tmp
		Me.EstSai_tmp = EstSai_tmp
		Me.Qtde_tmp = Qtde_tmp
		Me.Preco_tmp = Preco_tmp
		' Assigned last, and through the overridable property like the others, so a derived setter
		' override runs here; afterwards the nullable field always has a value.
		Me.CompPrecoReal_tmp = CompPrecoReal_tmp
    End Sub
	
#End Region

#Region "Public Properties"
	Public Overridable Property Empresa_tmp() As Int16
		Get
			Return _Empresa_tmp
		End Get
		Set (ByVal value As Int16)
			_Empresa_tmp = value
		End Set
	End Property

	Public Overridable Property Obra_tmp() As String
		Get
			Return _Obra_tmp
		End Get
		Set (ByVal value As String)
			_Obra_tmp = value
		End Set
	End Property

	Public Overridable Property Item_tmp() As String
		Get
			Return _Item_tmp
		End Get
		Set (ByVal value As String)
			_Item_tmp = value
		End Set
	End Property

	Public Overridable Property Mes_tmp() As DateTime
		Get
			Return _Mes_tmp
		End Get
		Set (ByVal value As DateTime)
			_Mes_tmp = value
		End Set
	End Property

	Public Overridable Property Comp_tmp() As String
		Get
			Return _Comp_tmp
		End Get
		Set (ByVal value As String)
			_Comp_tmp = value
		End Set
	End Property

	Public Overridable Property Prod_tmp() As Int32
		Get
			Return _Prod_tmp
		End Get
		Set (ByVal value As Int32)
			_Prod_tmp = value
		End Set
	End Property

	Public Overridable Property Contrato_tmp() As Int32
		Get
			Return _Contrato_tmp
		End Get
		Set (ByVal value As Int32)
			_Contrato_tmp = value
		End Set
	End Property

	Public Overridable Property Ins_tmp() As String
		Get
			Return _Ins_tmp
		End Get
		Set (ByVal value As String)
			_Ins_tmp = value
		End Set
	End Property

	Public Overridable Property NumProc_tmp() As Int32
		Get
			Return _NumProc_tmp
		End Get
		Set (ByVal value As Int32)
			_NumProc_tmp = value
		End Set
	End Property

	Public Overridable Property InsumoProc_tmp() As String
		Get
			Return _InsumoProc_tmp
		End Get
		Set (ByVal value As String)
			_InsumoProc_tmp = value
		End Set
	End Property

	Public Overridable Property EstSai_tmp() As Byte
		Get
			Return _EstSai_tmp
		End Get
		Set (ByVal value As Byte)
			_EstSai_tmp = value
		End Set
	End Property

	Public Overridable Property Qtde_tmp() As Double
		Get
			Return _Qtde_tmp
		End Get
		Set (ByVal value As Double)
			_Qtde_tmp = value
		End Set
	End Property

	Public Overridable Property Preco_tmp() As Double
		Get
			Return _Preco_tmp
		End Get
		Set (ByVal value As Double)
			_Preco_tmp = value
		End Set
	End Property

	Public Overridable Property CompPrecoReal_tmp() As Double
		Get
			' Converts Double? to Double and throws InvalidOperationException if no value was ever
			' stored.
			Return _CompPrecoReal_tmp
		End Get
		Set (ByVal value As Double)
			_CompPrecoReal_tmp = value
		End Set
	End Property

#End Region

    ''' <summary>
    ''' Referencia de programação para uso com colletions em EstoqueTemp
    ''' </summary>	
    Public Function ColumnNames() As _EstoqueTemp.EstoqueTempColumnNames
		' Builds the column-name object only on the first call, then returns that same instance
		' each time.
		If Me.m_ColumnNames Is Nothing Then
			Me.m_ColumnNames = New _EstoqueTemp.EstoqueTempColumnNames()
		End If
		Return Me.m_ColumnNames
	End Function
	
	Private m_ColumnNames As _EstoqueTemp.EstoqueTempColumnNames
	
End Class
