' Holds seven column values as read/write properties over Protected fields. They are filled
' through the setters or the seven-argument constructor, and a column-names object is built on
' first request and reused. Only Anexo_gExp is kept in a Nullable field, so it is the one property
' that throws when read before being set.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' Assigns all seven values through the Overridable setters, which also gives Anexo_gExp a
	''' value.
	''' </summary>
	Public Sub New(Num_gExp as Int32, Descricao_gExp as String, ObsCompl_gExp as String, AtivoInativo_gExp as Byte, Anexo_gExp as Byte, UsrAlt_gExp as String, DataAlt_gExp as DateTime)
		MyBase.New()
		Me.Num_gExp = Num_gExp
		Me.Descricao_gExp = Descricao_gExp
		Me.ObsCompl_gExp = ObsCompl_gExp
		Me.AtivoInativo_gExp = AtivoInativo_gExp
		Me.Anexo_gExp = Anexo_gExp
		Me.UsrAlt_gExp = UsrAlt_gExp
		Me.DataAlt_gExp = DataAlt_gExp
	End Sub
	#End Region

#Region "Propiedades"
	Protected _Num_gExp as Int32
	Public Overridable Property Num_gExp() As Int32
		Get
			Return _Num_gExp
		End Get
		Set(Byval Value As Int32)
			_Num_gExp = Value
		End Set
	End Property

	Protected _Descricao_gExp as String
	Public Overridable Property Descricao_gExp() As String
		Get
			Return _Descricao_gExp
		End Get
		Set(Byval Value As String)
			_Descricao_gExp = Value
		End Set
	End Property

	Protected _ObsCompl_gExp as String
	Public Overridable Property ObsCompl_gExp() As String
		Get
			Return _ObsCompl_gExp
		End Get
		Set(Byval Value As String)
			_ObsCompl_gExp = Value
		End Set
	End Property

	''' <summary>
	''' AtivoInativo_gExp and Anexo_gExp are both Byte, yet only Anexo_gExp can be unset; this one
	''' reads as 0 on an empty instance.
	''' </summary>
	Protected _AtivoInativo_gExp as Byte
	Public Overridable Property AtivoInativo_gExp() As Byte
		Get
			Return _AtivoInativo_gExp
		End Get
		Set(Byval Value As Byte)
			_AtivoInativo_gExp = Value
		End Set
	End Property

	''' <summary>
	''' The getter returns .Value, so after the empty constructor it throws
	''' InvalidOperationException until assigned. A subclass setting the Protected field to Nothing
	''' puts it back in that state.
	''' </summary>
	Protected _Anexo_gExp as Nullable(Of Byte)
	Public Overridable Property Anexo_gExp() As Byte
		Get
			Return _Anexo_gExp.Value
		End Get
		Set(Byval Value As Byte)
			_Anexo_gExp = Value
		End Set
	End Property

	Protected _UsrAlt_gExp as String
	Public Overridable Property UsrAlt_gExp() As String
		Get
			Return _UsrAlt_gExp
		End Get
		Set(Byval Value As String)
			_UsrAlt_gExp = Value
		End Set
	End Property

	Protected _DataAlt_gExp as DateTime
	Public Overridable Property DataAlt_gExp() As DateTime
		Get
			Return _DataAlt_gExp
		End Get
		Set(Byval Value As DateTime)
			_DataAlt_gExp = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrupoExposicao.GrupoExposicaoColumnNames
	Public Function ColumnNames As _GrupoExposicao.GrupoExposicaoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrupoExposicao.GrupoExposicaoColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
