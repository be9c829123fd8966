Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL


''' <summary>
''' As in the other record classes, AutoDual ties early-bound COM clients to the order and
''' signatures of the public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCotPrecoMetaInfo
	Inherits Talledex.UAU.DAL.Info
	'---------------------------------------------------------------------------------------
	' Instance variables. The different fields that are stored in one
	' ActiveX object of this class.
	'---------------------------------------------------------------------------------------
	Private _Empresa_ItCotMeta As Short
	''' <summary>
	''' These fields are Private, unlike in the other record classes, so a subclass can reach
	''' them only through the properties.
	''' </summary>
	Private _NumCot_ItCotMeta As Integer
	Private _NumPrecoMeta_ItCotMeta As Integer
	
	'---------------------------------------------------------------------------------------
	' Constructor. The values are set when an object is created from this class.
	'---------------------------------------------------------------------------------------
	Public Sub New()
	End Sub
	
	''' <summary>
	''' All three fields are plain values, so an object from the empty constructor reads 0 for
	''' each and no getter here can throw.
	''' </summary>
	Public Sub New(ByVal Empresa_ItCotMeta As Short, ByVal NumCot_ItCotMeta As Integer, ByVal NumPrecoMeta_ItCotMeta As Integer)
		
		Me.Empresa_ItCotMeta = Empresa_ItCotMeta
		Me.NumCot_ItCotMeta = NumCot_ItCotMeta
		Me.NumPrecoMeta_ItCotMeta = NumPrecoMeta_ItCotMeta
		
	End Sub
	
	'---------------------------------------------------------------------------------------
	' Properties used to set (Let) or get (Get) properties of the class.
	'---------------------------------------------------------------------------------------
	
	Public Overridable Property Empresa_ItCotMeta() As Short
		Get
			Return _Empresa_ItCotMeta
		End Get
		Set(ByVal Value As Short)
			_Empresa_ItCotMeta = Value
		End Set
	End Property
	
	Public Overridable Property NumCot_ItCotMeta() As Integer
		Get
			Return _NumCot_ItCotMeta
		End Get
		Set(ByVal Value As Integer)
			_NumCot_ItCotMeta = Value
		End Set
	End Property
	
	Public Overridable Property NumPrecoMeta_ItCotMeta() As Integer
		Get
			Return _NumPrecoMeta_ItCotMeta
		End Get
		Set(ByVal Value As Integer)
			_NumPrecoMeta_ItCotMeta = Value
		End Set
	End Property
	
	'---------------------------------------------------------------------------------------
	' Reader functions for the class. Used to access information carried in one
	' object of this class.
	'---------------------------------------------------------------------------------------
	
	Private _ColumnNames As _ItensCotPrecoMeta.ItensCotPrecoMetaColumnNames
	
	''' <summary>
	''' The column-name object is built on the first call and reused afterwards, so every call
	''' on one record returns the same instance.
	''' </summary>
	Public Function ColumnNames() As _ItensCotPrecoMeta.ItensCotPrecoMetaColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _ItensCotPrecoMeta.ItensCotPrecoMetaColumnNames()
		End If
		
		Return _ColumnNames
	End Function
End Class
