''' <summary>
''' Keeps nine values for one record, among them two external-reference strings, an operation-type
''' string and three payload strings. Each sits behind an Overridable property that stores and
''' returns it exactly as given. An instance is filled either property by property after the empty
''' constructor, or all at once by the nine-argument constructor, whose assignments go through the
''' setters. ColumnNames supplies a column-names object created on first use and kept for the life
''' of the instance. The AutoDual attribute publishes the public members in a dual COM interface, so
''' their order and signatures matter to early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisParcelaContratoInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' Nothing in this class validates these fields. Empty or Nothing strings and a zero or
    ''' negative Num_rpc are stored as given, and DataCad_rpc reads DateTime.MinValue until it is
    ''' assigned.
    ''' </summary>
    Protected _Num_rpc As Long
    Protected _RefExtEmpreendimento_rpc As String
    Protected _RefExtContrato_rpc As String
    Protected _DataCad_rpc As DateTime
    Protected _UserCad_rpc As String
    Protected _TipoOperacao_rpc As String
    Protected _PayloadBody_rpc As String
    Protected _PayloadResponse_rpc As String
    Protected _PayloadBodyCompleto_rpc As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The parameter order differs from the field order: DataCad_rpc comes fourth, after both
    ''' reference strings. Callers passing positional arguments must follow this signature. Each
    ''' value passes through its Overridable setter, so a derived override runs during construction.
    ''' </summary>
    Public Sub New(ByVal Num_rpc As Long, ByVal RefExtEmpreendimento_rpc As String, ByVal RefExtContrato_rpc As String, ByVal DataCad_rpc As DateTime, ByVal UserCad_rpc As String, ByVal TipoOperacao_rpc As String, ByVal PayloadBody_rpc As String, ByVal PayloadResponse_rpc As String, ByVal PayloadBodyCompleto_rpc As String)
        MyBase.New()
        Me.Num_rpc = Num_rpc
        Me.RefExtEmpreendimento_rpc = RefExtEmpreendimento_rpc
        Me.RefExtContrato_rpc = RefExtContrato_rpc
        Me.DataCad_rpc = DataCad_rpc
        Me.UserCad_rpc = UserCad_rpc
        Me.TipoOperacao_rpc = TipoOperacao_rpc
        Me.PayloadBody_rpc = PayloadBody_rpc
        Me.PayloadResponse_rpc = PayloadResponse_rpc
        Me.PayloadBodyCompleto_rpc = PayloadBodyCompleto_rpc
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Num_rpc() As Long
        Get
            Return Me._Num_rpc
        End Get
        Set(ByVal Value As Long)
            Me._Num_rpc = Value
        End Set
    End Property

    Public Overridable Property RefExtEmpreendimento_rpc() As String
        Get
            Return Me._RefExtEmpreendimento_rpc
        End Get
        Set(ByVal Value As String)
            Me._RefExtEmpreendimento_rpc = Value
        End Set
    End Property

    Public Overridable Property RefExtContrato_rpc() As String
        Get
            Return Me._RefExtContrato_rpc
        End Get
        Set(ByVal Value As String)
            Me._RefExtContrato_rpc = Value
        End Set
    End Property

    Public Overridable Property DataCad_rpc() As DateTime
        Get
            Return Me._DataCad_rpc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_rpc = Value
        End Set
    End Property

    Public Overridable Property UserCad_rpc() As String
        Get
            Return Me._UserCad_rpc
        End Get
        Set(ByVal Value As String)
            Me._UserCad_rpc = Value
        End Set
    End Property

    Public Overridable Property TipoOperacao_rpc() As String
        Get
            Return Me._TipoOperacao_rpc
        End Get
        Set(ByVal Value As String)
            Me._TipoOperacao_rpc = Value
        End Set
    End Property

    Public Overridable Property PayloadBody_rpc() As String
        Get
            Return Me._PayloadBody_rpc
        End Get
        Set(ByVal Value As String)
            Me._PayloadBody_rpc = Value
        End Set
    End Property

    Public Overridable Property PayloadResponse_rpc() As String
        Get
            Return Me._PayloadResponse_rpc
        End Get
        Set(ByVal Value As String)
            Me._PayloadResponse_rpc = Value
        End Set
    End Property

    Public Overridable Property PayloadBodyCompleto_rpc() As String
        Get
            Return Me._PayloadBodyCompleto_rpc
        End Get
        Set(ByVal Value As String)
            Me._PayloadBodyCompleto_rpc = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Nothing check on a Static local yields one column-names object per instance, built
    ''' lazily on the first call and returned unchanged on every later call.
    ''' </summary>
    Public Function ColumnNames() As _RegistroRecebiveisParcelaContrato.RegistroRecebiveisParcelaContratoColumnNames
        Static colunas As _RegistroRecebiveisParcelaContrato.RegistroRecebiveisParcelaContratoColumnNames
        If colunas Is Nothing Then colunas = New _RegistroRecebiveisParcelaContrato.RegistroRecebiveisParcelaContratoColumnNames
        Return colunas
    End Function
#End Region
End Class
