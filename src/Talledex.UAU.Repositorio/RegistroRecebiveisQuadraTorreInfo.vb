''' <summary>
''' Stores one record's nine values, including a Long number tied to NumQTEmpreendimento, an
''' external-reference string, an operation type and three payload strings. Each value sits behind
''' an Overridable property with no validation. Values arrive either through setters after the empty
''' constructor or through the nine-argument constructor, which calls those same setters in turn.
''' ColumnNames gives out a column-names object that is created on the first call and then reused by
''' that instance. AutoDual exposes every public member to COM as a dual interface, so reordering or
''' re-signing members affects early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisQuadraTorreInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' The fields are Protected and start at their type defaults: 0 for the Long fields, Nothing
    ''' for the strings and DateTime.MinValue for DataCad_rrqt.
    ''' </summary>
    Protected _Num_rrqt As Long
    Protected _DataCad_rrqt As DateTime
    Protected _UsrCad_rrqt As String
    Protected _PayloadBody_rrqt As String
    Protected _PayloadResponse_rrqt As String
    Protected _TipoOperacao_rrqt As String
    Protected _NumQTEmpreendimento_rrqt As Long
    Protected _RefExtEmpreendimento_rrqt As String
    ''' <summary>
    ''' This field and its property use the suffix _rrpt, unlike the _rrqt of every other member
    ''' here. Refer to them by this exact name.
    ''' </summary>
    Protected _PayloadBodyCompleto_rrpt As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sets each property from its argument in declaration order. Because the properties are
    ''' Overridable, a derived class's setter overrides execute here, before that class's
    ''' constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_rrqt As Long, ByVal DataCad_rrqt As DateTime, ByVal UsrCad_rrqt As String, ByVal PayloadBody_rrqt As String, ByVal PayloadResponse_rrqt As String, ByVal TipoOperacao_rrqt As String, ByVal NumQTEmpreendimento_rrqt As Long, ByVal RefExtEmpreendimento_rrqt As String, ByVal PayloadBodyCompleto_rrpt As String)
        MyBase.New()
        Me.Num_rrqt = Num_rrqt
        Me.DataCad_rrqt = DataCad_rrqt
        Me.UsrCad_rrqt = UsrCad_rrqt
        Me.PayloadBody_rrqt = PayloadBody_rrqt
        Me.PayloadResponse_rrqt = PayloadResponse_rrqt
        Me.TipoOperacao_rrqt = TipoOperacao_rrqt
        Me.NumQTEmpreendimento_rrqt = NumQTEmpreendimento_rrqt
        Me.RefExtEmpreendimento_rrqt = RefExtEmpreendimento_rrqt
        Me.PayloadBodyCompleto_rrpt = PayloadBodyCompleto_rrpt
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Num_rrqt() As Long
        Get
            Return Me._Num_rrqt
        End Get
        Set(ByVal Value As Long)
            Me._Num_rrqt = Value
        End Set
    End Property

    Public Overridable Property DataCad_rrqt() As DateTime
        Get
            Return Me._DataCad_rrqt
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_rrqt = Value
        End Set
    End Property

    Public Overridable Property UsrCad_rrqt() As String
        Get
            Return Me._UsrCad_rrqt
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_rrqt = Value
        End Set
    End Property

    Public Overridable Property PayloadBody_rrqt() As String
        Get
            Return Me._PayloadBody_rrqt
        End Get
        Set(ByVal Value As String)
            Me._PayloadBody_rrqt = Value
        End Set
    End Property

    Public Overridable Property PayloadResponse_rrqt() As String
        Get
            Return Me._PayloadResponse_rrqt
        End Get
        Set(ByVal Value As String)
            Me._PayloadResponse_rrqt = Value
        End Set
    End Property

    Public Overridable Property TipoOperacao_rrqt() As String
        Get
            Return Me._TipoOperacao_rrqt
        End Get
        Set(ByVal Value As String)
            Me._TipoOperacao_rrqt = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Long, including 0 or negative values. Nothing here checks that it matches an
    ''' existing record.
    ''' </summary>
    Public Overridable Property NumQTEmpreendimento_rrqt() As Long
        Get
            Return Me._NumQTEmpreendimento_rrqt
        End Get
        Set(ByVal Value As Long)
            Me._NumQTEmpreendimento_rrqt = Value
        End Set
    End Property

    Public Overridable Property RefExtEmpreendimento_rrqt() As String
        Get
            Return Me._RefExtEmpreendimento_rrqt
        End Get
        Set(ByVal Value As String)
            Me._RefExtEmpreendimento_rrqt = Value
        End Set
    End Property

    Public Overridable Property PayloadBodyCompleto_rrpt() As String
        Get
            Return Me._PayloadBodyCompleto_rrpt
        End Get
        Set(ByVal Value As String)
            Me._PayloadBodyCompleto_rrpt = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Static local is kept per instance because ColumnNames is an instance method. The first
    ''' call finds it Nothing and creates it, and later calls return that same object.
    ''' </summary>
    Public Function ColumnNames() As _RegistroRecebiveisQuadraTorre.RegistroRecebiveisQuadraTorreColumnNames
        Static colunas As _RegistroRecebiveisQuadraTorre.RegistroRecebiveisQuadraTorreColumnNames
        If colunas Is Nothing Then colunas = New _RegistroRecebiveisQuadraTorre.RegistroRecebiveisQuadraTorreColumnNames
        Return colunas
    End Function
#End Region
End Class
