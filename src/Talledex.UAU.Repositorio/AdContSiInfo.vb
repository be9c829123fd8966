' Holds the values of one AdContSi record in private fields behind Overridable properties. The
' full constructor fills them all, and after the parameterless constructor they are filled one at
' a time. Preco_AdSi and ItemCont_AdSi are backed by Nullable fields whose getters read .Value, so
' in the one-at-a-time case they must be set before they are read. The ColumnNames object is built
' on first use and then returned by every later call on the same instance. With an AutoDual class
' interface, any change to the set or order of public members changes the interface COM clients
' see.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

''' <summary>
''' A class representation of the AdContSi table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdContSiInfo
	Inherits Info

	Private _Empresa_AdSi As Short
	Private _Obra_AdSi As String
	Private _NumProc_AdSi As Integer
	Private _InsumoProc_AdSi As String
	Private _Item_AdSi As String
	Private _Prod_AdSi As Integer
	Private _Contrato_AdSi As Integer
	Private _Comp_AdSi As String
	Private _InsumoPL_AdSi As String
	Private _PLMes_AdSi As Date
	Private _NumContrato_AdSi As Integer
	Private _NumAd_AdSi As Integer
	''' <summary>
	''' Starts empty, and the Preco_AdSi getter throws InvalidOperationException until a value is
	''' assigned. The Double setter always stores a present value, so the field cannot be emptied
	''' again.
	''' </summary>
	Private _Preco_AdSi As Nullable(Of Double)
	''' <summary>
	''' Follows the same rule as _Preco_AdSi, with a Short value.
	''' </summary>
	Private _ItemCont_AdSi As Nullable(Of Short)
	Private _Num_AdSi As Integer
	''' <summary>
	''' Holds Nothing until the first ColumnNames call, then the instance that call creates.
	''' </summary>
	Private _TypedColumnNames As _AdContSi.AdContSiColumnNames

	''' <summary>
	''' Fields stay at their defaults: Nothing for strings, zero for numbers, Date.MinValue for
	''' PLMes_AdSi, and empty for the two Nullable fields, whose getters throw until set.
	''' </summary>
	Public Sub New()

		MyBase.New()
	End Sub
	
	''' <summary>
	''' Preco_AdSi and ItemCont_AdSi arrive as plain values, so both Nullable fields are filled once
	''' this constructor returns. Adjacent parameters such as Prod_AdSi and Contrato_AdSi, or
	''' NumContrato_AdSi and NumAd_AdSi, share a type, so a swap compiles without error.
	''' </summary>
	Public Sub New(
					ByVal Empresa_AdSi As Short, 
					ByVal Obra_AdSi As String, 
					ByVal NumProc_AdSi As Integer, 
					ByVal InsumoProc_AdSi As String, 
					ByVal Item_AdSi As String, 
					ByVal Prod_AdSi As Integer, 
					ByVal Contrato_AdSi As Integer, 
					ByVal Comp_AdSi As String, 
					ByVal InsumoPL_AdSi As String, 
					ByVal PLMes_AdSi As Date, 
					ByVal NumContrato_AdSi As Integer, 
					ByVal NumAd_AdSi As Integer, 
					ByVal Preco_AdSi As Double, 
					ByVal ItemCont_AdSi As Short, 
					ByVal Num_AdSi As Integer
				)

		MyBase.New()
		
		' The values pass through the Overridable setters, so a subclass override runs during base
		' construction, before the subclass constructor body.
		Me.Empresa_AdSi = Empresa_AdSi
		Me.Obra_AdSi = Obra_AdSi
		Me.NumProc_AdSi = NumProc_AdSi
		Me.InsumoProc_AdSi = InsumoProc_AdSi
		Me.Item_AdSi = Item_AdSi
		Me.Prod_AdSi = Prod_AdSi
		Me.Contrato_AdSi = Contrato_AdSi
		Me.Comp_AdSi = Comp_AdSi
		Me.InsumoPL_AdSi = InsumoPL_AdSi
		Me.PLMes_AdSi = PLMes_AdSi
		Me.NumContrato_AdSi = NumContrato_AdSi
		Me.NumAd_AdSi = NumAd_AdSi
		Me.Preco_AdSi = Preco_AdSi
		Me.ItemCont_AdSi = ItemCont_AdSi
		Me.Num_AdSi = Num_AdSi
	End Sub

	''' <summary>
	''' Empresa_AdSi
	''' </summary>
	Public Overridable Property Empresa_AdSi() As Short
		Get
			Return Me._Empresa_AdSi
		End Get
		Set(Value As Short)
		
			Me._Empresa_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Obra_AdSi
	''' </summary>
	Public Overridable Property Obra_AdSi() As String
		Get
			Return Me._Obra_AdSi
		End Get
		Set(Value As String)
		
			Me._Obra_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' NumProc_AdSi
	''' </summary>
	Public Overridable Property NumProc_AdSi() As Integer
		Get
			Return Me._NumProc_AdSi
		End Get
		Set(Value As Integer)
		
			Me._NumProc_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' InsumoProc_AdSi
	''' </summary>
	Public Overridable Property InsumoProc_AdSi() As String
		Get
			Return Me._InsumoProc_AdSi
		End Get
		Set(Value As String)
		
			Me._InsumoProc_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Item_AdSi
	''' </summary>
	Public Overridable Property Item_AdSi() As String
		Get
			Return Me._Item_AdSi
		End Get
		Set(Value As String)
		
			Me._Item_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Prod_AdSi
	''' </summary>
	Public Overridable Property Prod_AdSi() As Integer
		Get
			Return Me._Prod_AdSi
		End Get
		Set(Value As Integer)
		
			Me._Prod_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Contrato_AdSi
	''' </summary>
	Public Overridable Property Contrato_AdSi() As Integer
		Get
			Return Me._Contrato_AdSi
		End Get
		Set(Value As Integer)
		
			Me._Contrato_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Comp_AdSi
	''' </summary>
	Public Overridable Property Comp_AdSi() As String
		Get
			Return Me._Comp_AdSi
		End Get
		Set(Value As String)
		
			Me._Comp_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' InsumoPL_AdSi
	''' </summary>
	Public Overridable Property InsumoPL_AdSi() As String
		Get
			Return Me._InsumoPL_AdSi
		End Get
		Set(Value As String)
		
			Me._InsumoPL_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' PLMes_AdSi
	''' </summary>
	Public Overridable Property PLMes_AdSi() As Date
		Get
			Return Me._PLMes_AdSi
		End Get
		Set(Value As Date)
		
			Me._PLMes_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' NumContrato_AdSi
	''' </summary>
	Public Overridable Property NumContrato_AdSi() As Integer
		Get
			Return Me._NumContrato_AdSi
		End Get
		Set(Value As Integer)
		
			Me._NumContrato_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' NumAd_AdSi
	''' </summary>
	Public Overridable Property NumAd_AdSi() As Integer
		Get
			Return Me._NumAd_AdSi
		End Get
		Set(Value As Integer)
		
			Me._NumAd_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Preco_AdSi
	''' </summary>
	Public Overridable Property Preco_AdSi() As Double
		Get
			' Reading this before any assignment throws, unlike the plain Integer properties,
			' which return zero.
			Return Me._Preco_AdSi.Value
		End Get
		Set(Value As Double)
		
			Me._Preco_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' ItemCont_AdSi
	''' </summary>
	Public Overridable Property ItemCont_AdSi() As Short
		Get
			Return Me._ItemCont_AdSi.Value
		End Get
		Set(Value As Short)
		
			Me._ItemCont_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Num_AdSi
	''' </summary>
	Public Overridable Property Num_AdSi() As Integer
		Get
			Return Me._Num_AdSi
		End Get
		Set(Value As Integer)
		
			Me._Num_AdSi = Value
		End Set
	End Property

	''' <summary>
	''' Provides strong-typed column names for the AdContSi table.
	''' </summary>
	Public Shadows Function ColumnNames() As _AdContSi.AdContSiColumnNames
		' Lazily creates the column-names object once per instance. Because the method is Shadows
		' rather than Overrides, a caller typed as Info reaches the base member instead.
		If Me._TypedColumnNames Is Nothing Then Me._TypedColumnNames = New _AdContSi.AdContSiColumnNames()
		Return Me._TypedColumnNames
	End Function

End Class
