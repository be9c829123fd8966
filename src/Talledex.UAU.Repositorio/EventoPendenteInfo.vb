''' <summary>
''' Holds one pending-event row as a property bag, filled either all at once by the full constructor
''' or one property at a time after the empty constructor. The AutoDual attribute makes the runtime
''' generate a dual COM interface from the public members, so COM clients see every column property
''' and ColumnNames. Eleven columns sit behind private nullable fields whose getters read .Value, so
''' on an instance built empty each of them throws until assigned. The remaining columns are
''' auto-properties that start at their type defaults and never throw. ColumnNames hands out one
''' lazily created column-name object, cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoPendenteInfo     ' Info

    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call; after that, every call on this instance
    ''' returns this same object.
    ''' </summary>
    Private m_ColumnNames As _EventoPendente.EventoPendenteColumnNames

    ''' <summary>
    ''' Leaves the auto-properties at their defaults (0, Nothing or Date.MinValue) and the nullable
    ''' backing fields without a value, so those getters throw until each column is assigned.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument goes through its Overridable property, so a derived class that overrides a
    ''' setter has that override run here, before the derived constructor body. The parameters are
    ''' non-nullable, so each nullable field ends up holding a value. VB converts Nothing to the
    ''' type default, so passing NumLote_evtp:=Nothing stores 0, and a later read returns 0 rather
    ''' than throwing.
    ''' </summary>
    Public Sub New(ByVal CodEmp_evtp As Integer, ByVal NumSeq_evtp As Long, ByVal NumLote_evtp As Long, ByVal ChaveAcesso_evtp As String, ByVal CodTipo_evtp As String, ByVal Situacao_evtp As Byte, ByVal GrupoEvento_evtp As Byte, ByVal TipoEnvio_evtp As Byte, ByVal ReciboEntrega_evtp As String, ByVal TipoAmbiente_evtp As Byte, ByVal ProcEmissao_evtp As Byte, ByVal VerProcEmissao_evtp As String, ByVal CodResProc_evtp As Integer, ByVal DtCadastro_evtp As Date, ByVal DtEntrega_evtp As Date, ByVal DtRetorno_evtp As Date, ByVal Retificacao_evtp As Byte, ByVal AcaoEvento_evtp As Byte, ByVal IdRegistro_evtp As String, ByVal XMLEvento_evtp As String, ByVal UsrAlt_evtp As String, ByVal CodObr_evtp As String, ByVal CodEmpEvtcRetif_evtp As Integer, ByVal NumSeqEvtcRetif_evtp As Long, ByVal NumCapRH_evtp As Integer, ByVal DataFolha_evtp As Date, ByVal VersaoLayout_evtp As String, ByVal CodResposta_evtp As Integer, ByVal DataInicio_evtp As Date, ByVal DataTermino_evtp As Date, ByVal ReciboManual_evtp As String)

        Me.CodEmp_evtp = CodEmp_evtp
        Me.NumSeq_evtp = NumSeq_evtp
        Me.NumLote_evtp = NumLote_evtp
        Me.ChaveAcesso_evtp = ChaveAcesso_evtp
        Me.CodTipo_evtp = CodTipo_evtp
        Me.Situacao_evtp = Situacao_evtp
        Me.GrupoEvento_evtp = GrupoEvento_evtp
        Me.TipoEnvio_evtp = TipoEnvio_evtp
        Me.ReciboEntrega_evtp = ReciboEntrega_evtp
        Me.TipoAmbiente_evtp = TipoAmbiente_evtp
        Me.ProcEmissao_evtp = ProcEmissao_evtp
        Me.VerProcEmissao_evtp = VerProcEmissao_evtp
        Me.CodResProc_evtp = CodResProc_evtp
        Me.DtCadastro_evtp = DtCadastro_evtp
        Me.DtEntrega_evtp = DtEntrega_evtp
        Me.DtRetorno_evtp = DtRetorno_evtp
        Me.Retificacao_evtp = Retificacao_evtp
        Me.AcaoEvento_evtp = AcaoEvento_evtp
        Me.IdRegistro_evtp = IdRegistro_evtp
        Me.XMLEvento_evtp = XMLEvento_evtp
        Me.UsrAlt_evtp = UsrAlt_evtp
        Me.CodObr_evtp = CodObr_evtp
        Me.CodEmpEvtcRetif_evtp = CodEmpEvtcRetif_evtp
        Me.NumSeqEvtcRetif_evtp = NumSeqEvtcRetif_evtp
        Me.NumCapRH_evtp = NumCapRH_evtp
        Me.DataFolha_evtp = DataFolha_evtp
        Me.VersaoLayout_evtp = VersaoLayout_evtp
        Me.CodResposta_evtp = CodResposta_evtp
        Me.DataInicio_evtp = DataInicio_evtp
        Me.DataTermino_evtp = DataTermino_evtp
        Me.ReciboManual_evtp = ReciboManual_evtp

    End Sub

#Region "ColumnNames"

    ''' <summary>
    ''' The compiler supplies a hidden backing field for this auto-property, so an unassigned read
    ''' returns 0 instead of throwing, unlike the nullable-backed properties below.
    ''' </summary>
    Public Overridable Property CodEmp_evtp() As Integer

    Public Overridable Property NumSeq_evtp() As Long

    ''' <summary>
    ''' Private, so a derived class cannot test HasValue here; it can learn that the field is unset
    ''' only when the getter throws.
    ''' </summary>
    Private _NumLote_evtp As Long?
    Public Overridable Property NumLote_evtp() As Long
        Get
            ' Nullable(Of Long).Value throws InvalidOperationException when nothing was stored.
            ' For example, New EventoPendenteInfo() followed by a read throws, but after
            ' NumLote_evtp = 7 the read returns 7.
            Return _NumLote_evtp.Value
        End Get
        Set(ByVal value As Long)
            ' The Long widens implicitly to Long?, so every assignment leaves the field with a
            ' value, and this property offers no way back to the empty state.
            _NumLote_evtp = value
        End Set
    End Property

    Public Overridable Property ChaveAcesso_evtp() As String

    Public Overridable Property CodTipo_evtp() As String

    Public Overridable Property Situacao_evtp() As Byte

    Public Overridable Property GrupoEvento_evtp() As Byte

    Public Overridable Property TipoEnvio_evtp() As Byte

    Public Overridable Property ReciboEntrega_evtp() As String

    Public Overridable Property TipoAmbiente_evtp() As Byte

    Public Overridable Property ProcEmissao_evtp() As Byte

    Public Overridable Property VerProcEmissao_evtp() As String

    Private _CodResProc_evtp As Integer?
    Public Overridable Property CodResProc_evtp() As Integer
        Get
            Return _CodResProc_evtp.Value
        End Get
        Set(ByVal value As Integer)
            _CodResProc_evtp = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike DtEntrega_evtp and DtRetorno_evtp, this date is an auto-property, so it reads as
    ''' Date.MinValue rather than throwing when it was never set.
    ''' </summary>
    Public Overridable Property DtCadastro_evtp() As Date

    Private _DtEntrega_evtp As Date?
    Public Overridable Property DtEntrega_evtp() As Date
        Get
            Return _DtEntrega_evtp.Value
        End Get
        Set(ByVal value As Date)
            _DtEntrega_evtp = value
        End Set
    End Property

    Private _DtRetorno_evtp As Date?
    Public Overridable Property DtRetorno_evtp() As Date
        Get
            Return _DtRetorno_evtp.Value
        End Get
        Set(ByVal value As Date)
            _DtRetorno_evtp = value
        End Set
    End Property

    Public Overridable Property Retificacao_evtp() As Byte

    Public Overridable Property AcaoEvento_evtp() As Byte

    Public Overridable Property IdRegistro_evtp() As String

    Public Overridable Property XMLEvento_evtp() As String

    Public Overridable Property UsrAlt_evtp() As String

    Public Overridable Property CodObr_evtp() As String

    ''' <summary>
    ''' Follows the same nullable pattern as NumLote_evtp: a read before any assignment throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _CodEmpEvtcRetif_evtp As Integer?
    Public Overridable Property CodEmpEvtcRetif_evtp() As Integer
        Get
            Return _CodEmpEvtcRetif_evtp.Value
        End Get
        Set(ByVal value As Integer)
            _CodEmpEvtcRetif_evtp = value
        End Set
    End Property

    Private _NumSeqEvtcRetif_evtp As Long?
    Public Overridable Property NumSeqEvtcRetif_evtp() As Long
        Get
            Return _NumSeqEvtcRetif_evtp.Value
        End Get
        Set(ByVal value As Long)
            _NumSeqEvtcRetif_evtp = value
        End Set
    End Property

    Private _NumCapRH_evtp As Integer?
    Public Overridable Property NumCapRH_evtp() As Integer
        Get
            Return _NumCapRH_evtp.Value
        End Get
        Set(ByVal value As Integer)
            _NumCapRH_evtp = value
        End Set
    End Property

    Private _DataFolha_evtp As Date?
    Public Overridable Property DataFolha_evtp() As Date
        Get
            Return _DataFolha_evtp.Value
        End Get
        Set(ByVal value As Date)
            _DataFolha_evtp = value
        End Set
    End Property

    Public Overridable Property VersaoLayout_evtp() As String

    Private _CodResposta_evtp As Integer?
    Public Overridable Property CodResposta_evtp() As Integer
        Get
            Return _CodResposta_evtp.Value
        End Get
        Set(ByVal value As Integer)
            _CodResposta_evtp = value
        End Set
    End Property

    Private _DataInicio_evtp As Date?
    Public Overridable Property DataInicio_evtp() As Date
        Get
            Return _DataInicio_evtp.Value
        End Get
        Set(ByVal value As Date)
            _DataInicio_evtp = value
        End Set
    End Property

    Private _DataTermino_evtp As Date?
    Public Overridable Property DataTermino_evtp() As Date
        Get
            Return _DataTermino_evtp.Value
        End Get
        Set(ByVal value As Date)
            _DataTermino_evtp = value
        End Set
    End Property

    ''' <summary>
    ''' A plain auto-property that is Nothing unless assigned; reading it never throws.
    ''' </summary>
    Public Overridable Property ReciboManual_evtp() As String

#End Region

    ''' <summary>
    ''' Creates the column-name object on the first call and keeps it in m_ColumnNames, so repeated
    ''' calls reuse one instance instead of allocating a new one each time.
    ''' </summary>
    Public Function ColumnNames() As _EventoPendente.EventoPendenteColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New _EventoPendente.EventoPendenteColumnNames
        End If
        Return m_ColumnNames
    End Function

End Class
