' Holds the twenty-four values of one record as properties of an Info-derived, COM-visible object.
' A caller either sets properties one by one after the empty constructor, or passes everything to
' the full constructor, which routes each argument through its setter. All backing fields are
' Protected, so subclasses can read or write them directly without going through the properties.
' Ten of those fields are nullable behind non-nullable properties. ColumnNames builds one
' AcrescDesc_ProcColumnNames on first use and returns it on every later call.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcrescDesc_Proc

''' <summary>
''' AutoDual generates a dual COM interface from the public members, so adding, removing or
''' reordering them changes the vtable that early-bound COM callers use.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcrescDesc_ProcInfo
    Inherits Info

    ''' <summary>
    ''' Leaves the defaults: zero for numbers, Nothing for strings, #1/1/0001# for DAtaCad_Acd, and
    ''' no value in the ten nullable fields.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is a required, non-nullable value or a string, so this path gives every
    ''' nullable field a value. Assignment goes through Overridable properties, so subclass
    ''' overrides run during construction, and the order of calls follows the parameter list.
    ''' </summary>
    Public Sub New(Empresa_acd As Short,
                   Numero_acd As Integer,
                   NumProc_acd As Integer,
                   NumParc_acd As Short,
                   Obra_acd As String,
                   Tipo_acd As Byte,
                   Modo_acd As Byte,
                   Descricao_acd As String,
                   Valor_acd As Double,
                   Data_acd As Date,
                   Cap_acd As String,
                   NumProcFilho_Acd As Integer,
                   NumParcFilho_Acd As Integer,
                   ObraFilho_Acd As String,
                   UsrCAd_Acd As String,
                   ModoOrigem_Acd As Byte,
                   DAtaCad_Acd As Date,
                   Anexos_acd As Byte,
                   HistLanc_acd As String,
                   TipoAcrescDesc_acd As Byte,
                   DescCompensacao_acd As Boolean,
                   NumDev_acd As Integer,
                   NumEdm_acd As Integer,
                   CalcDesc_acd As Byte)
        Me.Empresa_acd = Empresa_acd
        Me.Numero_acd = Numero_acd
        Me.NumProc_acd = NumProc_acd
        Me.NumParc_acd = NumParc_acd
        Me.Obra_acd = Obra_acd
        Me.Tipo_acd = Tipo_acd
        Me.Modo_acd = Modo_acd
        Me.Descricao_acd = Descricao_acd
        Me.Valor_acd = Valor_acd
        Me.Data_acd = Data_acd
        Me.Cap_acd = Cap_acd
        Me.NumProcFilho_Acd = NumProcFilho_Acd
        Me.NumParcFilho_Acd = NumParcFilho_Acd
        Me.ObraFilho_Acd = ObraFilho_Acd
        Me.UsrCAd_Acd = UsrCAd_Acd
        Me.ModoOrigem_Acd = ModoOrigem_Acd
        Me.DAtaCad_Acd = DAtaCad_Acd
        Me.Anexos_acd = Anexos_acd
        Me.HistLanc_acd = HistLanc_acd
        Me.TipoAcrescDesc_acd = TipoAcrescDesc_acd
        Me.DescCompensacao_acd = DescCompensacao_acd
        Me.NumDev_acd = NumDev_acd
        Me.NumEdm_acd = NumEdm_acd
        Me.CalcDesc_acd = CalcDesc_acd
    End Sub

    ''' <summary>
    ''' Being Protected, these fields can be written by a subclass directly, which skips any
    ''' override of the matching property and, for the nullable ones, can leave them without a
    ''' value.
    ''' </summary>
    Protected _Empresa_acd As Short
    Public Overridable Property Empresa_acd As Short
        Get
            Return Me._Empresa_acd
        End Get
        Set(ByVal value As Short)
            Me._Empresa_acd = value
        End Set
    End Property

    Protected _Numero_acd As Integer
    Public Overridable Property Numero_acd As Integer
        Get
            Return Me._Numero_acd
        End Get
        Set(ByVal value As Integer)
            Me._Numero_acd = value
        End Set
    End Property

    Protected _NumProc_acd As Integer
    Public Overridable Property NumProc_acd As Integer
        Get
            Return Me._NumProc_acd
        End Get
        Set(ByVal value As Integer)
            Me._NumProc_acd = value
        End Set
    End Property

    ''' <summary>
    ''' NumParc_acd is Short while NumParcFilho_Acd is Integer, so a value such as 40000 fits the
    ''' latter but overflows when converted into this one.
    ''' </summary>
    Protected _NumParc_acd As Short
    Public Overridable Property NumParc_acd As Short
        Get
            Return Me._NumParc_acd
        End Get
        Set(ByVal value As Short)
            Me._NumParc_acd = value
        End Set
    End Property

    Protected _Obra_acd As String
    Public Overridable Property Obra_acd As String
        Get
            Return Me._Obra_acd
        End Get
        Set(ByVal value As String)
            Me._Obra_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo_acd is a Byte limited to 0 to 255; a caller holding an Integer type, as
    ''' AcrescDescProcIntegracaoInfo does, must convert it down.
    ''' </summary>
    Protected _Tipo_acd As Byte
    Public Overridable Property Tipo_acd As Byte
        Get
            Return Me._Tipo_acd
        End Get
        Set(ByVal value As Byte)
            Me._Tipo_acd = value
        End Set
    End Property

    ''' <summary>
    ''' This is a nullable field under a non-nullable Byte. Any set stores a value, so it is empty
    ''' only when never set after the empty constructor or cleared by a subclass, and the getter's
    ''' conversion to Byte relies on a value being present.
    ''' </summary>
    Protected _Modo_acd As Byte?
    Public Overridable Property Modo_acd As Byte
        Get
            Return Me._Modo_acd
        End Get
        Set(ByVal value As Byte)
            Me._Modo_acd = value
        End Set
    End Property

    Protected _Descricao_acd As String
    Public Overridable Property Descricao_acd As String
        Get
            Return Me._Descricao_acd
        End Get
        Set(ByVal value As String)
            Me._Descricao_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same nullable pattern for a Double amount; once set, it holds binary floating
    ''' point, so 0.1 + 0.2 reads back as 0.30000000000000004.
    ''' </summary>
    Protected _Valor_acd As Double?
    Public Overridable Property Valor_acd As Double
        Get
            Return Me._Valor_acd
        End Get
        Set(ByVal value As Double)
            Me._Valor_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same nullable pattern for a Date; unlike DAtaCad_Acd, it can be left without any
    ''' value at all rather than #1/1/0001#.
    ''' </summary>
    Protected _Data_acd As Date?
    Public Overridable Property Data_acd As Date
        Get
            Return Me._Data_acd
        End Get
        Set(ByVal value As Date)
            Me._Data_acd = value
        End Set
    End Property

    Protected _Cap_acd As String
    Public Overridable Property Cap_acd As String
        Get
            Return Me._Cap_acd
        End Get
        Set(ByVal value As String)
            Me._Cap_acd = value
        End Set
    End Property

    Protected _NumProcFilho_Acd As Integer?
    Public Overridable Property NumProcFilho_Acd As Integer
        Get
            Return Me._NumProcFilho_Acd
        End Get
        Set(ByVal value As Integer)
            Me._NumProcFilho_Acd = value
        End Set
    End Property

    Protected _NumParcFilho_Acd As Integer?
    Public Overridable Property NumParcFilho_Acd As Integer
        Get
            Return Me._NumParcFilho_Acd
        End Get
        Set(ByVal value As Integer)
            Me._NumParcFilho_Acd = value
        End Set
    End Property

    Protected _ObraFilho_Acd As String
    Public Overridable Property ObraFilho_Acd As String
        Get
            Return Me._ObraFilho_Acd
        End Get
        Set(ByVal value As String)
            Me._ObraFilho_Acd = value
        End Set
    End Property

    Protected _UsrCAd_Acd As String
    Public Overridable Property UsrCAd_Acd As String
        Get
            Return Me._UsrCAd_Acd
        End Get
        Set(ByVal value As String)
            Me._UsrCAd_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' ModoOrigem_Acd is a plain Byte while Modo_acd above is nullable, so only Modo_acd can be
    ''' left without a value.
    ''' </summary>
    Protected _ModoOrigem_Acd As Byte
    Public Overridable Property ModoOrigem_Acd As Byte
        Get
            Return Me._ModoOrigem_Acd
        End Get
        Set(ByVal value As Byte)
            Me._ModoOrigem_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Date, which reads #1/1/0001# when never set.
    ''' </summary>
    Protected _DAtaCad_Acd As Date
    Public Overridable Property DAtaCad_Acd As Date
        Get
            Return Me._DAtaCad_Acd
        End Get
        Set(ByVal value As Date)
            Me._DAtaCad_Acd = value
        End Set
    End Property

    Protected _Anexos_acd As Byte?
    Public Overridable Property Anexos_acd As Byte
        Get
            Return Me._Anexos_acd
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_acd = value
        End Set
    End Property

    Protected _HistLanc_acd As String
    Public Overridable Property HistLanc_acd As String
        Get
            Return Me._HistLanc_acd
        End Get
        Set(ByVal value As String)
            Me._HistLanc_acd = value
        End Set
    End Property

    Protected _TipoAcrescDesc_acd As Byte
    Public Overridable Property TipoAcrescDesc_acd As Byte
        Get
            Return Me._TipoAcrescDesc_acd
        End Get
        Set(ByVal value As Byte)
            Me._TipoAcrescDesc_acd = value
        End Set
    End Property

    ''' <summary>
    ''' A nullable Boolean behind a Boolean property: setting False stores False as a value,
    ''' distinct from the empty state, and the getter's conversion depends on a value being present.
    ''' </summary>
    Protected _DescCompensacao_acd As Boolean?
    Public Overridable Property DescCompensacao_acd As Boolean
        Get
            Return Me._DescCompensacao_acd
        End Get
        Set(ByVal value As Boolean)
            Me._DescCompensacao_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same nullable pattern, as does NumEdm_acd below.
    ''' </summary>
    Protected _NumDev_acd As Integer?
    Public Overridable Property NumDev_acd As Integer
        Get
            Return Me._NumDev_acd
        End Get
        Set(ByVal value As Integer)
            Me._NumDev_acd = value
        End Set
    End Property

    Protected _NumEdm_acd As Integer?
    Public Overridable Property NumEdm_acd As Integer
        Get
            Return Me._NumEdm_acd
        End Get
        Set(ByVal value As Integer)
            Me._NumEdm_acd = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same nullable pattern for a Byte in the range 0 to 255.
    ''' </summary>
    Protected _CalcDesc_acd As Byte?
    Public Overridable Property CalcDesc_acd As Byte
        Get
            Return Me._CalcDesc_acd
        End Get
        Set(ByVal value As Byte)
            Me._CalcDesc_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the cached one after that, one
    ''' for each instance.
    ''' </summary>
    Public Function ColumnNames() As AcrescDesc_ProcColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcrescDesc_ProcColumnNames()
        End If
        Return m_ColumnNames
    End Function
    ''' <summary>
    ''' Private by default, and Nothing until ColumnNames fills it.
    ''' </summary>
    Dim m_ColumnNames As AcrescDesc_ProcColumnNames

End Class
