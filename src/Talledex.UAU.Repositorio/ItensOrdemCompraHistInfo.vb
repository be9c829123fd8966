''' <summary>
''' Holds the values of one ItensOrdemCompraHist record as typed properties, each backed by a
''' private field, on top of the Talledex.UAU.DAL.Info base. An instance is filled either property
''' by property or all at once through the nine-argument constructor. ColumnNames supplies a
''' column-name object of the matching _ItensOrdemCompraHist type, created on first use. The
''' AutoDual attribute makes COM build a dual class interface from the public members, so adding,
''' removing or reordering them changes that interface for COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class ItensOrdemCompraHistInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    Private _Empresa_IocH As Short
    Private _Obra_IocH As String
    Private _NumeroOC_IocH As Integer
    Private _Item_IocH As Integer
    Private _CodInsumo_IocH As String
    ''' <summary>
    ''' Byte limits this value to 0 through 255.
    ''' </summary>
    Private _Num_IocH As Byte
    Private _Preco_IocH As Double
    Private _UsrCad_IocH As String
    ''' <summary>
    ''' Keeps the Date type's default value until the constructor or the setter assigns one.
    ''' </summary>
    Private _DataCad_IocH As Date

#End Region

    ''' <summary>
    ''' Leaves strings as Nothing, numbers at zero and the date at its default, so callers must set
    ''' each property they need afterwards.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument is assigned through its property rather than its field. Any override of these
    ''' Overridable properties in a derived class therefore already runs during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_IocH As Short, ByVal Obra_IocH As String, ByVal NumeroOC_IocH As Integer, ByVal Item_IocH As Integer, ByVal CodInsumo_IocH As String, ByVal Num_IocH As Byte, ByVal Preco_IocH As Double, ByVal UsrCad_IocH As String, ByVal DataCad_IocH As Date)
        Me.Empresa_IocH = Empresa_IocH
        Me.Obra_IocH = Obra_IocH
        Me.NumeroOC_IocH = NumeroOC_IocH
        Me.Item_IocH = Item_IocH
        Me.CodInsumo_IocH = CodInsumo_IocH
        Me.Num_IocH = Num_IocH
        Me.Preco_IocH = Preco_IocH
        Me.UsrCad_IocH = UsrCad_IocH
        Me.DataCad_IocH = DataCad_IocH
    End Sub

#Region "Propriedades"

    Public Overridable Property Empresa_IocH() As Short
        Get
            Return _Empresa_IocH
        End Get
        Set(ByVal value As Short)
            _Empresa_IocH = value
        End Set
    End Property


    Public Overridable Property Obra_IocH() As String
        Get
            Return _Obra_IocH
        End Get
        Set(ByVal value As String)
            _Obra_IocH = value
        End Set
    End Property


    Public Overridable Property NumeroOC_IocH() As Integer
        Get
            Return _NumeroOC_IocH
        End Get
        Set(ByVal value As Integer)
            _NumeroOC_IocH = value
        End Set
    End Property


    Public Overridable Property Item_IocH() As Integer
        Get
            Return _Item_IocH
        End Get
        Set(ByVal value As Integer)
            _Item_IocH = value
        End Set
    End Property


    Public Overridable Property CodInsumo_IocH() As String
        Get
            Return _CodInsumo_IocH
        End Get
        Set(ByVal value As String)
            _CodInsumo_IocH = value
        End Set
    End Property


    Public Overridable Property Num_IocH() As Byte
        Get
            Return _Num_IocH
        End Get
        Set(ByVal value As Byte)
            _Num_IocH = value
        End Set
    End Property


    Public Overridable Property Preco_IocH() As Double
        Get
            Return _Preco_IocH
        End Get
        Set(ByVal value As Double)
            _Preco_IocH = value
        End Set
    End Property


    Public Overridable Property UsrCad_IocH() As String
        Get
            Return _UsrCad_IocH
        End Get
        Set(ByVal value As String)
            _UsrCad_IocH = value
        End Set
    End Property


    Public Overridable Property DataCad_IocH() As Date
        Get
            Return _DataCad_IocH
        End Get
        Set(ByVal value As Date)
            _DataCad_IocH = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cache for ColumnNames. It stays Nothing until the first call and then lives as long as this
    ''' instance.
    ''' </summary>
    Private _ColumnNames As _ItensOrdemCompraHist.ItensOrdemCompraHistColumnNames

    ''' <summary>
    ''' Shadows hides the base member of the same name, so code holding this object as a
    ''' Talledex.UAU.DAL.Info reaches the base member instead. Here the first call creates the
    ''' column-name object, and every later call on the same instance returns that same object.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensOrdemCompraHist.ItensOrdemCompraHistColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensOrdemCompraHist.ItensOrdemCompraHistColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
