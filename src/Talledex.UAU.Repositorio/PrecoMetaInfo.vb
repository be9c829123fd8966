' Holds one price record's values as a plain data object. Each column has a private backing field
' and an overridable property that only reads or writes it, with no validation. The object is
' filled either property by property after the empty constructor, or through the full constructor,
' which sends each argument through those properties. Three columns are kept as nullable fields
' but exposed as non-nullable properties, so reading one that was never set throws. ColumnNames
' returns a column-name object that each instance creates once and caches.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so changing their set
''' or order changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PrecoMetaInfo
Inherits Info

#Region " Atributos da Tabela "
    ''' <summary>
    ''' These fields are Private, unlike the Protected fields in some sibling classes, so a subclass
    ''' can reach them only through the overridable properties.
    ''' </summary>
    Private _Num_PrecoMeta As System.Int32
    Private _Unid_PrecoMeta As System.String
    Private _CodNacao_PrecoMeta As System.String
    Private _DescUf_PrecoMeta As System.String
    ''' <summary>
    ''' Both period dates are plain DateTime, so an unset date reads as DateTime.MinValue rather
    ''' than as missing. Nothing in this class relates DataInicio_PrecoMeta to
    ''' DataTermino_PrecoMeta.
    ''' </summary>
    Private _DataInicio_PrecoMeta As System.DateTime
    Private _DataTermino_PrecoMeta As System.DateTime
    Private _Tipo_PrecoMeta As System.Boolean
    Private _TipoItemProc_PrecoMeta As System.Boolean
    Private _Insumo_PrecoMeta As System.String
    ''' <summary>
    ''' This is one of three nullable fields, together with _Empresa_PrecoMeta and
    ''' _Origem_PrecoMeta. Each stays without a value until its property is assigned.
    ''' </summary>
    Private _CodPes_PrecoMeta As System.Int32?
    ''' <summary>
    ''' The prices are Double, so binary floating-point rounding applies to any arithmetic done with
    ''' them. For example, 0.1 + 0.2 gives 0.30000000000000004, not exactly 0.3.
    ''' </summary>
    Private _PrecoMeta_PrecoMeta As System.Double
    Private _UsrAlt_PrecoMeta As System.String
    Private _DataAlt_PrecoMeta As System.DateTime
    Private _TornarAutomatico_PrecoMeta As System.Boolean
    Private _TipoPM_PrecoMeta As System.Boolean
    Private _Obra_PrecoMeta As System.String
    Private _Empresa_PrecoMeta As System.Int16?
    Private _PrecoMetaFOB_PrecoMeta As System.Double
    Private _Origem_PrecoMeta As System.Byte?
    Private _DescrOrigem_PrecoMeta As System.String
#End Region

    ''' <summary>
    ''' Leaves numbers at 0, Booleans False, strings Nothing, dates at DateTime.MinValue, and the
    ''' three nullable fields without a value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' CodPes_PrecoMeta, Empresa_PrecoMeta and Origem_PrecoMeta are taken as non-nullable values.
    ''' This class's setters store whatever is passed, so an object built here has a value in all
    ''' three, even when the caller passes 0 to mean none.
    ''' </summary>
    Public Sub New (ByVal Num_PrecoMeta As System.Int32, _
ByVal Unid_PrecoMeta As System.String, _
ByVal CodNacao_PrecoMeta As System.String, _
ByVal DescUf_PrecoMeta As System.String, _
ByVal DataInicio_PrecoMeta As System.DateTime, _
ByVal DataTermino_PrecoMeta As System.DateTime, _
ByVal Tipo_PrecoMeta As System.Boolean, _
ByVal TipoItemProc_PrecoMeta As System.Boolean, _
ByVal Insumo_PrecoMeta As System.String, _
ByVal CodPes_PrecoMeta As System.Int32, _
ByVal PrecoMeta_PrecoMeta As System.Double, _
ByVal UsrAlt_PrecoMeta As System.String, _
ByVal DataAlt_PrecoMeta As System.DateTime, _
ByVal TornarAutomatico_PrecoMeta As System.Boolean, _
ByVal TipoPM_PrecoMeta As System.Boolean, _
ByVal Obra_PrecoMeta As System.String, _
ByVal Empresa_PrecoMeta As System.Int16, _
ByVal PrecoMetaFOB_PrecoMeta As System.Double, _
ByVal Origem_PrecoMeta As System.Byte, _
ByVal DescrOrigem_PrecoMeta As System.String )
        ' Values go through the Overridable properties, so a subclass's overridden setters run
        ' during construction, before the subclass constructor body.
        Me.Num_PrecoMeta = Num_PrecoMeta
        Me.Unid_PrecoMeta = Unid_PrecoMeta
        Me.CodNacao_PrecoMeta = CodNacao_PrecoMeta
        Me.DescUf_PrecoMeta = DescUf_PrecoMeta
        Me.DataInicio_PrecoMeta = DataInicio_PrecoMeta
        Me.DataTermino_PrecoMeta = DataTermino_PrecoMeta
        Me.Tipo_PrecoMeta = Tipo_PrecoMeta
        Me.TipoItemProc_PrecoMeta = TipoItemProc_PrecoMeta
        Me.Insumo_PrecoMeta = Insumo_PrecoMeta
        Me.CodPes_PrecoMeta = CodPes_PrecoMeta
        Me.PrecoMeta_PrecoMeta = PrecoMeta_PrecoMeta
        Me.UsrAlt_PrecoMeta = UsrAlt_PrecoMeta
        Me.DataAlt_PrecoMeta = DataAlt_PrecoMeta
        Me.TornarAutomatico_PrecoMeta = TornarAutomatico_PrecoMeta
        Me.TipoPM_PrecoMeta = TipoPM_PrecoMeta
        Me.Obra_PrecoMeta = Obra_PrecoMeta
        Me.Empresa_PrecoMeta = Empresa_PrecoMeta
        Me.PrecoMetaFOB_PrecoMeta = PrecoMetaFOB_PrecoMeta
        Me.Origem_PrecoMeta = Origem_PrecoMeta
        Me.DescrOrigem_PrecoMeta = DescrOrigem_PrecoMeta
    End Sub

#Region "Propriedades da Tabela "
    Public Overridable Property Num_PrecoMeta() As System.Int32
     Get
        Return _Num_PrecoMeta
     End Get
     Set(ByVal value As System.Int32)
        _Num_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property Unid_PrecoMeta() As System.String
     Get
        Return _Unid_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _Unid_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property CodNacao_PrecoMeta() As System.String
     Get
        Return _CodNacao_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _CodNacao_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property DescUf_PrecoMeta() As System.String
     Get
        Return _DescUf_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _DescUf_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property DataInicio_PrecoMeta() As System.DateTime
     Get
        Return _DataInicio_PrecoMeta
     End Get
     Set(ByVal value As System.DateTime)
        _DataInicio_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property DataTermino_PrecoMeta() As System.DateTime
     Get
        Return _DataTermino_PrecoMeta
     End Get
     Set(ByVal value As System.DateTime)
        _DataTermino_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property Tipo_PrecoMeta() As System.Boolean
     Get
        Return _Tipo_PrecoMeta
     End Get
     Set(ByVal value As System.Boolean)
        _Tipo_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property TipoItemProc_PrecoMeta() As System.Boolean
     Get
        Return _TipoItemProc_PrecoMeta
     End Get
     Set(ByVal value As System.Boolean)
        _TipoItemProc_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property Insumo_PrecoMeta() As System.String
     Get
        Return _Insumo_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _Insumo_PrecoMeta = value
     End Set
    End Property


    ''' <summary>
    ''' When no value has been set, .Value throws InvalidOperationException. Callers that may read
    ''' this property on a partly filled object must assign it first.
    ''' </summary>
    Public Overridable Property CodPes_PrecoMeta() As System.Int32
     Get
        Return _CodPes_PrecoMeta.Value
     End Get
     Set(ByVal value As System.Int32)
        _CodPes_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property PrecoMeta_PrecoMeta() As System.Double
     Get
        Return _PrecoMeta_PrecoMeta
     End Get
     Set(ByVal value As System.Double)
        _PrecoMeta_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property UsrAlt_PrecoMeta() As System.String
     Get
        Return _UsrAlt_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _UsrAlt_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property DataAlt_PrecoMeta() As System.DateTime
     Get
        Return _DataAlt_PrecoMeta
     End Get
     Set(ByVal value As System.DateTime)
        _DataAlt_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property TornarAutomatico_PrecoMeta() As System.Boolean
     Get
        Return _TornarAutomatico_PrecoMeta
     End Get
     Set(ByVal value As System.Boolean)
        _TornarAutomatico_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property TipoPM_PrecoMeta() As System.Boolean
     Get
        Return _TipoPM_PrecoMeta
     End Get
     Set(ByVal value As System.Boolean)
        _TipoPM_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property Obra_PrecoMeta() As System.String
     Get
        Return _Obra_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _Obra_PrecoMeta = value
     End Set
    End Property


    ''' <summary>
    ''' The same rule applies here: this getter throws InvalidOperationException until
    ''' Empresa_PrecoMeta has been assigned at least once.
    ''' </summary>
    Public Overridable Property Empresa_PrecoMeta() As System.Int16
     Get
        Return _Empresa_PrecoMeta.Value
     End Get
     Set(ByVal value As System.Int16)
        _Empresa_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property PrecoMetaFOB_PrecoMeta() As System.Double
     Get
        Return _PrecoMetaFOB_PrecoMeta
     End Get
     Set(ByVal value As System.Double)
        _PrecoMetaFOB_PrecoMeta = value
     End Set
    End Property


    ''' <summary>
    ''' This getter also throws InvalidOperationException until Origem_PrecoMeta has been set. Once
    ''' set, the field cannot be returned to having no value through this property.
    ''' </summary>
    Public Overridable Property Origem_PrecoMeta() As System.Byte
     Get
        Return _Origem_PrecoMeta.Value
     End Get
     Set(ByVal value As System.Byte)
        _Origem_PrecoMeta = value
     End Set
    End Property


    Public Overridable Property DescrOrigem_PrecoMeta() As System.String
     Get
        Return _DescrOrigem_PrecoMeta
     End Get
     Set(ByVal value As System.String)
        _DescrOrigem_PrecoMeta = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    ''' <summary>
    ''' Holds the cached column-name object, which stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _PrecoMeta.PrecoMetaColumnNames

    ''' <summary>
    ''' The first call creates the object, and later calls on the same instance return the same
    ''' reference. The check is not locked, so concurrent first calls may each create one.
    ''' </summary>
    Public Function ColumnNames() As _PrecoMeta.PrecoMetaColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _PrecoMeta.PrecoMetaColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
