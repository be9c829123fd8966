' Holds the field values of one CInsOrca record as a data object derived from Info. The full
' constructor copies its twenty-one arguments into overridable properties backed by protected
' fields, and ColumnNames returns a cached _CInsOrca.CInsOrcaColumnNames object built on first
' use. The fields match CInsOrcaGeInfo except that there is no NumGe_cio and two names differ only
' in letter case. Twelve properties sit on Nullable fields whose getters unwrap with .Value and
' throw until a value has been set.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM through a dual interface. Changing the set or order
''' of public members therefore changes what COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CInsOrcaInfo
Inherits Info

    ''' <summary>
    ''' Each parameter is assigned through its property, so overridden setters in a derived class
    ''' run here. Every Nullable-backed property comes out of this constructor holding a value,
    ''' because each setter wraps its argument.
    ''' </summary>
    Public Sub New(ByVal Empresa_cio As Short, ByVal Obra_cio As String, ByVal NumOrca_cio As Integer, ByVal Comp_cio As String, ByVal Ins_cio As String, ByVal Coef_cio As Double, ByVal TIns_cio As Byte, ByVal Preco_cio As Double, ByVal Moeda_cio As String, ByVal DtCot_cio As Date, ByVal Tipo_cio As Byte, ByVal Encargo_cio As Byte, ByVal CategGrupo_cio As String, ByVal CoefProd_cio As Double, ByVal CoefImProd_cio As Double, ByVal DMT_cio As Double, ByVal PrecoImProd_cio As Double, ByVal CivilPes_cio As Byte, ByVal Anexos_cio As Byte, ByVal ProdEq_Cio As Double, ByVal Num_cio As Integer)
        ' Me. distinguishes the property from the parameter of the same name. Because VB ignores
        ' case, this also covers pairs spelled differently, such as the parameter ProdEq_Cio and
        ' the property ProdEq_Cio.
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
        Me.CoefImProd_cio = CoefImProd_cio
        Me.DMT_cio = DMT_cio
        Me.PrecoImProd_cio = PrecoImProd_cio
        Me.CivilPes_cio = CivilPes_cio
        Me.Anexos_cio = Anexos_cio
        Me.ProdEq_Cio = ProdEq_Cio
        Me.Num_cio = Num_cio
    End Sub

    ''' <summary>
    ''' Fields keep their defaults here. Empresa_cio reads 0 and Obra_cio reads Nothing, but
    ''' Coef_cio, Preco_cio and the other Nullable-backed properties throw InvalidOperationException
    ''' on read until set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    ''' <summary>
    ''' Protected backing fields let derived classes bypass the setters. Only such direct access can
    ''' leave a Nullable field without a value after construction.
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
    ''' The property is typed Double even though the field is Nullable(Of Double). The setter always
    ''' stores a present value, and the getter assumes one is present.
    ''' </summary>
    Protected _Coef_cio As Nullable (Of Double)
     Public Overridable Property Coef_cio() As Double
        Get
            ' .Value throws InvalidOperationException when the field was never assigned, for
            ' example right after New().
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
    ''' DtCot_cio, unlike a plain Date, throws rather than returning #1/1/0001# when never assigned.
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
    ''' Encargo_cio is a plain Byte, unlike the Nullable-backed TIns_cio and Tipo_cio, so it reads 0
    ''' on a fresh object.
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

    ''' <summary>
    ''' Spelled CoefImProd_cio here but CoefImprod_cio in CInsOrcaGeInfo. VB treats both as the same
    ''' identifier, and late-bound callers resolve either spelling.
    ''' </summary>
    Protected _CoefImProd_cio As Nullable (Of Double)
     Public Overridable Property CoefImProd_cio() As Double
        Get
            Return _CoefImProd_cio.Value
        End Get
        Set
            _CoefImProd_cio = New Nullable (Of Double)(Value)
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

    ''' <summary>
    ''' Like CoefImProd_cio, this differs only in case from CInsOrcaGeInfo's PrecoImprod_cio.
    ''' </summary>
    Protected _PrecoImProd_cio As Nullable (Of Double)
     Public Overridable Property PrecoImProd_cio() As Double
        Get
            Return _PrecoImProd_cio.Value
        End Get
        Set
            _PrecoImProd_cio = New Nullable (Of Double)(Value)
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

    ''' <summary>
    ''' Capital C in ProdEq_Cio, unlike the _cio suffix on the other properties. VB name lookup
    ''' ignores the difference.
    ''' </summary>
    Protected _ProdEq_Cio As Nullable (Of Double)
     Public Overridable Property ProdEq_Cio() As Double
        Get
            Return _ProdEq_Cio.Value
        End Get
        Set
            _ProdEq_Cio = New Nullable (Of Double)(Value)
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
    ''' Holds the column-names object once ColumnNames has been called, and Nothing before that.
    ''' </summary>
    Private _ColumnNames As _CInsOrca.CInsOrcaColumnNames
    Public Function ColumnNames() As _CInsOrca.CInsOrcaColumnNames
        ' Lazy creation means one column-names object per CInsOrcaInfo instance, reused on every
        ' later call.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CInsOrca.CInsOrcaColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
