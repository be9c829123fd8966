''' <summary>
''' Holds nineteen typed values behind Overridable properties, with a ColumnNames accessor that
''' builds its helper once per instance. Callers fill it either with the empty constructor followed
''' by property assignments, or with the full constructor, which sends every value through its
''' setter in field order. Seven fields are nullable while their properties are not: DataComp_tri,
''' ValJuro_tri, ValMulta_tri, ValCorrecao_tri, DataVenc_tri, TipoImposto_tri and CodPes_tri. Each
''' of those seven throws on read until assigned, whereas the other twelve properties return type
''' defaults. The AutoDual attribute has COM generate a class interface from the public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TributoIntegracaoInfo : Inherits Talledex.UAU.DAL.Info

    Private _Empresa_tri As Int16
    Private _Num_tri As Int32
    Private _Tipo_tri As Byte
    Private _LoteRegistros_tri As String
    Private _Obs_tri As String
    Private _CodPgto_tri As String
    Private _CodPgtoVariacao_tri As String
    Private _Status_tri As Byte
    ''' <summary>
    ''' Nullable; empty after the empty constructor until DataComp_tri is set.
    ''' </summary>
    Private _DataComp_tri As DateTime?
    Private _TipoIdent_tri As Byte
    Private _Ident_tri As String
    ''' <summary>
    ''' This field and the next two are Double? and start empty under the empty constructor. The
    ''' full constructor always fills all three, since its matching parameters are plain Double.
    ''' </summary>
    Private _ValJuro_tri As Double?
    Private _ValMulta_tri As Double?
    Private _ValCorrecao_tri As Double?
    Private _LacreParcela_tri As String
    Private _Referencia_tri As String
    ''' <summary>
    ''' This field and the next two also start empty and get a value only from the full constructor
    ''' or their setters.
    ''' </summary>
    Private _DataVenc_tri As DateTime?
    Private _TipoImposto_tri As Byte?
    Private _CodPes_tri As Int32?

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The nineteen parameters map one-to-one onto the properties in field order. Me. selects the
    ''' property over the same-named parameter, and each assignment runs the Overridable setter, so
    ''' subclass overrides execute before the subclass constructor body.
    ''' </summary>
    Public Sub New(ByVal Empresa_tri As Int16, ByVal Num_tri As Int32, ByVal Tipo_tri As Byte, ByVal LoteRegistros_tri As String, ByVal Obs_tri As String, ByVal CodPgto_tri As String, ByVal CodPgtoVariacao_tri As String, ByVal Status_tri As Byte, ByVal DataComp_tri As DateTime, ByVal TipoIdent_tri As Byte, ByVal Ident_tri As String, ByVal ValJuro_tri As Double, ByVal ValMulta_tri As Double, ByVal ValCorrecao_tri As Double, ByVal LacreParcela_tri As String, ByVal Referencia_tri As String, ByVal DataVenc_tri As DateTime, ByVal TipoImposto_tri As Byte, ByVal CodPes_tri As Int32)
        Me.Empresa_tri = Empresa_tri
        Me.Num_tri = Num_tri
        Me.Tipo_tri = Tipo_tri
        Me.LoteRegistros_tri = LoteRegistros_tri
        Me.Obs_tri = Obs_tri
        Me.CodPgto_tri = CodPgto_tri
        Me.CodPgtoVariacao_tri = CodPgtoVariacao_tri
        Me.Status_tri = Status_tri
        Me.DataComp_tri = DataComp_tri
        Me.TipoIdent_tri = TipoIdent_tri
        Me.Ident_tri = Ident_tri
        Me.ValJuro_tri = ValJuro_tri
        Me.ValMulta_tri = ValMulta_tri
        Me.ValCorrecao_tri = ValCorrecao_tri
        Me.LacreParcela_tri = LacreParcela_tri
        Me.Referencia_tri = Referencia_tri
        Me.DataVenc_tri = DataVenc_tri
        Me.TipoImposto_tri = TipoImposto_tri
        Me.CodPes_tri = CodPes_tri
    End Sub

    Public Overridable Property Empresa_tri() As Int16
        Get
            Return Me._Empresa_tri
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_tri = Value
        End Set
    End Property

    Public Overridable Property Num_tri() As Int32
        Get
            Return Me._Num_tri
        End Get
        Set(ByVal Value As Int32)
            Me._Num_tri = Value
        End Set
    End Property

    Public Overridable Property Tipo_tri() As Byte
        Get
            Return Me._Tipo_tri
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_tri = Value
        End Set
    End Property

    Public Overridable Property LoteRegistros_tri() As String
        Get
            Return Me._LoteRegistros_tri
        End Get
        Set(ByVal Value As String)
            Me._LoteRegistros_tri = Value
        End Set
    End Property

    Public Overridable Property Obs_tri() As String
        Get
            Return Me._Obs_tri
        End Get
        Set(ByVal Value As String)
            Me._Obs_tri = Value
        End Set
    End Property

    Public Overridable Property CodPgto_tri() As String
        Get
            Return Me._CodPgto_tri
        End Get
        Set(ByVal Value As String)
            Me._CodPgto_tri = Value
        End Set
    End Property

    Public Overridable Property CodPgtoVariacao_tri() As String
        Get
            Return Me._CodPgtoVariacao_tri
        End Get
        Set(ByVal Value As String)
            Me._CodPgtoVariacao_tri = Value
        End Set
    End Property

    Public Overridable Property Status_tri() As Byte
        Get
            Return Me._Status_tri
        End Get
        Set(ByVal Value As Byte)
            Me._Status_tri = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException when the DateTime? field has no value, rather than
    ''' returning DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataComp_tri() As DateTime
        Get
            Return Me._DataComp_tri
        End Get
        Set(ByVal Value As DateTime)
            Me._DataComp_tri = Value
        End Set
    End Property

    Public Overridable Property TipoIdent_tri() As Byte
        Get
            Return Me._TipoIdent_tri
        End Get
        Set(ByVal Value As Byte)
            Me._TipoIdent_tri = Value
        End Set
    End Property

    Public Overridable Property Ident_tri() As String
        Get
            Return Me._Ident_tri
        End Get
        Set(ByVal Value As String)
            Me._Ident_tri = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading an unassigned Double? field here throws InvalidOperationException, and the same
    ''' holds for ValMulta_tri and ValCorrecao_tri below.
    ''' </summary>
    Public Overridable Property ValJuro_tri() As Double
        Get
            Return Me._ValJuro_tri
        End Get
        Set(ByVal Value As Double)
            Me._ValJuro_tri = Value
        End Set
    End Property

    Public Overridable Property ValMulta_tri() As Double
        Get
            Return Me._ValMulta_tri
        End Get
        Set(ByVal Value As Double)
            Me._ValMulta_tri = Value
        End Set
    End Property

    Public Overridable Property ValCorrecao_tri() As Double
        Get
            Return Me._ValCorrecao_tri
        End Get
        Set(ByVal Value As Double)
            Me._ValCorrecao_tri = Value
        End Set
    End Property

    Public Overridable Property LacreParcela_tri() As String
        Get
            Return Me._LacreParcela_tri
        End Get
        Set(ByVal Value As String)
            Me._LacreParcela_tri = Value
        End Set
    End Property

    Public Overridable Property Referencia_tri() As String
        Get
            Return Me._Referencia_tri
        End Get
        Set(ByVal Value As String)
            Me._Referencia_tri = Value
        End Set
    End Property

    ''' <summary>
    ''' Like DataComp_tri, this getter throws while its DateTime? field is empty.
    ''' </summary>
    Public Overridable Property DataVenc_tri() As DateTime
        Get
            Return Me._DataVenc_tri
        End Get
        Set(ByVal Value As DateTime)
            Me._DataVenc_tri = Value
        End Set
    End Property

    ''' <summary>
    ''' The Byte? field converts to Byte only when it holds a value; while it is empty, this getter
    ''' throws.
    ''' </summary>
    Public Overridable Property TipoImposto_tri() As Byte
        Get
            Return Me._TipoImposto_tri
        End Get
        Set(ByVal Value As Byte)
            Me._TipoImposto_tri = Value
        End Set
    End Property

    ''' <summary>
    ''' The Int32? field converts to Int32 only when it holds a value; while it is empty, reading
    ''' throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property CodPes_tri() As Int32
        Get
            Return Me._CodPes_tri
        End Get
        Set(ByVal Value As Int32)
            Me._CodPes_tri = Value
        End Set
    End Property

    ''' <summary>
    ''' Per-instance lazy cache: the first call creates the TributoIntegracaoColumnNames and later
    ''' calls on the same object return it.
    ''' </summary>
    Public Function ColumnNames() As _TributoIntegracao.TributoIntegracaoColumnNames
        Static cache As _TributoIntegracao.TributoIntegracaoColumnNames
        If cache Is Nothing Then cache = New _TributoIntegracao.TributoIntegracaoColumnNames()
        Return cache
    End Function

End Class
