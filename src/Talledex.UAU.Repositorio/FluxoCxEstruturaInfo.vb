Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstruturaInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	Private _NumLayout_Fce As Integer
	Overridable Public Property NumLayout_Fce() As Integer
		Get
			NumLayout_Fce = _NumLayout_Fce
		End Get
		
		Set(ByVal value As Integer)
			_NumLayout_Fce = value
		End Set
		
	End Property
	
	Private _Item_Fce As String
	Overridable Public Property Item_Fce() As String
		Get
			Item_Fce = _Item_Fce
		End Get
		
		Set(ByVal value As String)
			_Item_Fce = value
		End Set
		
	End Property
	
	Private _Tipo_Fce As String
	Overridable Public Property Tipo_Fce() As String
		Get
			Tipo_Fce = _Tipo_Fce
		End Get
		
		Set(ByVal value As String)
			_Tipo_Fce = value
		End Set
		
	End Property
	
	Private _Formula_Fce As String
	Overridable Public Property Formula_Fce() As String
		Get
			Formula_Fce = _Formula_Fce
		End Get
		
		Set(ByVal value As String)
			_Formula_Fce = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a plain Double, so it reads as 0 until it is assigned.
	''' </summary>
	Private _Fator_Fce As Double
	Overridable Public Property Fator_Fce() As Double
		Get
			Fator_Fce = _Fator_Fce
		End Get
		
		Set(ByVal value As Double)
			_Fator_Fce = value
		End Set
		
	End Property
	
	''' <summary>
	''' This member has no _Fce suffix, unlike the rest; its name is part of the public and
	''' COM-visible surface as it stands.
	''' </summary>
	Private _UsrCad As String
	Overridable Public Property UsrCad() As String
		Get
			UsrCad = _UsrCad
		End Get
		
		Set(ByVal value As String)
			_UsrCad = value
		End Set
		
	End Property
	
	Private _DataCad_Fce As Date
	Overridable Public Property DataCad_Fce() As Date
		Get
			DataCad_Fce = _DataCad_Fce
		End Get
		
		Set(ByVal value As Date)
			_DataCad_Fce = value
		End Set
		
	End Property
	
	Private _UsrAlt_Fce As String
	Overridable Public Property UsrAlt_Fce() As String
		Get
			UsrAlt_Fce = _UsrAlt_Fce
		End Get
		
		Set(ByVal value As String)
			_UsrAlt_Fce = value
		End Set
		
	End Property
	
	''' <summary>
	''' A nullable Date sits behind a Date property, so reading it before assignment throws
	''' InvalidOperationException.
	''' </summary>
	Private _DataAlt_Fce As Nullable(Of Date)
	Overridable Public Property DataAlt_Fce() As Date
		Get
			DataAlt_Fce = _DataAlt_Fce
		End Get
		
		Set(ByVal value As Date)
			_DataAlt_Fce = value
		End Set
		
	End Property
	
	Private _Visivel_Fce As Boolean
	Overridable Public Property Visivel_Fce() As Boolean
		Get
			Visivel_Fce = _Visivel_Fce
		End Get
		
		Set(ByVal value As Boolean)
			_Visivel_Fce = value
		End Set
		
	End Property
	
	''' <summary>
	''' Combines both rules: reading while the field is empty throws InvalidOperationException, and
	''' assigning a value above 255 throws OverflowException with Option Strict off.
	''' </summary>
	Private _Anexos As Nullable(Of Byte)
	Overridable Public Property Anexos() As Byte
		Get
			Anexos = _Anexos
		End Get
		
		Set(ByVal value As Byte)
			_Anexos = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a plain Boolean, so it defaults to False.
	''' </summary>
	Private _TipoEst_Fce As Boolean
	Overridable Public Property TipoEst_Fce() As Boolean
		Get
			TipoEst_Fce = _TipoEst_Fce
		End Get
		
		Set(ByVal value As Boolean)
			_TipoEst_Fce = value
		End Set
		
	End Property
	
	Private _Descricao_fce As String
	Overridable Public Property Descricao_fce() As String
		Get
			Descricao_fce = _Descricao_fce
		End Get
		
		Set(ByVal value As String)
			_Descricao_fce = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' The first call creates the column-name object, and later calls return that same cached
	''' object.
	''' </summary>
	Public Function ColumnNames() As _FluxoCxEstrutura.FluxoCxEstruturaColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FluxoCxEstrutura.FluxoCxEstruturaColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FluxoCxEstrutura.FluxoCxEstruturaColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Assigns all thirteen values through the overridable properties, which leaves both nullable
	''' fields holding values; Me. is required because each parameter shadows the property with the
	''' same name.
	''' </summary>
	Public Sub New(ByVal NumLayout_Fce As Integer, ByVal Item_Fce As String, ByVal Tipo_Fce As String, ByVal Formula_Fce As String, ByVal Fator_Fce As Double, ByVal UsrCad As String, ByVal DataCad_Fce As Date, ByVal UsrAlt_Fce As String, ByVal DataAlt_Fce As Date, ByVal Visivel_Fce As Boolean, ByVal Anexos As Byte, ByVal TipoEst_Fce As Boolean, ByVal Descricao_fce As String)
		MyBase.New()
		Me.NumLayout_Fce = NumLayout_Fce
		Me.Item_Fce = Item_Fce
		Me.Tipo_Fce = Tipo_Fce
		Me.Formula_Fce = Formula_Fce
		Me.Fator_Fce = Fator_Fce
		Me.UsrCad = UsrCad
		Me.DataCad_Fce = DataCad_Fce
		Me.UsrAlt_Fce = UsrAlt_Fce
		Me.DataAlt_Fce = DataAlt_Fce
		Me.Visivel_Fce = Visivel_Fce
		Me.Anexos = Anexos
		Me.TipoEst_Fce = TipoEst_Fce
		Me.Descricao_fce = Descricao_fce
	End Sub

End Class
