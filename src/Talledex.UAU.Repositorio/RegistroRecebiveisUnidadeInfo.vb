''' <summary>
''' Carries one record of eleven values: identifiers, a registration date and user, three numeric
''' unit keys, an operation type, an external reference and three payload strings. Every value is
''' held in a Protected field behind an Overridable property that neither checks nor transforms it.
''' An instance is populated through the setters, either one by one after the empty constructor or
''' all together by the eleven-argument constructor, which delegates to them. ColumnNames returns a
''' column-names object that is built on first request and cached for that instance. AutoDual makes
''' the public members a dual COM interface, so altering their order or signatures alters the
''' contract seen by early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisUnidadeInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' Until assigned, the Long and Integer fields read 0, EmpresaUnid_rru reads 0, the strings
    ''' read Nothing and DataCad_rru reads DateTime.MinValue.
    ''' </summary>
    Protected _Num_rru As Long
    Protected _DataCad_rru As DateTime
    Protected _UsrCad_rru As String
    ''' <summary>
    ''' Declared as Short, so only values from -32768 to 32767 fit. A caller holding an Integer must
    ''' convert it before it reaches the constructor or the setter.
    ''' </summary>
    Protected _EmpresaUnid_rru As Short
    Protected _NumProdUnid_rru As Integer
    Protected _NumPerUnid_rru As Integer
    Protected _PayloadBody_rru As String
    Protected _PayloadResponse_rru As String
    Protected _TipoOperacao_rru As String
    Protected _RefExtEmpreendimento_rru As String
    Protected _PayloadBodyCompleto_rru As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each argument is written through its Overridable property setter, so a derived override runs
    ''' while the base object is still being constructed. The argument order places EmpresaUnid_rru,
    ''' NumProdUnid_rru and NumPerUnid_rru together after the user string.
    ''' </summary>
    Public Sub New(ByVal Num_rru As Long, ByVal DataCad_rru As DateTime, ByVal UsrCad_rru As String, ByVal EmpresaUnid_rru As Short, ByVal NumProdUnid_rru As Integer, ByVal NumPerUnid_rru As Integer, ByVal PayloadBody_rru As String, ByVal PayloadResponse_rru As String, ByVal TipoOperacao_rru As String, ByVal RefExtEmpreendimento_rru As String, ByVal PayloadBodyCompleto_rru As String)
        MyBase.New()
        Me.Num_rru = Num_rru
        Me.DataCad_rru = DataCad_rru
        Me.UsrCad_rru = UsrCad_rru
        Me.EmpresaUnid_rru = EmpresaUnid_rru
        Me.NumProdUnid_rru = NumProdUnid_rru
        Me.NumPerUnid_rru = NumPerUnid_rru
        Me.PayloadBody_rru = PayloadBody_rru
        Me.PayloadResponse_rru = PayloadResponse_rru
        Me.TipoOperacao_rru = TipoOperacao_rru
        Me.RefExtEmpreendimento_rru = RefExtEmpreendimento_rru
        Me.PayloadBodyCompleto_rru = PayloadBodyCompleto_rru
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Num_rru() As Long
        Get
            Return Me._Num_rru
        End Get
        Set(ByVal Value As Long)
            Me._Num_rru = Value
        End Set
    End Property

    Public Overridable Property DataCad_rru() As DateTime
        Get
            Return Me._DataCad_rru
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_rru = Value
        End Set
    End Property

    Public Overridable Property UsrCad_rru() As String
        Get
            Return Me._UsrCad_rru
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_rru = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the Short exactly as stored. With the empty constructor and no assignment it yields
    ''' 0, not Nothing.
    ''' </summary>
    Public Overridable Property EmpresaUnid_rru() As Short
        Get
            Return Me._EmpresaUnid_rru
        End Get
        Set(ByVal Value As Short)
            Me._EmpresaUnid_rru = Value
        End Set
    End Property

    Public Overridable Property NumProdUnid_rru() As Integer
        Get
            Return Me._NumProdUnid_rru
        End Get
        Set(ByVal Value As Integer)
            Me._NumProdUnid_rru = Value
        End Set
    End Property

    Public Overridable Property NumPerUnid_rru() As Integer
        Get
            Return Me._NumPerUnid_rru
        End Get
        Set(ByVal Value As Integer)
            Me._NumPerUnid_rru = Value
        End Set
    End Property

    Public Overridable Property PayloadBody_rru() As String
        Get
            Return Me._PayloadBody_rru
        End Get
        Set(ByVal Value As String)
            Me._PayloadBody_rru = Value
        End Set
    End Property

    Public Overridable Property PayloadResponse_rru() As String
        Get
            Return Me._PayloadResponse_rru
        End Get
        Set(ByVal Value As String)
            Me._PayloadResponse_rru = Value
        End Set
    End Property

    Public Overridable Property TipoOperacao_rru() As String
        Get
            Return Me._TipoOperacao_rru
        End Get
        Set(ByVal Value As String)
            Me._TipoOperacao_rru = Value
        End Set
    End Property

    Public Overridable Property RefExtEmpreendimento_rru() As String
        Get
            Return Me._RefExtEmpreendimento_rru
        End Get
        Set(ByVal Value As String)
            Me._RefExtEmpreendimento_rru = Value
        End Set
    End Property

    Public Overridable Property PayloadBodyCompleto_rru() As String
        Get
            Return Me._PayloadBodyCompleto_rru
        End Get
        Set(ByVal Value As String)
            Me._PayloadBodyCompleto_rru = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Static variable is per instance in a non-Shared method. It is filled on the first call
    ''' by the Nothing check, and every later call on that object returns the same column-names
    ''' object.
    ''' </summary>
    Public Function ColumnNames() As _RegistroRecebiveisUnidade.RegistroRecebiveisUnidadeColumnNames
        Static colunas As _RegistroRecebiveisUnidade.RegistroRecebiveisUnidadeColumnNames
        If colunas Is Nothing Then colunas = New _RegistroRecebiveisUnidade.RegistroRecebiveisUnidadeColumnNames
        Return colunas
    End Function
#End Region
End Class
