Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstCapInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	''' <summary>
	''' String fields start as Nothing, so callers that read before assigning get Nothing, not an
	''' empty string.
	''' </summary>
	Private _Cap_fccap As String
	Overridable Public Property Cap_fccap() As String
		Get
			Cap_fccap = _Cap_fccap
		End Get
		
		Set(ByVal value As String)
			_Cap_fccap = value
		End Set
		
	End Property
	
	Private _Item_fccap As String
	Overridable Public Property Item_fccap() As String
		Get
			Item_fccap = _Item_fccap
		End Get
		
		Set(ByVal value As String)
			_Item_fccap = value
		End Set
		
	End Property
	
	Private _NumLayout_fccap As Integer
	Overridable Public Property NumLayout_fccap() As Integer
		Get
			NumLayout_fccap = _NumLayout_fccap
		End Get
		
		Set(ByVal value As Integer)
			_NumLayout_fccap = value
		End Set
		
	End Property
	
	Private _UsrCad_FcCap As String
	Overridable Public Property UsrCad_FcCap() As String
		Get
			UsrCad_FcCap = _UsrCad_FcCap
		End Get
		
		Set(ByVal value As String)
			_UsrCad_FcCap = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a plain Date, so it holds the default Date value until it is assigned.
	''' </summary>
	Private _DataCad_FcCap As Date
	Overridable Public Property DataCad_FcCap() As Date
		Get
			DataCad_FcCap = _DataCad_FcCap
		End Get
		
		Set(ByVal value As Date)
			_DataCad_FcCap = value
		End Set
		
	End Property
	
	Private _Ordem_FcCap As Integer
	Overridable Public Property Ordem_FcCap() As Integer
		Get
			Ordem_FcCap = _Ordem_FcCap
		End Get
		
		Set(ByVal value As Integer)
			_Ordem_FcCap = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' The first call instantiates the column-name object, and later calls return that same object.
	''' </summary>
	Public Function ColumnNames() As _FluxoCxEstCap.FluxoCxEstCapColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FluxoCxEstCap.FluxoCxEstCapColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FluxoCxEstCap.FluxoCxEstCapColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Assigns through the overridable properties, so subclass overrides run during construction;
	''' Me. is needed because the parameters shadow the property names.
	''' </summary>
	Public Sub New(ByVal Cap_fccap As String, ByVal Item_fccap As String, ByVal NumLayout_fccap As Integer, ByVal UsrCad_FcCap As String, ByVal DataCad_FcCap As Date, ByVal Ordem_FcCap As Integer)
		MyBase.New()
		Me.Cap_fccap = Cap_fccap
		Me.Item_fccap = Item_fccap
		Me.NumLayout_fccap = NumLayout_fccap
		Me.UsrCad_FcCap = UsrCad_FcCap
		Me.DataCad_FcCap = DataCad_FcCap
		Me.Ordem_FcCap = Ordem_FcCap
	End Sub

End Class
