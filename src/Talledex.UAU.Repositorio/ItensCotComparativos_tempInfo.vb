' Holds one row of comparison values as a plain data object that the data layer can fill, read and
' map to columns, exposed to COM clients through an automatically generated dual class interface.
' Values are stored either one at a time through the overridable properties or all at once through
' the full constructor, which routes every assignment through those same properties. The
' supplier-code fields are Nullable internally but surface as plain Integer, so they can only be
' read back once a value has been stored. ColumnNames supplies a column-name object that is
' created on first use and then reused by the same instance.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual has COM generate a class interface laid out from the public members in declaration
''' order, so inserting, removing or reordering public members changes that interface for COM
''' callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCotComparativos_tempInfo
	Inherits Talledex.UAU.DAL.Info
	'---------------------------------------------------------------------------------------
	' Instance variables. The different fields that are stored in one
	' ActiveX object of this class.
	'---------------------------------------------------------------------------------------
	Protected _Num_CompTemp As Integer
	Protected _Empresa_CompTemp As Short
	Protected _Obra_CompTemp As String
	Protected _NumPed_CompTemp As Integer
	Protected _InsServ_CompTemp As String
	''' <summary>
	''' The Nullable supplier-code fields hold no value until set, so a default-constructed object
	''' that is read before assignment fails in the getter instead of returning 0.
	''' </summary>
	Protected _CodFornMin_CompTemp As System.Nullable(Of Integer)
	''' <summary>
	''' Prices are plain Double fields and read back as 0 when never set, unlike the Nullable
	''' supplier codes beside them.
	''' </summary>
	Protected _PrecoMin_CompTemp As Double
	Protected _CodFornMeta_CompTemp As System.Nullable(Of Integer)
	Protected _PrecoMeta_CompTemp As Double
	Protected _CodFornFat_CompTemp As System.Nullable(Of Integer)
	Protected _PrecoFat_CompTemp As Double
	Protected _PrecoMinGeral_CompTemp As Double
	Protected _CodFornMinGeral_CompTemp As System.Nullable(Of Integer)

       '---------------------------------------------------------------------------------------
       ' Constructor. The values are set when an object is created from this class.
       '---------------------------------------------------------------------------------------
       Public Sub New()
	End Sub
	
	''' <summary>
	''' Every parameter is a non-nullable type, so each Nullable field ends up holding a value;
	''' passing Nothing for a supplier code stores 0, not an empty state.
	''' </summary>
	Public Sub New(ByVal Num_CompTemp As Integer, ByVal Empresa_CompTemp As Short, ByVal Obra_CompTemp As String, ByVal NumPed_CompTemp As Integer, ByVal InsServ_CompTemp As String, ByVal CodFornMin_CompTemp As Integer, ByVal PrecoMin_CompTemp As Double, ByVal CodFornMeta_CompTemp As Integer, ByVal PrecoMeta_CompTemp As Double, ByVal CodFornFat_CompTemp As Integer, ByVal PrecoFat_CompTemp As Double, ByVal PrecoMinGeral_CompTemp As Double, ByVal CodFornMinGeral_CompTemp As Integer)
		
		' Assignments go through the Overridable properties, so a subclass override of any setter
		' runs here, before the derived constructor's own body has executed.
		Me.Num_CompTemp = Num_CompTemp
		Me.Empresa_CompTemp = Empresa_CompTemp
		Me.Obra_CompTemp = Obra_CompTemp
		Me.NumPed_CompTemp = NumPed_CompTemp
		Me.InsServ_CompTemp = InsServ_CompTemp
		Me.CodFornMin_CompTemp = CodFornMin_CompTemp
		Me.PrecoMin_CompTemp = PrecoMin_CompTemp
		Me.CodFornMeta_CompTemp = CodFornMeta_CompTemp
		Me.PrecoMeta_CompTemp = PrecoMeta_CompTemp
		Me.CodFornFat_CompTemp = CodFornFat_CompTemp
		Me.PrecoFat_CompTemp = PrecoFat_CompTemp
		Me.PrecoMinGeral_CompTemp = PrecoMinGeral_CompTemp
		Me.CodFornMinGeral_CompTemp = CodFornMinGeral_CompTemp
		
	End Sub
	
	'---------------------------------------------------------------------------------------
	' Properties used to set (Let) or get (Get) properties of the class.
	'---------------------------------------------------------------------------------------
	
	Public Overridable Property Num_CompTemp() As Integer
		Get
			Return _Num_CompTemp
		End Get
		Set(ByVal Value As Integer)
			_Num_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property Empresa_CompTemp() As Short
		Get
			Return _Empresa_CompTemp
		End Get
		Set(ByVal Value As Short)
			_Empresa_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property Obra_CompTemp() As String
		Get
			Return _Obra_CompTemp
		End Get
		Set(ByVal Value As String)
			_Obra_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property NumPed_CompTemp() As Integer
		Get
			Return _NumPed_CompTemp
		End Get
		Set(ByVal Value As Integer)
			_NumPed_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property InsServ_CompTemp() As String
		Get
			Return _InsServ_CompTemp
		End Get
		Set(ByVal Value As String)
			_InsServ_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property CodFornMin_CompTemp() As Integer
		Get
			' .Value throws InvalidOperationException when the field is empty, which is the case
			' after the parameterless constructor until the setter is called; the setter accepts
			' only Integer, so the property can never return the field to empty.
			Return _CodFornMin_CompTemp.Value
		End Get
		Set(ByVal Value As Integer)
			_CodFornMin_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property PrecoMin_CompTemp() As Double
		Get
			Return _PrecoMin_CompTemp
		End Get
		Set(ByVal Value As Double)
			_PrecoMin_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property CodFornMeta_CompTemp() As Integer
		Get
			Return _CodFornMeta_CompTemp.Value
		End Get
		Set(ByVal Value As Integer)
			_CodFornMeta_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property PrecoMeta_CompTemp() As Double
		Get
			Return _PrecoMeta_CompTemp
		End Get
		Set(ByVal Value As Double)
			_PrecoMeta_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property CodFornFat_CompTemp() As Integer
		Get
			Return _CodFornFat_CompTemp.Value
		End Get
		Set(ByVal Value As Integer)
			_CodFornFat_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property PrecoFat_CompTemp() As Double
		Get
			Return _PrecoFat_CompTemp
		End Get
		Set(ByVal Value As Double)
			_PrecoFat_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property PrecoMinGeral_CompTemp() As Double
		Get
			Return _PrecoMinGeral_CompTemp
		End Get
		Set(ByVal Value As Double)
			_PrecoMinGeral_CompTemp = Value
		End Set
	End Property
	
	Public Overridable Property CodFornMinGeral_CompTemp() As Integer
		Get
			Return _CodFornMinGeral_CompTemp.Value
		End Get
		Set(ByVal Value As Integer)
			_CodFornMinGeral_CompTemp = Value
		End Set
	End Property
	
	'---------------------------------------------------------------------------------------
	' Reader functions for the class. Used to access information carried in one
	' object of this class.
	'---------------------------------------------------------------------------------------
	
	Private _ColumnNames As _ItensCotComparativos_temp.ItensCotComparativos_tempColumnNames
	
	''' <summary>
	''' Creates the column-name object on the first call and returns that same cached instance on
	''' later calls; the cache is per object, so each Info instance builds its own.
	''' </summary>
	Public Function ColumnNames() As _ItensCotComparativos_temp.ItensCotComparativos_tempColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _ItensCotComparativos_temp.ItensCotComparativos_tempColumnNames()
		End If
		
		Return _ColumnNames
	End Function
End Class
