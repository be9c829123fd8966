' Holds the values of one AdicTempoServ record. Nine Overridable properties each wrap a private
' field, the full constructor sets them all through those properties, and ColumnNames lazily
' supplies one AdicTempoServColumnNames object per instance. The fields are Private, so subclasses
' can change values only through the properties.
Imports Talledex.UAU.DAL
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdicTempoServInfo : Inherits Info

	Private _Empresa_AdT As Int16
	Private _CodProvDesc_AdT As Int16
	''' <summary>
	''' Tempo_AdT is a Byte, so it only holds 0 to 255.
	''' </summary>
	Private _Tempo_AdT As Byte
	Private _UsrCad_AdT As String
	Private _UsrAlt_AdT As String
	Private _DataCad_AdT As DateTime
	''' <summary>
	''' _DataAlt_AdT and _Anexos_AdT are Nullable but their properties are not. Reading either while
	''' it holds no value, as after New(), throws InvalidOperationException.
	''' </summary>
	Private _DataAlt_AdT As System.Nullable (Of DateTime)
	Private _Anexos_AdT As System.Nullable (Of Byte)
	''' <summary>
	''' A plain Boolean, so a new empty instance reports False here rather than no value.
	''' </summary>
	Private _TempoCompletado_AdT As Boolean

	Public Sub New()
	End Sub

	Public Sub New(
		ByVal Empresa_AdT As Int16,
		ByVal CodProvDesc_AdT As Int16,
		ByVal Tempo_AdT As Byte,
		ByVal UsrCad_AdT As String,
		ByVal UsrAlt_AdT As String,
		ByVal DataCad_AdT As DateTime,
		ByVal DataAlt_AdT As DateTime,
		ByVal Anexos_AdT As Byte,
		ByVal TempoCompletado_AdT As Boolean
	)
		' Going through the Overridable setters lets a subclass override run during construction,
		' before the subclass's own constructor body.
		Me.Empresa_AdT = Empresa_AdT
		Me.CodProvDesc_AdT = CodProvDesc_AdT
		Me.Tempo_AdT = Tempo_AdT
		Me.UsrCad_AdT = UsrCad_AdT
		Me.UsrAlt_AdT = UsrAlt_AdT
		Me.DataCad_AdT = DataCad_AdT
		' Passing DateTime.MinValue still gives the field a value. This constructor cannot leave
		' DataAlt_AdT empty.
		Me.DataAlt_AdT = DataAlt_AdT
		Me.Anexos_AdT = Anexos_AdT
		Me.TempoCompletado_AdT = TempoCompletado_AdT
	End Sub

	Public Overridable Property Empresa_AdT() As Int16
		Get
			Return _Empresa_AdT
		End Get
		Set(ByVal value As Int16)
			_Empresa_AdT = value
		End Set
	End Property
	Public Overridable Property CodProvDesc_AdT() As Int16
		Get
			Return _CodProvDesc_AdT
		End Get
		Set(ByVal value As Int16)
			_CodProvDesc_AdT = value
		End Set
	End Property
	Public Overridable Property Tempo_AdT() As Byte
		Get
			Return _Tempo_AdT
		End Get
		Set(ByVal value As Byte)
			_Tempo_AdT = value
		End Set
	End Property
	Public Overridable Property UsrCad_AdT() As String
		Get
			Return _UsrCad_AdT
		End Get
		Set(ByVal value As String)
			_UsrCad_AdT = value
		End Set
	End Property
	Public Overridable Property UsrAlt_AdT() As String
		Get
			Return _UsrAlt_AdT
		End Get
		Set(ByVal value As String)
			_UsrAlt_AdT = value
		End Set
	End Property
	Public Overridable Property DataCad_AdT() As DateTime
		Get
			Return _DataCad_AdT
		End Get
		Set(ByVal value As DateTime)
			_DataCad_AdT = value
		End Set
	End Property
	Public Overridable Property DataAlt_AdT() As DateTime
		Get
			Return _DataAlt_AdT
		End Get
		Set(ByVal value As DateTime)
			_DataAlt_AdT = value
		End Set
	End Property
	Public Overridable Property Anexos_AdT() As Byte
		Get
			Return _Anexos_AdT
		End Get
		Set(ByVal value As Byte)
			_Anexos_AdT = value
		End Set
	End Property
	Public Overridable Property TempoCompletado_AdT() As Boolean
		Get
			Return _TempoCompletado_AdT
		End Get
		Set(ByVal value As Boolean)
			_TempoCompletado_AdT = value
		End Set
	End Property

	''' <summary>
	''' Created on the first ColumnNames call, then returned again for every later call on this
	''' instance.
	''' </summary>
	Dim _colNames As _AdicTempoServ.AdicTempoServColumnNames
	Public Function ColumnNames() As _AdicTempoServ.AdicTempoServColumnNames
		If _colNames Is Nothing Then _colNames = new _AdicTempoServ.AdicTempoServColumnNames()
		Return _colNames
	End Function

End Class
