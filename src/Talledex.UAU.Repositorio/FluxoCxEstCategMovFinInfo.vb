Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstCategMovFinInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	''' <summary>
	''' This is a plain Integer, so it reads as 0 until it is assigned.
	''' </summary>
	Private _Num_fcc As Integer
	Overridable Public Property Num_fcc() As Integer
		Get
			Num_fcc = _Num_fcc
		End Get
		
		Set(ByVal value As Integer)
			_Num_fcc = value
		End Set
		
	End Property
	
	Private _CategMovFin_fcc As String
	Overridable Public Property CategMovFin_fcc() As String
		Get
			CategMovFin_fcc = _CategMovFin_fcc
		End Get
		
		Set(ByVal value As String)
			_CategMovFin_fcc = value
		End Set
		
	End Property
	
	Private _NumLayout_fcc As Integer
	Overridable Public Property NumLayout_fcc() As Integer
		Get
			NumLayout_fcc = _NumLayout_fcc
		End Get
		
		Set(ByVal value As Integer)
			_NumLayout_fcc = value
		End Set
		
	End Property
	
	Private _Item_fcc As String
	Overridable Public Property Item_fcc() As String
		Get
			Item_fcc = _Item_fcc
		End Get
		
		Set(ByVal value As String)
			_Item_fcc = value
		End Set
		
	End Property
	
	Private _UsrCad_fcc As String
	Overridable Public Property UsrCad_fcc() As String
		Get
			UsrCad_fcc = _UsrCad_fcc
		End Get
		
		Set(ByVal value As String)
			_UsrCad_fcc = value
		End Set
		
	End Property
	
	''' <summary>
	''' The field is Nullable(Of Date) but the property is Date; reading it after the empty
	''' constructor, before any assignment, throws InvalidOperationException from the implicit
	''' conversion.
	''' </summary>
	Private _DataCad_fcc As Nullable(Of Date)
	Overridable Public Property DataCad_fcc() As Date
		Get
			DataCad_fcc = _DataCad_fcc
		End Get
		
		Set(ByVal value As Date)
			_DataCad_fcc = value
		End Set
		
	End Property
	
	Private _Ordem_fcc As Integer
	Overridable Public Property Ordem_fcc() As Integer
		Get
			Ordem_fcc = _Ordem_fcc
		End Get
		
		Set(ByVal value As Integer)
			_Ordem_fcc = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Lazily creates the column-name object, then returns the cached instance on every later call.
	''' </summary>
	Public Function ColumnNames() As _FluxoCxEstCategMovFin.FluxoCxEstCategMovFinColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FluxoCxEstCategMovFin.FluxoCxEstCategMovFinColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FluxoCxEstCategMovFin.FluxoCxEstCategMovFinColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Every argument goes through its overridable property, so DataCad_fcc always holds a value
	''' after this constructor.
	''' </summary>
	Public Sub New(ByVal Num_fcc As Integer, ByVal CategMovFin_fcc As String, ByVal NumLayout_fcc As Integer, ByVal Item_fcc As String, ByVal UsrCad_fcc As String, ByVal DataCad_fcc As Date, ByVal Ordem_fcc As Integer)
		MyBase.New()
		Me.Num_fcc = Num_fcc
		Me.CategMovFin_fcc = CategMovFin_fcc
		Me.NumLayout_fcc = NumLayout_fcc
		Me.Item_fcc = Item_fcc
		Me.UsrCad_fcc = UsrCad_fcc
		Me.DataCad_fcc = DataCad_fcc
		Me.Ordem_fcc = Ordem_fcc
	End Sub

End Class
