' Holds one record's values as typed, overridable properties on a DAL.Info subclass, and exposes
' them to COM through an automatically generated dual interface. Values arrive either one at a
' time through the setters after the empty constructor, or all at once through the full
' constructor, which sends every argument through those same setters. ColumnNames lazily supplies
' one column-name object per instance. Two backing fields are nullable while their properties are
' not, so those two must be assigned before they are read.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface from the public members, so COM clients
''' can bind early or late; adding, removing or reordering public members changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FichaFuncInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	Private _NumCapRH_FFunc As Integer
	Overridable Public Property NumCapRH_FFunc() As Integer
		Get
			NumCapRH_FFunc = _NumCapRH_FFunc
		End Get
		
		Set(ByVal value As Integer)
			_NumCapRH_FFunc = value
		End Set
		
	End Property
	
	''' <summary>
	''' Byte holds 0 to 255; with Option Strict off, assigning a wider value such as 300 still
	''' compiles and then throws OverflowException at run time.
	''' </summary>
	Private _NumTOc_FFunc As Byte
	Overridable Public Property NumTOc_FFunc() As Byte
		Get
			NumTOc_FFunc = _NumTOc_FFunc
		End Get
		
		Set(ByVal value As Byte)
			_NumTOc_FFunc = value
		End Set
		
	End Property
	
	Private _Num_FFunc As Short
	Overridable Public Property Num_FFunc() As Short
		Get
			Num_FFunc = _Num_FFunc
		End Get
		
		Set(ByVal value As Short)
			_Num_FFunc = value
		End Set
		
	End Property
	
	Private _DataOcorr_FFunc As Date
	Overridable Public Property DataOcorr_FFunc() As Date
		Get
			DataOcorr_FFunc = _DataOcorr_FFunc
		End Get
		
		Set(ByVal value As Date)
			_DataOcorr_FFunc = value
		End Set
		
	End Property
	
	Private _DataCad_FFunc As Date
	Overridable Public Property DataCad_FFunc() As Date
		Get
			DataCad_FFunc = _DataCad_FFunc
		End Get
		
		Set(ByVal value As Date)
			_DataCad_FFunc = value
		End Set
		
	End Property
	
	Private _UsrCad_FFunc As String
	Overridable Public Property UsrCad_FFunc() As String
		Get
			UsrCad_FFunc = _UsrCad_FFunc
		End Get
		
		Set(ByVal value As String)
			_UsrCad_FFunc = value
		End Set
		
	End Property
	
	''' <summary>
	''' The field is Nullable(Of Byte) but the property is Byte, so the getter converts implicitly;
	''' until something is assigned, the field has no value and reading the property throws
	''' InvalidOperationException, while any assignment, even 0, gives it a value.
	''' </summary>
	Private _Anexos_FFunc As Nullable(Of Byte)
	Overridable Public Property Anexos_FFunc() As Byte
		Get
			Anexos_FFunc = _Anexos_FFunc
		End Get
		
		Set(ByVal value As Byte)
			_Anexos_FFunc = value
		End Set
		
	End Property
	
	Private _Descricao_FFunc As String
	Overridable Public Property Descricao_FFunc() As String
		Get
			Descricao_FFunc = _Descricao_FFunc
		End Get
		
		Set(ByVal value As String)
			_Descricao_FFunc = value
		End Set
		
	End Property
	
	''' <summary>
	''' Uses the same nullable-field pattern, so reading DataTermOcorr_FFunc before it is assigned
	''' throws InvalidOperationException.
	''' </summary>
	Private _DataTermOcorr_FFunc As Nullable(Of Date)
	Overridable Public Property DataTermOcorr_FFunc() As Date
		Get
			DataTermOcorr_FFunc = _DataTermOcorr_FFunc
		End Get
		
		Set(ByVal value As Date)
			_DataTermOcorr_FFunc = value
		End Set
		
	End Property
	
	Private _Observacao_FFunc As String
	Overridable Public Property Observacao_FFunc() As String
		Get
			Observacao_FFunc = _Observacao_FFunc
		End Get
		
		Set(ByVal value As String)
			_Observacao_FFunc = value
		End Set
		
	End Property
	
	Private _Sefip_Ffunc As Boolean
	Overridable Public Property Sefip_Ffunc() As Boolean
		Get
			Sefip_Ffunc = _Sefip_Ffunc
		End Get
		
		Set(ByVal value As Boolean)
			_Sefip_Ffunc = value
		End Set
		
	End Property
	
	Private _CAGEDRAIS_FFunc As Boolean
	Overridable Public Property CAGEDRAIS_FFunc() As Boolean
		Get
			CAGEDRAIS_FFunc = _CAGEDRAIS_FFunc
		End Get
		
		Set(ByVal value As Boolean)
			_CAGEDRAIS_FFunc = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Builds the column-name object on the first call and caches it in m_ColumnNames, so later
	''' calls on this instance return that same object.
	''' </summary>
	Public Function ColumnNames() As _FichaFunc.FichaFuncColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FichaFunc.FichaFuncColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FichaFunc.FichaFuncColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Assigns through the properties rather than the fields, so a subclass override of any
	''' property runs here, before the subclass constructor body; Me. is required because each
	''' parameter shadows the property of the same name.
	''' </summary>
	Public Sub New(ByVal NumCapRH_FFunc As Integer, ByVal NumTOc_FFunc As Byte, ByVal Num_FFunc As Short, ByVal DataOcorr_FFunc As Date, ByVal DataCad_FFunc As Date, ByVal UsrCad_FFunc As String, ByVal Anexos_FFunc As Byte, ByVal Descricao_FFunc As String, ByVal DataTermOcorr_FFunc As Date, ByVal Observacao_FFunc As String, ByVal Sefip_Ffunc As Boolean, ByVal CAGEDRAIS_FFunc As Boolean)
		MyBase.New()
		Me.NumCapRH_FFunc = NumCapRH_FFunc
		Me.NumTOc_FFunc = NumTOc_FFunc
		Me.Num_FFunc = Num_FFunc
		Me.DataOcorr_FFunc = DataOcorr_FFunc
		Me.DataCad_FFunc = DataCad_FFunc
		Me.UsrCad_FFunc = UsrCad_FFunc
		Me.Anexos_FFunc = Anexos_FFunc
		Me.Descricao_FFunc = Descricao_FFunc
		Me.DataTermOcorr_FFunc = DataTermOcorr_FFunc
		Me.Observacao_FFunc = Observacao_FFunc
		Me.Sefip_Ffunc = Sefip_Ffunc
		Me.CAGEDRAIS_FFunc = CAGEDRAIS_FFunc
	End Sub

End Class
