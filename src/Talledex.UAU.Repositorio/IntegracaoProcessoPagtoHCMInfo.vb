' Holds the values of one IntegracaoProcessoPagtoHCM record as typed fields, each exposed through
' an Overridable property, and inherits Info. A caller can fill an instance in one call through
' the full constructor, which routes every argument through the property setters. It can also
' start from the empty constructor and set properties one at a time. Five fields are Nullable
' while their properties expose plain value types, so those getters unwrap with .Value and those
' setters always wrap a value. ColumnNames hands out a column-name object created lazily and kept
' per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._IntegracaoProcessoPagtoHCM

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so adding, removing
''' or reordering public properties changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoProcessoPagtoHCMInfo
    Inherits Info

    ''' <summary>
    ''' The backing fields are Protected, so a derived class can read or write them directly. That
    ''' skips the Overridable properties and, for the Nullable fields, lets it leave them with no
    ''' value.
    ''' </summary>
    Protected _Num_iph As Integer
    Protected _CodCifHCM_iph As Short
    ''' <summary>
    ''' Nullable here but Integer on the property: until CodForn_iph is set, by the full constructor
    ''' or the setter, the field has no value and reading the property throws
    ''' InvalidOperationException.
    ''' </summary>
    Protected _CodForn_iph As Nullable(Of Integer)
    Protected _GerarDocFiscal_iph As Boolean
    Protected _EspecieDoc_iph As String
    Protected _DtDocFiscal_iph As Nullable(Of Byte)
    Protected _UsrAlteracao_iph As String
    Protected _DtAlteracao_iph As DateTime
    Protected _TipoFornecedor_iph As Byte
    Protected _AgruparProcesso_iph As Boolean
    Protected _CodFornProcAgrupado_iph As Nullable(Of Integer)
    Protected _AgruparComOutrosCIF_iph As Boolean
    Protected _Encargo_iph As Boolean
    Protected _ProcServico_iph As Boolean
    Protected _CodComp_iph As String
    Protected _TipoImposto_iph As Nullable(Of Byte)
    Protected _NumCimp_iph As Nullable(Of Int32)
    Protected _CodIns_iph As String

    ''' <summary>
    ''' Leaves every field at its type default: 0 or False for numbers and flags, and Nothing for
    ''' strings. DtAlteracao_iph gets the default DateTime. The five Nullable fields hold no value,
    ''' so their getters throw until each is set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every parameter is a plain value type, so each Nullable field ends up holding a value.
    ''' Assignments go through the Overridable properties, so an override in a derived class already
    ''' runs here, before that class's own constructor body.
    ''' </summary>
    Public Sub New(Num_iph As Integer, CodCifHCM_iph As Short, CodForn_iph As Integer, GerarDocFiscal_iph As Boolean, EspecieDoc_iph As String, DtDocFiscal_iph As Byte, UsrAlteracao_iph As String, DtAlteracao_iph As DateTime, TipoFornecedor_iph As Byte, AgruparProcesso_iph As Boolean, CodFornProcAgrupado_iph As Integer, AgruparComOutrosCIF_iph As Boolean, Encargo_iph As Boolean, ProcServico_iph As Boolean, CodComp_iph As String, TipoImposto_iph As Byte, NumCimp_iph As Integer, CodIns_iph As String)
        Me.Num_iph = Num_iph
        Me.CodCifHCM_iph = CodCifHCM_iph
        Me.CodForn_iph = CodForn_iph
        Me.GerarDocFiscal_iph = GerarDocFiscal_iph
        Me.EspecieDoc_iph = EspecieDoc_iph
        Me.DtDocFiscal_iph = DtDocFiscal_iph
        Me.UsrAlteracao_iph = UsrAlteracao_iph
        Me.DtAlteracao_iph = DtAlteracao_iph
        Me.TipoFornecedor_iph = TipoFornecedor_iph
        Me.AgruparProcesso_iph = AgruparProcesso_iph
        Me.CodFornProcAgrupado_iph = CodFornProcAgrupado_iph
        Me.AgruparComOutrosCIF_iph = AgruparComOutrosCIF_iph
        Me.Encargo_iph = Encargo_iph
        Me.ProcServico_iph = ProcServico_iph
        Me.CodComp_iph = CodComp_iph
        Me.TipoImposto_iph = TipoImposto_iph
        Me.NumCimp_iph = NumCimp_iph
        Me.CodIns_iph = CodIns_iph
    End Sub

    Public Overridable Property Num_iph() As Integer
        Get
            Return _Num_iph
        End Get
        Set(value As Integer)
            _Num_iph = value
        End Set
    End Property

    Public Overridable Property CodCifHCM_iph() As Short
        Get
            Return _CodCifHCM_iph
        End Get
        Set(value As Short)
            _CodCifHCM_iph = value
        End Set
    End Property

    Public Overridable Property CodForn_iph() As Integer
        Get
            ' .Value throws InvalidOperationException when _CodForn_iph is empty, which is its
            ' state after the empty constructor until the setter runs.
            Return _CodForn_iph.Value
        End Get
        Set(value As Integer)
            ' The setter always wraps, so through this property the field can be given a value but
            ' never put back to no value.
            _CodForn_iph = New Nullable(Of Integer)(value)
        End Set
    End Property

    Public Overridable Property GerarDocFiscal_iph() As Boolean
        Get
            Return _GerarDocFiscal_iph
        End Get
        Set(value As Boolean)
            _GerarDocFiscal_iph = value
        End Set
    End Property

    Public Overridable Property EspecieDoc_iph() As String
        Get
            Return _EspecieDoc_iph
        End Get
        Set(value As String)
            _EspecieDoc_iph = value
        End Set
    End Property

    Public Overridable Property DtDocFiscal_iph() As Byte
        Get
            ' Same unwrapping rule as CodForn_iph: reading before any set throws rather than
            ' returning 0.
            Return _DtDocFiscal_iph.Value
        End Get
        Set(value As Byte)
            _DtDocFiscal_iph = New Nullable(Of Byte)(value)
        End Set
    End Property

    Public Overridable Property UsrAlteracao_iph() As String
        Get
            Return _UsrAlteracao_iph
        End Get
        Set(value As String)
            _UsrAlteracao_iph = value
        End Set
    End Property

    Public Overridable Property DtAlteracao_iph() As DateTime
        Get
            Return _DtAlteracao_iph
        End Get
        Set(value As DateTime)
            _DtAlteracao_iph = value
        End Set
    End Property

    Public Overridable Property TipoFornecedor_iph() As Byte
        Get
            Return _TipoFornecedor_iph
        End Get
        Set(value As Byte)
            _TipoFornecedor_iph = value
        End Set
    End Property

    Public Overridable Property AgruparProcesso_iph() As Boolean
        Get
            Return _AgruparProcesso_iph
        End Get
        Set(value As Boolean)
            _AgruparProcesso_iph = value
        End Set
    End Property

    Public Overridable Property CodFornProcAgrupado_iph() As Integer
        Get
            ' Reads with .Value, so this throws when the field was never set, just like the other
            ' four Nullable-backed properties.
            Return _CodFornProcAgrupado_iph.Value
        End Get
        Set(value As Integer)
            _CodFornProcAgrupado_iph = New Nullable(Of Integer)(value)
        End Set
    End Property

    Public Overridable Property AgruparComOutrosCIF_iph() As Boolean
        Get
            Return _AgruparComOutrosCIF_iph
        End Get
        Set(value As Boolean)
            _AgruparComOutrosCIF_iph = value
        End Set
    End Property

    Public Overridable Property Encargo_iph() As Boolean
        Get
            Return _Encargo_iph
        End Get
        Set(value As Boolean)
            _Encargo_iph = value
        End Set
    End Property

    Public Overridable Property ProcServico_iph() As Boolean
        Get
            Return _ProcServico_iph
        End Get
        Set(value As Boolean)
            _ProcServico_iph = value
        End Set
    End Property

    Public Overridable Property CodComp_iph() As String
        Get
            Return _CodComp_iph
        End Get
        Set(value As String)
            _CodComp_iph = value
        End Set
    End Property

    Public Overridable Property TipoImposto_iph() As Byte
        Get
            Return _TipoImposto_iph.Value
        End Get
        Set(value As Byte)
            _TipoImposto_iph = New Nullable(Of Byte)(value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as Int32, which is the same type as Integer in VB, so it matches the Integer
    ''' constructor parameter with no conversion.
    ''' </summary>
    Public Overridable Property NumCimp_iph() As Int32
        Get
            Return _NumCimp_iph.Value
        End Get
        Set(value As Int32)
            _NumCimp_iph = New Nullable(Of Int32)(value)
        End Set
    End Property

    Public Overridable Property CodIns_iph() As String
        Get
            Return _CodIns_iph
        End Get
        Set(value As String)
            _CodIns_iph = value
        End Set
    End Property

    ''' <summary>
    ''' A Static local in a non-Shared method is kept per instance. The first call on an object
    ''' creates its IntegracaoProcessoPagtoHCMColumnNames, and later calls on that object return the
    ''' same one. A different Info object gets its own.
    ''' </summary>
    Function ColumnNames() As IntegracaoProcessoPagtoHCMColumnNames
        Static _Colunas As IntegracaoProcessoPagtoHCMColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New IntegracaoProcessoPagtoHCMColumnNames
        End If
        Return _Colunas
    End Function
End Class
