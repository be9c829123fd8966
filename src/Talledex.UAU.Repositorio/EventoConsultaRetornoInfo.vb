Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' The generated COM interface follows the public members, so changing their set or order changes
''' it for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EventoConsultaRetornoInfo
	Inherits Info

#Region "Construtores"

	''' <summary>
	''' After this constructor Download_EvtCR is False, the Integer fields are 0, strings are
	''' Nothing, and the two Nullable fields are empty.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New( NumRetorno_EvtCR As Integer, NumSeqEvtCon_EvtCR As Integer, IDEvento_EvtCR As String, ReciboEntrega_EvtCR As String, Download_EvtCR As Boolean, ArquivoDownloadXML_EvtCR As String, CodRespostaDownload_EvtCR As Integer, DescRespostaDownload_EvtCR As String, DataDownload_EvtCR As Date, UsrDownload_EvtCR As String )
		' Sets all ten properties through their Overridable setters, so both Nullable fields hold
		' values afterwards and a subclass override runs during construction.
		Me.NumRetorno_EvtCR = NumRetorno_EvtCR
		Me.NumSeqEvtCon_EvtCR = NumSeqEvtCon_EvtCR
		Me.IDEvento_EvtCR = IDEvento_EvtCR
		Me.ReciboEntrega_EvtCR = ReciboEntrega_EvtCR
		Me.Download_EvtCR = Download_EvtCR
		Me.ArquivoDownloadXML_EvtCR = ArquivoDownloadXML_EvtCR
		Me.CodRespostaDownload_EvtCR = CodRespostaDownload_EvtCR
		Me.DescRespostaDownload_EvtCR = DescRespostaDownload_EvtCR
		Me.DataDownload_EvtCR = DataDownload_EvtCR
		Me.UsrDownload_EvtCR = UsrDownload_EvtCR
	End Sub

#End Region

#Region "Propriedades"

	Private _NumRetorno_EvtCR As Integer
	Public Overridable Property NumRetorno_EvtCR As Integer
		Get
			Return _NumRetorno_EvtCR
		End Get
		Set(ByVal value As Integer)
			_NumRetorno_EvtCR = value
		End Set
	End Property

	Private _NumSeqEvtCon_EvtCR As Integer
	Public Overridable Property NumSeqEvtCon_EvtCR As Integer
		Get
			Return _NumSeqEvtCon_EvtCR
		End Get
		Set(ByVal value As Integer)
			_NumSeqEvtCon_EvtCR = value
		End Set
	End Property

	Private _IDEvento_EvtCR As String
	Public Overridable Property IDEvento_EvtCR As String
		Get
			Return _IDEvento_EvtCR
		End Get
		Set(ByVal value As String)
			_IDEvento_EvtCR = value
		End Set
	End Property

	Private _ReciboEntrega_EvtCR As String
	Public Overridable Property ReciboEntrega_EvtCR As String
		Get
			Return _ReciboEntrega_EvtCR
		End Get
		Set(ByVal value As String)
			_ReciboEntrega_EvtCR = value
		End Set
	End Property

	''' <summary>
	''' A plain Boolean that reads False when never set; assigning it changes no other property.
	''' </summary>
	Private _Download_EvtCR As Boolean
	Public Overridable Property Download_EvtCR As Boolean
		Get
			Return _Download_EvtCR
		End Get
		Set(ByVal value As Boolean)
			_Download_EvtCR = value
		End Set
	End Property

	Private _ArquivoDownloadXML_EvtCR As String
	Public Overridable Property ArquivoDownloadXML_EvtCR As String
		Get
			Return _ArquivoDownloadXML_EvtCR
		End Get
		Set(ByVal value As String)
			_ArquivoDownloadXML_EvtCR = value
		End Set
	End Property

	''' <summary>
	''' Reading CodRespostaDownload_EvtCR before any assignment throws InvalidOperationException
	''' from .Value.
	''' </summary>
	Private _CodRespostaDownload_EvtCR As Nullable(Of Integer)
	Public Overridable Property CodRespostaDownload_EvtCR As Integer
		Get
			Return _CodRespostaDownload_EvtCR.Value
		End Get
		Set(ByVal value As Integer)
			_CodRespostaDownload_EvtCR = value
		End Set
	End Property

	Private _DescRespostaDownload_EvtCR As String
	Public Overridable Property DescRespostaDownload_EvtCR As String
		Get
			Return _DescRespostaDownload_EvtCR
		End Get
		Set(ByVal value As String)
			_DescRespostaDownload_EvtCR = value
		End Set
	End Property

	''' <summary>
	''' Same Nullable pattern: the getter throws while empty, and once assigned the setter offers no
	''' way to clear it.
	''' </summary>
	Private _DataDownload_EvtCR As Nullable(Of Date)
	Public Overridable Property DataDownload_EvtCR As Date
		Get
			Return _DataDownload_EvtCR.Value
		End Get
		Set(ByVal value As Date)
			_DataDownload_EvtCR = value
		End Set
	End Property

	Private _UsrDownload_EvtCR As String
	Public Overridable Property UsrDownload_EvtCR As String
		Get
			Return _UsrDownload_EvtCR
		End Get
		Set(ByVal value As String)
			_UsrDownload_EvtCR = value
		End Set
	End Property

#End Region

#Region " ColumnNames "

	Private _columnNames As _EventoConsultaRetorno.EventoConsultaRetornoColumnNames
	''' <summary>
	''' Retorna um objeto <see cref="_EventoConsultaRetorno.EventoConsultaRetornoColumnNames"/>
	''' </summary>
	Public Function ColumnNames() As _EventoConsultaRetorno.EventoConsultaRetornoColumnNames
		' Created with its parameterless constructor on the first call and held in _columnNames,
		' so every later call on this instance returns the same object.
		If (_columnNames Is Nothing) Then _columnNames = New _EventoConsultaRetorno.EventoConsultaRetornoColumnNames()
		Return _columnNames
	End Function

#End Region

End Class
