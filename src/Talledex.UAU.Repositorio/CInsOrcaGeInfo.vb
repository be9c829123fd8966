' Holds the field values of one CInsOrcaGe record as a data object derived from Info. The full
' constructor copies its twenty-two arguments into overridable properties, each backed by a
' protected field, and ColumnNames hands out a _CInsOrcaGe.CInsOrcaGeColumnNames object that is
' built lazily and then cached. Twelve of the backing fields are Nullable and their getters read
' .Value, so an object made with the parameterless constructor must have those properties assigned
' before they are read. The other ten fall back to their type's default value.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM build a dual interface from the class's public members, so COM clients see
''' every property and ColumnNames. Adding, removing or reordering public members changes the
''' interface layout those clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CInsOrcaGeInfo
Inherits Info

    ''' <summary>
    ''' Assigns through the properties, not the fields, so any setter overridden in a derived class
    ''' already runs during construction. After this call every Nullable-backed property holds a
    ''' value: for example, passing Coef_cio = 1.5 leaves _Coef_cio.HasValue True and Coef_cio
    ''' returning 1.5.
    ''' </summary>
    Public Sub New(ByVal Empresa_cio As Short, ByVal Obra_cio As String, ByVal NumOrca_cio As Integer, ByVal Comp_cio As String, ByVal Ins_cio As String, ByVal Coef_cio As Double, ByVal TIns_cio As Byte, ByVal Preco_cio As Double, ByVal Moeda_cio As String, ByVal DtCot_cio As Date, ByVal Tipo_cio As Byte, ByVal Encargo_cio As Byte, ByVal CategGrupo_cio As String, ByVal CoefProd_cio As Double, ByVal CoefImprod_cio As Double, ByVal DMT_cio As Double, ByVal PrecoImprod_cio As Double, ByVal CivilPes_cio As Byte, ByVal Anexos_cio As Byte, ByVal ProdEq_cio As Double, ByVal NumGe_cio As Integer, ByVal Num_cio As Integer)
        ' Me. is required on each line. VB names are case-insensitive, so each parameter shadows
        ' the property of the same name, and without Me. the line would copy the parameter onto
        ' itself and leave the field unset.
        Me.Empresa_cio = Empresa_cio
        Me.Obra_cio = Obra_cio
        Me.NumOrca_cio = NumOrca_cio
        Me.Comp_cio = Comp_cio
        Me.Ins_cio = Ins_cio
        Me.Coef_cio = Coef_cio
        Me.TIns_cio = TIns_cio
        Me.Preco_cio = Preco_cio
        Me.Moeda_cio = Moeda_cio
        Me.DtCot_cio = DtCot_cio
        Me.Tipo_cio = Tipo_cio
        Me.Encargo_cio = Encargo_cio
        Me.CategGrupo_cio = CategGrupo_cio
        Me.CoefProd_cio = CoefProd_cio
        Me.CoefImprod_cio = CoefImprod_cio
        Me.DMT_cio = DMT_cio
        Me.PrecoImprod_cio = PrecoImprod_cio
        Me.CivilPes_cio = CivilPes_cio
        Me.Anexos_cio = Anexos_cio
        Me.ProdEq_cio = ProdEq_cio
        Me.NumGe_cio = NumGe_cio
        Me.Num_cio = Num_cio
    End Sub

    ''' <summary>
    ''' Leaves every field at its default. String properties read Nothing and plain numeric ones
    ''' read 0, but reading any Nullable-backed property, such as Coef_cio or DtCot_cio, throws
    ''' InvalidOperationException until it is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    ''' <summary>
    ''' Backing fields are Protected, so a derived class can read and write them directly and skip
    ''' the overridable setters. That is also the only route that can return a Nullable field to
    ''' having no value.
    ''' </summary>
    Protected _Empresa_cio As short
    Public Overridable Property Empresa_cio As short
        Get
            Return _Empresa_cio
        End Get
        Set
            _Empresa_cio = Value
        End Set
    End Property

    Protected _Obra_cio As string
    Public Overridable Property Obra_cio As string
        Get
            Return _Obra_cio
        End Get
        Set
            _Obra_cio = Value
        End Set
    End Property

    Protected _NumOrca_cio As integer
    Public Overridable Property NumOrca_cio As integer
        Get
            Return _NumOrca_cio
        End Get
        Set
            _NumOrca_cio = Value
        End Set
    End Property

    Protected _Comp_cio As string
    Public Overridable Property Comp_cio As string
        Get
            Return _Comp_cio
        End Get
        Set
            _Comp_cio = Value
        End Set
    End Property

    Protected _Ins_cio As string
    Public Overridable Property Ins_cio As string
        Get
            Return _Ins_cio
        End Get
        Set
            _Ins_cio = Value
        End Set
    End Property

    ''' <summary>
    ''' The same pattern repeats for every Nullable field. The property exposes a non-nullable
    ''' Double, the setter always wraps the incoming value so HasValue becomes True, and the getter
    ''' unwraps it with .Value.
    ''' </summary>
    Protected _Coef_cio As Nullable (Of Double)
     Public Overridable Property Coef_cio() As Double
        Get
            ' Throws InvalidOperationException while _Coef_cio has no value, which is the state
            ' after the parameterless constructor until Coef_cio is assigned.
            Return _Coef_cio.Value
        End Get
        Set
            _Coef_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    Protected _TIns_cio As Nullable (Of Byte)
     Public Overridable Property TIns_cio() As Byte
        Get
            Return _TIns_cio.Value
        End Get
        Set
            _TIns_cio = New Nullable (Of Byte)(Value)
        End Set
    End Property

    Protected _Preco_cio As Nullable (Of Double)
     Public Overridable Property Preco_cio() As Double
        Get
            Return _Preco_cio.Value
        End Get
        Set
            _Preco_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    Protected _Moeda_cio As string
    Public Overridable Property Moeda_cio As string
        Get
            Return _Moeda_cio
        End Get
        Set
            _Moeda_cio = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Date field would read #1/1/0001# when unset, but DtCot_cio throws on read until a
    ''' date is assigned.
    ''' </summary>
    Protected _DtCot_cio As Nullable (Of Date)
     Public Overridable Property DtCot_cio() As Date
        Get
            Return _DtCot_cio.Value
        End Get
        Set
            _DtCot_cio = New Nullable (Of Date)(Value)
        End Set
    End Property

    Protected _Tipo_cio As Nullable (Of Byte)
     Public Overridable Property Tipo_cio() As Byte
        Get
            Return _Tipo_cio.Value
        End Get
        Set
            _Tipo_cio = New Nullable (Of Byte)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Encargo_cio is stored as a plain Byte, so on a new object it reads 0 rather than throwing,
    ''' unlike the Byte-typed TIns_cio and Tipo_cio.
    ''' </summary>
    Protected _Encargo_cio As byte
    Public Overridable Property Encargo_cio As byte
        Get
            Return _Encargo_cio
        End Get
        Set
            _Encargo_cio = Value
        End Set
    End Property

    Protected _CategGrupo_cio As string
    Public Overridable Property CategGrupo_cio As string
        Get
            Return _CategGrupo_cio
        End Get
        Set
            _CategGrupo_cio = Value
        End Set
    End Property

    Protected _CoefProd_cio As Nullable (Of Double)
     Public Overridable Property CoefProd_cio() As Double
        Get
            Return _CoefProd_cio.Value
        End Get
        Set
            _CoefProd_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    Protected _CoefImprod_cio As Nullable (Of Double)
     Public Overridable Property CoefImprod_cio() As Double
        Get
            Return _CoefImprod_cio.Value
        End Get
        Set
            _CoefImprod_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    Protected _DMT_cio As Nullable (Of Double)
     Public Overridable Property DMT_cio() As Double
        Get
            Return _DMT_cio.Value
        End Get
        Set
            _DMT_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    Protected _PrecoImprod_cio As Nullable (Of Double)
     Public Overridable Property PrecoImprod_cio() As Double
        Get
            Return _PrecoImprod_cio.Value
        End Get
        Set
            _PrecoImprod_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    Protected _CivilPes_cio As Nullable (Of Byte)
     Public Overridable Property CivilPes_cio() As Byte
        Get
            Return _CivilPes_cio.Value
        End Get
        Set
            _CivilPes_cio = New Nullable (Of Byte)(Value)
        End Set
    End Property

    Protected _Anexos_cio As Nullable (Of Byte)
     Public Overridable Property Anexos_cio() As Byte
        Get
            Return _Anexos_cio.Value
        End Get
        Set
            _Anexos_cio = New Nullable (Of Byte)(Value)
        End Set
    End Property

    Protected _ProdEq_cio As Nullable (Of Double)
     Public Overridable Property ProdEq_cio() As Double
        Get
            Return _ProdEq_cio.Value
        End Get
        Set
            _ProdEq_cio = New Nullable (Of Double)(Value)
        End Set
    End Property

    ''' <summary>
    ''' NumGe_cio is the field this class has and CInsOrcaInfo lacks. It is a plain Integer and
    ''' reads 0 until assigned.
    ''' </summary>
    Protected _NumGe_cio As integer
    Public Overridable Property NumGe_cio As integer
        Get
            Return _NumGe_cio
        End Get
        Set
            _NumGe_cio = Value
        End Set
    End Property

    Protected _Num_cio As integer
    Public Overridable Property Num_cio As integer
        Get
            Return _Num_cio
        End Get
        Set
            _Num_cio = Value
        End Set
    End Property

    ''' <summary>
    ''' Cached per instance and Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _CInsOrcaGe.CInsOrcaGeColumnNames
    Public Function ColumnNames() As _CInsOrcaGe.CInsOrcaGeColumnNames
        ' Creates the column-names object only on the first call. Later calls on the same instance
        ' return that same object, not a new one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CInsOrcaGe.CInsOrcaGeColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
