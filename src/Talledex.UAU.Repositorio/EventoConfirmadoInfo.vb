Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' With AutoDual the COM interface is derived from the public member list, inherited members
''' included; reordering or changing properties alters it for early-bound COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EventoConfirmadoInfo
	Inherits Info

#Region "Construtores"

	''' <summary>
	''' Fields start at defaults: Nothing for strings, zero for the Integer, Long and Byte fields,
	''' Date.MinValue for DtCadastro_evtc, and empty for the eleven Nullable fields.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' All thirty-two parameters are positional and required; a caller with no real value for a
	''' Nullable-backed property must still pass something, such as 0, and that value is then stored
	''' as present.
	''' </summary>
	Public Sub New( CodEmp_evtc As Integer, NumSeq_evtc As Long, NumLote_evtc As Long, ChaveAcesso_evtc As String, CodTipo_evtc As String, Situacao_evtc As Byte, GrupoEvento_evtc As Byte, TipoEnvio_evtc As Byte, ReciboEntrega_evtc As String, TipoAmbiente_evtc As Byte, ProcEmissao_evtc As Byte, VerProcEmissao_evtc As String, CodResProc_evtc As Integer, DtCadastro_evtc As Date, DtEntrega_evtc As Date, DtRetorno_evtc As Date, Retificacao_evtc As Byte, AcaoEvento_evtc As Byte, IdRegistro_evtc As String, XMLEvento_evtc As String, UsrAlt_evtc As String, CodObr_evtc As String, NumSeqEvtcRetif_evtc As Long, CodEmpEvtcRetif_evtc As Integer, NumCapRH_evtc As Integer, DataFolha_evtc As Date, VersaoLayout_evtc As String, CodResposta_evtc As Integer, DataInicio_evtc As Date, DataTermino_evtc As Date, AtInat_evtc As Byte, ReciboManual_evtc As String )
		' These assignments go through the Overridable setters, so any subclass override executes
		' while this constructor is still running.
		Me.CodEmp_evtc = CodEmp_evtc
		Me.NumSeq_evtc = NumSeq_evtc
		Me.NumLote_evtc = NumLote_evtc
		Me.ChaveAcesso_evtc = ChaveAcesso_evtc
		Me.CodTipo_evtc = CodTipo_evtc
		Me.Situacao_evtc = Situacao_evtc
		Me.GrupoEvento_evtc = GrupoEvento_evtc
		Me.TipoEnvio_evtc = TipoEnvio_evtc
		Me.ReciboEntrega_evtc = ReciboEntrega_evtc
		Me.TipoAmbiente_evtc = TipoAmbiente_evtc
		Me.ProcEmissao_evtc = ProcEmissao_evtc
		Me.VerProcEmissao_evtc = VerProcEmissao_evtc
		Me.CodResProc_evtc = CodResProc_evtc
		Me.DtCadastro_evtc = DtCadastro_evtc
		Me.DtEntrega_evtc = DtEntrega_evtc
		Me.DtRetorno_evtc = DtRetorno_evtc
		Me.Retificacao_evtc = Retificacao_evtc
		Me.AcaoEvento_evtc = AcaoEvento_evtc
		Me.IdRegistro_evtc = IdRegistro_evtc
		Me.XMLEvento_evtc = XMLEvento_evtc
		Me.UsrAlt_evtc = UsrAlt_evtc
		Me.CodObr_evtc = CodObr_evtc
		Me.NumSeqEvtcRetif_evtc = NumSeqEvtcRetif_evtc
		Me.CodEmpEvtcRetif_evtc = CodEmpEvtcRetif_evtc
		Me.NumCapRH_evtc = NumCapRH_evtc
		Me.DataFolha_evtc = DataFolha_evtc
		Me.VersaoLayout_evtc = VersaoLayout_evtc
		Me.CodResposta_evtc = CodResposta_evtc
		Me.DataInicio_evtc = DataInicio_evtc
		Me.DataTermino_evtc = DataTermino_evtc
		Me.AtInat_evtc = AtInat_evtc
		Me.ReciboManual_evtc = ReciboManual_evtc
	End Sub

#End Region

#Region "Propriedades"

	Private _CodEmp_evtc As Integer
	Public Overridable Property CodEmp_evtc As Integer
		Get
			Return _CodEmp_evtc
		End Get
		Set(ByVal value As Integer)
			_CodEmp_evtc = value
		End Set
	End Property

	Private _NumSeq_evtc As Long
	Public Overridable Property NumSeq_evtc As Long
		Get
			Return _NumSeq_evtc
		End Get
		Set(ByVal value As Long)
			_NumSeq_evtc = value
		End Set
	End Property

	''' <summary>
	''' First of the Nullable-backed properties: the getter returns .Value, which throws
	''' InvalidOperationException until a value has been set, and no setter here can return it to
	''' empty.
	''' </summary>
	Private _NumLote_evtc As Nullable(Of Long)
	Public Overridable Property NumLote_evtc As Long
		Get
			Return _NumLote_evtc.Value
		End Get
		Set(ByVal value As Long)
			_NumLote_evtc = value
		End Set
	End Property

	Private _ChaveAcesso_evtc As String
	Public Overridable Property ChaveAcesso_evtc As String
		Get
			Return _ChaveAcesso_evtc
		End Get
		Set(ByVal value As String)
			_ChaveAcesso_evtc = value
		End Set
	End Property

	Private _CodTipo_evtc As String
	Public Overridable Property CodTipo_evtc As String
		Get
			Return _CodTipo_evtc
		End Get
		Set(ByVal value As String)
			_CodTipo_evtc = value
		End Set
	End Property

	Private _Situacao_evtc As Byte
	Public Overridable Property Situacao_evtc As Byte
		Get
			Return _Situacao_evtc
		End Get
		Set(ByVal value As Byte)
			_Situacao_evtc = value
		End Set
	End Property

	Private _GrupoEvento_evtc As Byte
	Public Overridable Property GrupoEvento_evtc As Byte
		Get
			Return _GrupoEvento_evtc
		End Get
		Set(ByVal value As Byte)
			_GrupoEvento_evtc = value
		End Set
	End Property

	Private _TipoEnvio_evtc As Byte
	Public Overridable Property TipoEnvio_evtc As Byte
		Get
			Return _TipoEnvio_evtc
		End Get
		Set(ByVal value As Byte)
			_TipoEnvio_evtc = value
		End Set
	End Property

	Private _ReciboEntrega_evtc As String
	Public Overridable Property ReciboEntrega_evtc As String
		Get
			Return _ReciboEntrega_evtc
		End Get
		Set(ByVal value As String)
			_ReciboEntrega_evtc = value
		End Set
	End Property

	Private _TipoAmbiente_evtc As Byte
	Public Overridable Property TipoAmbiente_evtc As Byte
		Get
			Return _TipoAmbiente_evtc
		End Get
		Set(ByVal value As Byte)
			_TipoAmbiente_evtc = value
		End Set
	End Property

	Private _ProcEmissao_evtc As Byte
	Public Overridable Property ProcEmissao_evtc As Byte
		Get
			Return _ProcEmissao_evtc
		End Get
		Set(ByVal value As Byte)
			_ProcEmissao_evtc = value
		End Set
	End Property

	Private _VerProcEmissao_evtc As String
	Public Overridable Property VerProcEmissao_evtc As String
		Get
			Return _VerProcEmissao_evtc
		End Get
		Set(ByVal value As String)
			_VerProcEmissao_evtc = value
		End Set
	End Property

	Private _CodResProc_evtc As Nullable(Of Integer)
	Public Overridable Property CodResProc_evtc As Integer
		Get
			Return _CodResProc_evtc.Value
		End Get
		Set(ByVal value As Integer)
			_CodResProc_evtc = value
		End Set
	End Property

	''' <summary>
	''' DtCadastro_evtc is a plain Date, so an unset instance reads Date.MinValue instead of
	''' throwing, unlike the neighbouring DtEntrega_evtc and DtRetorno_evtc.
	''' </summary>
	Private _DtCadastro_evtc As Date
	Public Overridable Property DtCadastro_evtc As Date
		Get
			Return _DtCadastro_evtc
		End Get
		Set(ByVal value As Date)
			_DtCadastro_evtc = value
		End Set
	End Property

	Private _DtEntrega_evtc As Nullable(Of Date)
	Public Overridable Property DtEntrega_evtc As Date
		Get
			Return _DtEntrega_evtc.Value
		End Get
		Set(ByVal value As Date)
			_DtEntrega_evtc = value
		End Set
	End Property

	Private _DtRetorno_evtc As Nullable(Of Date)
	Public Overridable Property DtRetorno_evtc As Date
		Get
			Return _DtRetorno_evtc.Value
		End Get
		Set(ByVal value As Date)
			_DtRetorno_evtc = value
		End Set
	End Property

	Private _Retificacao_evtc As Byte
	Public Overridable Property Retificacao_evtc As Byte
		Get
			Return _Retificacao_evtc
		End Get
		Set(ByVal value As Byte)
			_Retificacao_evtc = value
		End Set
	End Property

	Private _AcaoEvento_evtc As Byte
	Public Overridable Property AcaoEvento_evtc As Byte
		Get
			Return _AcaoEvento_evtc
		End Get
		Set(ByVal value As Byte)
			_AcaoEvento_evtc = value
		End Set
	End Property

	Private _IdRegistro_evtc As String
	Public Overridable Property IdRegistro_evtc As String
		Get
			Return _IdRegistro_evtc
		End Get
		Set(ByVal value As String)
			_IdRegistro_evtc = value
		End Set
	End Property

	''' <summary>
	''' Kept as a plain String with no parsing or validation; the text assigned is the text
	''' returned.
	''' </summary>
	Private _XMLEvento_evtc As String
	Public Overridable Property XMLEvento_evtc As String
		Get
			Return _XMLEvento_evtc
		End Get
		Set(ByVal value As String)
			_XMLEvento_evtc = value
		End Set
	End Property

	Private _UsrAlt_evtc As String
	Public Overridable Property UsrAlt_evtc As String
		Get
			Return _UsrAlt_evtc
		End Get
		Set(ByVal value As String)
			_UsrAlt_evtc = value
		End Set
	End Property

	Private _CodObr_evtc As String
	Public Overridable Property CodObr_evtc As String
		Get
			Return _CodObr_evtc
		End Get
		Set(ByVal value As String)
			_CodObr_evtc = value
		End Set
	End Property

	''' <summary>
	''' NumSeqEvtcRetif_evtc and CodEmpEvtcRetif_evtc are both Nullable-backed, so reading either
	''' one on an instance where it was never assigned throws InvalidOperationException.
	''' </summary>
	Private _NumSeqEvtcRetif_evtc As Nullable(Of Long)
	Public Overridable Property NumSeqEvtcRetif_evtc As Long
		Get
			Return _NumSeqEvtcRetif_evtc.Value
		End Get
		Set(ByVal value As Long)
			_NumSeqEvtcRetif_evtc = value
		End Set
	End Property

	Private _CodEmpEvtcRetif_evtc As Nullable(Of Integer)
	Public Overridable Property CodEmpEvtcRetif_evtc As Integer
		Get
			Return _CodEmpEvtcRetif_evtc.Value
		End Get
		Set(ByVal value As Integer)
			_CodEmpEvtcRetif_evtc = value
		End Set
	End Property

	Private _NumCapRH_evtc As Nullable(Of Integer)
	Public Overridable Property NumCapRH_evtc As Integer
		Get
			Return _NumCapRH_evtc.Value
		End Get
		Set(ByVal value As Integer)
			_NumCapRH_evtc = value
		End Set
	End Property

	Private _DataFolha_evtc As Nullable(Of Date)
	Public Overridable Property DataFolha_evtc As Date
		Get
			Return _DataFolha_evtc.Value
		End Get
		Set(ByVal value As Date)
			_DataFolha_evtc = value
		End Set
	End Property

	Private _VersaoLayout_evtc As String
	Public Overridable Property VersaoLayout_evtc As String
		Get
			Return _VersaoLayout_evtc
		End Get
		Set(ByVal value As String)
			_VersaoLayout_evtc = value
		End Set
	End Property

	Private _CodResposta_evtc As Nullable(Of Integer)
	Public Overridable Property CodResposta_evtc As Integer
		Get
			Return _CodResposta_evtc.Value
		End Get
		Set(ByVal value As Integer)
			_CodResposta_evtc = value
		End Set
	End Property

	''' <summary>
	''' DataInicio_evtc and DataTermino_evtc are stored independently; nothing here checks that one
	''' comes before the other.
	''' </summary>
	Private _DataInicio_evtc As Nullable(Of Date)
	Public Overridable Property DataInicio_evtc As Date
		Get
			Return _DataInicio_evtc.Value
		End Get
		Set(ByVal value As Date)
			_DataInicio_evtc = value
		End Set
	End Property

	Private _DataTermino_evtc As Nullable(Of Date)
	Public Overridable Property DataTermino_evtc As Date
		Get
			Return _DataTermino_evtc.Value
		End Get
		Set(ByVal value As Date)
			_DataTermino_evtc = value
		End Set
	End Property

	''' <summary>
	''' AtInat_evtc is a plain Byte and reads 0 when never assigned.
	''' </summary>
	Private _AtInat_evtc As Byte
	Public Overridable Property AtInat_evtc As Byte
		Get
			Return _AtInat_evtc
		End Get
		Set(ByVal value As Byte)
			_AtInat_evtc = value
		End Set
	End Property

	Private _ReciboManual_evtc As String
	Public Overridable Property ReciboManual_evtc As String
		Get
			Return _ReciboManual_evtc
		End Get
		Set(ByVal value As String)
			_ReciboManual_evtc = value
		End Set
	End Property

#End Region

#Region " ColumnNames "

	Private _columnNames As _EventoConfirmado.EventoConfirmadoColumnNames
	''' <summary>
	''' Retorna um objeto <see cref="_EventoConfirmado.EventoConfirmadoColumnNames"/>
	''' </summary>
	Public Function ColumnNames() As _EventoConfirmado.EventoConfirmadoColumnNames
		' The column-name object is created with its parameterless constructor on the first call
		' and the same instance is returned afterwards; the check is not synchronized.
		If (_columnNames Is Nothing) Then _columnNames = New _EventoConfirmado.EventoConfirmadoColumnNames()
		Return _columnNames
	End Function

#End Region

End Class
