''' <summary>
''' Holds one record's values as typed properties over DAL.Info, exposed to COM through an AutoDual
''' class interface. Only DataAlt_SindCont is backed by a Nullable field, so it is the one property
''' that cannot be read before it is assigned. The full constructor sets every field through the
''' properties, and ColumnNames lazily builds and caches one helper object.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterfaceAttribute(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SindContribuicaoInfo
	Inherits DAL.Info

#Region " Attributes "

	Private _CodPes_SindCont As Int32
	Private _Tipo_SindCont As Byte
	Private _CodProvDesc_SindCont As Int16
	Private _UrsCad_SindCont As String
	Private _DataCad_SindCont As Date
	Private _UrsAlt_SindCont As String
	''' <summary>
	''' Stays empty after the parameterless constructor, while the other fields take their type
	''' defaults; assigning any Date through the property fills it.
	''' </summary>
	Private _DataAlt_SindCont As Nullable(Of Date)
	''' <summary>
	''' Plain Byte, so TipoDecTerc_SindCont reads 0 until assigned.
	''' </summary>
	Private _TipoDecTerc_SindCont As Byte

#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Requires a Date for DataAlt_SindCont, so an instance built here always has that field
	''' filled. The UrsCad and UrsAlt strings are stored as given, including Nothing.
	''' </summary>
	Public Sub New(ByVal CodPes_SindCont As Int32, ByVal Tipo_SindCont As Byte, ByVal CodProvDesc_SindCont As Int16, ByVal UrsCad_SindCont As String, ByVal DataCad_SindCont As Date, ByVal UrsAlt_SindCont As String, ByVal DataAlt_SindCont As Date, ByVal TipoDecTerc_SindCont As Byte)
		Me.CodPes_SindCont = CodPes_SindCont
		Me.Tipo_SindCont = Tipo_SindCont
		Me.CodProvDesc_SindCont = CodProvDesc_SindCont
		Me.UrsCad_SindCont = UrsCad_SindCont
		Me.DataCad_SindCont = DataCad_SindCont
		Me.UrsAlt_SindCont = UrsAlt_SindCont

		Me.DataAlt_SindCont = DataAlt_SindCont

		Me.TipoDecTerc_SindCont = TipoDecTerc_SindCont
	End Sub

#End Region

#Region " ColumnNames "

	Private _ColumnNames As _SindContribuicao.SindContribuicaoColumnNames

	Public Function ColumnNames() As _SindContribuicao.SindContribuicaoColumnNames
	If _ColumnNames Is Nothing Then 
		' Created once per instance, on first use.
		_ColumnNames = New _SindContribuicao.SindContribuicaoColumnNames()
	End If
	Return _ColumnNames
	End Function

#End Region

#Region " Properties "

	Public Overridable Property CodPes_SindCont() As Int32
		Get
			Return Me._CodPes_SindCont
		End Get
		Set(ByVal Value As Int32)
			Me._CodPes_SindCont = Value
		End Set
	End Property

	Public Overridable Property Tipo_SindCont() As Byte
		Get
			Return Me._Tipo_SindCont
		End Get
		Set(ByVal Value As Byte)
			Me._Tipo_SindCont = Value
		End Set
	End Property

	Public Overridable Property CodProvDesc_SindCont() As Int16
		Get
			Return Me._CodProvDesc_SindCont
		End Get
		Set(ByVal Value As Int16)
			Me._CodProvDesc_SindCont = Value
		End Set
	End Property

	Public Overridable Property UrsCad_SindCont() As String
		Get
			Return Me._UrsCad_SindCont
		End Get
		Set(ByVal Value As String)
			Me._UrsCad_SindCont = Value
		End Set
	End Property

	Public Overridable Property DataCad_SindCont() As Date
		Get
			Return Me._DataCad_SindCont
		End Get
		Set(ByVal Value As Date)
			Me._DataCad_SindCont = Value
		End Set
	End Property

	Public Overridable Property UrsAlt_SindCont() As String
		Get
			Return Me._UrsAlt_SindCont
		End Get
		Set(ByVal Value As String)
			Me._UrsAlt_SindCont = Value
		End Set
	End Property

	Public Overridable Property DataAlt_SindCont() As Date
		Get
			' Throws InvalidOperationException when _DataAlt_SindCont is empty, which can only
			' happen after the parameterless constructor and before any assignment.
			Return Me._DataAlt_SindCont.Value
		End Get
		Set(ByVal Value As Date)
			Me._DataAlt_SindCont = Value
		End Set
	End Property

	Public Overridable Property TipoDecTerc_SindCont() As Byte
		Get
			Return Me._TipoDecTerc_SindCont
		End Get
		Set(ByVal Value As Byte)
			Me._TipoDecTerc_SindCont = Value
		End Set
	End Property

#End Region


End Class
