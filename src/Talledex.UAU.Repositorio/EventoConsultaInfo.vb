Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes every public member, inherited ones too, on a generated COM interface whose
''' layout shifts when members are added, removed or reordered.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EventoConsultaInfo
	Inherits Info

#Region "Construtores"

	''' <summary>
	''' Leaves strings Nothing, numbers zero, DataCad_EvtCon at Date.MinValue and the six Nullable
	''' fields empty.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Positional and complete: all nineteen values must be supplied, so a Nullable-backed property
	''' receives a stored value even when the caller passes a placeholder such as 0.
	''' </summary>
	Public Sub New( NumSeq_EvtCon As Integer, CodEmpresa_EvtCon As Short, TipoConsulta_EvtCon As Byte, TipoEvento_EvtCon As String, DataInicio_EvtCon As Date, DataTermino_EvtCon As Date, MesAno_EvtCon As Date, CPF_EvtCon As String, Status_EvtCon As Byte, Origem_EvtCon As Byte, ChaveEvento_EvtCon As String, CodRespostaIdChave_EvtCon As Integer, DescRespostaIdChave_EvtCon As String, ArqRespostaIdChaveXML_EvtCon As String, DataCad_EvtCon As Date, UsrCad_EvtCon As String, DataAlt_EvtCon As Date, UsrAlt_EvtCon As String, OpcaoData_EvtCon As Byte )
		' Runs through the Overridable setters, so subclass overrides take effect during
		' construction.
		Me.NumSeq_EvtCon = NumSeq_EvtCon
		Me.CodEmpresa_EvtCon = CodEmpresa_EvtCon
		Me.TipoConsulta_EvtCon = TipoConsulta_EvtCon
		Me.TipoEvento_EvtCon = TipoEvento_EvtCon
		Me.DataInicio_EvtCon = DataInicio_EvtCon
		Me.DataTermino_EvtCon = DataTermino_EvtCon
		Me.MesAno_EvtCon = MesAno_EvtCon
		Me.CPF_EvtCon = CPF_EvtCon
		Me.Status_EvtCon = Status_EvtCon
		Me.Origem_EvtCon = Origem_EvtCon
		Me.ChaveEvento_EvtCon = ChaveEvento_EvtCon
		Me.CodRespostaIdChave_EvtCon = CodRespostaIdChave_EvtCon
		Me.DescRespostaIdChave_EvtCon = DescRespostaIdChave_EvtCon
		Me.ArqRespostaIdChaveXML_EvtCon = ArqRespostaIdChaveXML_EvtCon
		Me.DataCad_EvtCon = DataCad_EvtCon
		Me.UsrCad_EvtCon = UsrCad_EvtCon
		Me.DataAlt_EvtCon = DataAlt_EvtCon
		Me.UsrAlt_EvtCon = UsrAlt_EvtCon
		Me.OpcaoData_EvtCon = OpcaoData_EvtCon
	End Sub

#End Region

#Region "Propriedades"

	Private _NumSeq_EvtCon As Integer
	Public Overridable Property NumSeq_EvtCon As Integer
		Get
			Return _NumSeq_EvtCon
		End Get
		Set(ByVal value As Integer)
			_NumSeq_EvtCon = value
		End Set
	End Property

	Private _CodEmpresa_EvtCon As Short
	Public Overridable Property CodEmpresa_EvtCon As Short
		Get
			Return _CodEmpresa_EvtCon
		End Get
		Set(ByVal value As Short)
			_CodEmpresa_EvtCon = value
		End Set
	End Property

	Private _TipoConsulta_EvtCon As Byte
	Public Overridable Property TipoConsulta_EvtCon As Byte
		Get
			Return _TipoConsulta_EvtCon
		End Get
		Set(ByVal value As Byte)
			_TipoConsulta_EvtCon = value
		End Set
	End Property

	Private _TipoEvento_EvtCon As String
	Public Overridable Property TipoEvento_EvtCon As String
		Get
			Return _TipoEvento_EvtCon
		End Get
		Set(ByVal value As String)
			_TipoEvento_EvtCon = value
		End Set
	End Property

	''' <summary>
	''' Reading DataInicio_EvtCon before it is assigned throws InvalidOperationException from
	''' .Value.
	''' </summary>
	Private _DataInicio_EvtCon As Nullable(Of Date)
	Public Overridable Property DataInicio_EvtCon As Date
		Get
			Return _DataInicio_EvtCon.Value
		End Get
		Set(ByVal value As Date)
			_DataInicio_EvtCon = value
		End Set
	End Property

	Private _DataTermino_EvtCon As Nullable(Of Date)
	Public Overridable Property DataTermino_EvtCon As Date
		Get
			Return _DataTermino_EvtCon.Value
		End Get
		Set(ByVal value As Date)
			_DataTermino_EvtCon = value
		End Set
	End Property

	''' <summary>
	''' Keeps the full Date exactly as assigned, day and time included; nothing here trims it to a
	''' month.
	''' </summary>
	Private _MesAno_EvtCon As Nullable(Of Date)
	Public Overridable Property MesAno_EvtCon As Date
		Get
			Return _MesAno_EvtCon.Value
		End Get
		Set(ByVal value As Date)
			_MesAno_EvtCon = value
		End Set
	End Property

	''' <summary>
	''' Stored as text with no formatting or digit check, so leading zeros survive exactly as
	''' assigned.
	''' </summary>
	Private _CPF_EvtCon As String
	Public Overridable Property CPF_EvtCon As String
		Get
			Return _CPF_EvtCon
		End Get
		Set(ByVal value As String)
			_CPF_EvtCon = value
		End Set
	End Property

	Private _Status_EvtCon As Byte
	Public Overridable Property Status_EvtCon As Byte
		Get
			Return _Status_EvtCon
		End Get
		Set(ByVal value As Byte)
			_Status_EvtCon = value
		End Set
	End Property

	Private _Origem_EvtCon As Byte
	Public Overridable Property Origem_EvtCon As Byte
		Get
			Return _Origem_EvtCon
		End Get
		Set(ByVal value As Byte)
			_Origem_EvtCon = value
		End Set
	End Property

	Private _ChaveEvento_EvtCon As String
	Public Overridable Property ChaveEvento_EvtCon As String
		Get
			Return _ChaveEvento_EvtCon
		End Get
		Set(ByVal value As String)
			_ChaveEvento_EvtCon = value
		End Set
	End Property

	Private _CodRespostaIdChave_EvtCon As Nullable(Of Integer)
	Public Overridable Property CodRespostaIdChave_EvtCon As Integer
		Get
			Return _CodRespostaIdChave_EvtCon.Value
		End Get
		Set(ByVal value As Integer)
			_CodRespostaIdChave_EvtCon = value
		End Set
	End Property

	Private _DescRespostaIdChave_EvtCon As String
	Public Overridable Property DescRespostaIdChave_EvtCon As String
		Get
			Return _DescRespostaIdChave_EvtCon
		End Get
		Set(ByVal value As String)
			_DescRespostaIdChave_EvtCon = value
		End Set
	End Property

	Private _ArqRespostaIdChaveXML_EvtCon As String
	Public Overridable Property ArqRespostaIdChaveXML_EvtCon As String
		Get
			Return _ArqRespostaIdChaveXML_EvtCon
		End Get
		Set(ByVal value As String)
			_ArqRespostaIdChaveXML_EvtCon = value
		End Set
	End Property

	''' <summary>
	''' DataCad_EvtCon is a plain Date that reads Date.MinValue when unset, whereas DataAlt_EvtCon
	''' below throws instead.
	''' </summary>
	Private _DataCad_EvtCon As Date
	Public Overridable Property DataCad_EvtCon As Date
		Get
			Return _DataCad_EvtCon
		End Get
		Set(ByVal value As Date)
			_DataCad_EvtCon = value
		End Set
	End Property

	Private _UsrCad_EvtCon As String
	Public Overridable Property UsrCad_EvtCon As String
		Get
			Return _UsrCad_EvtCon
		End Get
		Set(ByVal value As String)
			_UsrCad_EvtCon = value
		End Set
	End Property

	Private _DataAlt_EvtCon As Nullable(Of Date)
	Public Overridable Property DataAlt_EvtCon As Date
		Get
			Return _DataAlt_EvtCon.Value
		End Get
		Set(ByVal value As Date)
			_DataAlt_EvtCon = value
		End Set
	End Property

	Private _UsrAlt_EvtCon As String
	Public Overridable Property UsrAlt_EvtCon As String
		Get
			Return _UsrAlt_EvtCon
		End Get
		Set(ByVal value As String)
			_UsrAlt_EvtCon = value
		End Set
	End Property

	''' <summary>
	''' OpcaoData_EvtCon is the only Byte property here with Nullable storage; the others read 0
	''' when unset, but this one throws until a value is stored.
	''' </summary>
	Private _OpcaoData_EvtCon As Nullable(Of Byte)
	Public Overridable Property OpcaoData_EvtCon As Byte
		Get
			Return _OpcaoData_EvtCon.Value
		End Get
		Set(ByVal value As Byte)
			_OpcaoData_EvtCon = value
		End Set
	End Property

#End Region

#Region " ColumnNames "

	Private _columnNames As _EventoConsulta.EventoConsultaColumnNames
	''' <summary>
	''' Retorna um objeto <see cref="_EventoConsulta.EventoConsultaColumnNames"/>
	''' </summary>
	Public Function ColumnNames() As _EventoConsulta.EventoConsultaColumnNames
		' First call creates the object; later calls on this instance return that same object.
		If (_columnNames Is Nothing) Then _columnNames = New _EventoConsulta.EventoConsultaColumnNames()
		Return _columnNames
	End Function

#End Region

End Class
