' Holds one record of 32 values as a COM-visible object. Most fields are nullable but exposed
' through non-nullable properties, so a nullable field only gets a value when the full constructor
' or its setter runs, and reading it earlier fails. The full constructor pushes every argument
' through its overridable property in parameter order. No property computes anything: the cost
' values are stored exactly as given, not derived from one another. ColumnNames lazily builds and
' caches one column-name object per instance.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual generates the COM interface from the public members, so adding or reordering properties
''' changes what early-bound COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanilhaGeInfo
    Inherits Info

#Region "Variaveis"
    ''' <summary>
    ''' The fields are Protected, so derived classes can bypass the overridable setters. Writing a
    ''' nullable field directly is the only way to put Nothing back into it, because every setter
    ''' stores a value.
    ''' </summary>
    Protected _Empresa_pla As Int16
    Protected _Obra_pla As String
    Protected _NumOrca_pla As Int32
    Protected _Serv_pla As String
    Protected _Item_pla As String
    Protected _Descr_pla As String
    Protected _Unid_pla As String
    ''' <summary>
    ''' This and the other Double?, Date?, Byte? and Boolean? fields stay Nothing after the
    ''' parameterless constructor until they are set.
    ''' </summary>
    Protected _ProdEq_pla As Double?
    ''' <summary>
    ''' Custo_pla is held as text, not as a number, and no conversion happens here.
    ''' </summary>
    Protected _Custo_pla As String
    Protected _Qdade_pla As Double?
    ''' <summary>
    ''' Dini_pla and Dfim_pla are independent; nothing here checks that the start comes before the
    ''' end.
    ''' </summary>
    Protected _Dini_pla As Date?
    Protected _Dfim_pla As Date?
    Protected _BDI_pla As Double?
    Protected _CustoPorcent_pla As Double?
    Protected _CustoUnitMao_pla As Double?
    Protected _CustoUnitEquip_pla As Double?
    Protected _CustoUnitMat_pla As Double?
    Protected _CustoUnitServ_pla As Double?
    ''' <summary>
    ''' CustoUnit_pla and CustoTot_pla are stored separately. With Qdade_pla 10 and CustoUnit_pla 5,
    ''' CustoTot_pla keeps whatever value was set; it is not recalculated to 50.
    ''' </summary>
    Protected _CustoUnit_pla As Double?
    Protected _CustoTot_pla As Double?
    Protected _CustoUnitTrans_pla As Double?
    Protected _CivilPes_pla As Byte?
    Protected _Anexos_pla As Byte?
    Protected _DescrDetalhe_pla As String
    Protected _CodCateg_pla As String
    Protected _ItemQtdeUnid_pla As Boolean?
    Protected _ItemPai_pla As String
    Protected _Agrupador_pla As Boolean?
    Protected _Totalizador_pla As Double?
    ''' <summary>
    ''' Int32 here, so it holds values only up to 2,147,483,647.
    ''' </summary>
    Protected _NumGe_pla As Int32
    Protected _Num_pla As Int32
    Protected _Predecessoras_pla As String
    ''' <summary>
    ''' Private cache for ColumnNames; it is Nothing until the first call.
    ''' </summary>
    Private _columnNames As _PlanilhaGe.PlanilhaGeColumnNames

#End Region

#Region "Métodos"
    ''' <summary>
    ''' After this constructor, every nullable-backed property throws on read until it is assigned,
    ''' while the strings read Nothing and the Int16 and Int32 values read 0.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Every argument is non-nullable, so after this constructor every nullable field holds a value
    ''' and each getter reads without throwing. Me. is needed because each parameter has its
    ''' property's name.
    ''' </summary>
    Public Sub New(Empresa_pla As Int16, Obra_pla As String, NumOrca_pla As Int32, Serv_pla As String, Item_pla As String, Descr_pla As String, Unid_pla As String, ProdEq_pla As Double, Custo_pla As String, Qdade_pla As Double, Dini_pla As Date, Dfim_pla As Date, BDI_pla As Double, CustoPorcent_pla As Double, CustoUnitMao_pla As Double, CustoUnitEquip_pla As Double, CustoUnitMat_pla As Double, CustoUnitServ_pla As Double, CustoUnit_pla As Double, CustoTot_pla As Double, CustoUnitTrans_pla As Double, CivilPes_pla As Byte, Anexos_pla As Byte, DescrDetalhe_pla As String, CodCateg_pla As String, ItemQtdeUnid_pla As Boolean, ItemPai_pla As String, Agrupador_pla As Boolean, Totalizador_pla As Double, NumGe_pla As Int32, Num_pla As Int32, Predecessoras_pla As String)
        Me.Empresa_pla = Empresa_pla
        Me.Obra_pla = Obra_pla
        Me.NumOrca_pla = NumOrca_pla
        Me.Serv_pla = Serv_pla
        Me.Item_pla = Item_pla
        Me.Descr_pla = Descr_pla
        Me.Unid_pla = Unid_pla
        Me.ProdEq_pla = ProdEq_pla
        Me.Custo_pla = Custo_pla
        Me.Qdade_pla = Qdade_pla
        Me.Dini_pla = Dini_pla
        Me.Dfim_pla = Dfim_pla
        Me.BDI_pla = BDI_pla
        Me.CustoPorcent_pla = CustoPorcent_pla
        Me.CustoUnitMao_pla = CustoUnitMao_pla
        Me.CustoUnitEquip_pla = CustoUnitEquip_pla
        Me.CustoUnitMat_pla = CustoUnitMat_pla
        Me.CustoUnitServ_pla = CustoUnitServ_pla
        Me.CustoUnit_pla = CustoUnit_pla
        Me.CustoTot_pla = CustoTot_pla
        Me.CustoUnitTrans_pla = CustoUnitTrans_pla
        Me.CivilPes_pla = CivilPes_pla
        Me.Anexos_pla = Anexos_pla
        Me.DescrDetalhe_pla = DescrDetalhe_pla
        Me.CodCateg_pla = CodCateg_pla
        Me.ItemQtdeUnid_pla = ItemQtdeUnid_pla
        Me.ItemPai_pla = ItemPai_pla
        Me.Agrupador_pla = Agrupador_pla
        Me.Totalizador_pla = Totalizador_pla
        Me.NumGe_pla = NumGe_pla
        Me.Num_pla = Num_pla
        Me.Predecessoras_pla = Predecessoras_pla
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Empresa_pla() As Int16
        Get
            Return _Empresa_pla
        End Get
        Set(value As Int16)
            _Empresa_pla = value
        End Set
    End Property

    Public Overridable Property Obra_pla() As String
        Get
            Return _Obra_pla
        End Get
        Set(value As String)
            _Obra_pla = value
        End Set
    End Property


    Public Overridable Property NumOrca_pla() As Int32
        Get
            Return _NumOrca_pla
        End Get
        Set(value As Int32)
            _NumOrca_pla = value
        End Set
    End Property


    Public Overridable Property Serv_pla() As String
        Get
            Return _Serv_pla
        End Get
        Set(value As String)
            _Serv_pla = value
        End Set
    End Property


    Public Overridable Property Item_pla() As String
        Get
            Return _Item_pla
        End Get
        Set(value As String)
            _Item_pla = value
        End Set
    End Property


    Public Overridable Property Descr_pla() As String
        Get
            Return _Descr_pla
        End Get
        Set(value As String)
            _Descr_pla = value
        End Set
    End Property


    Public Overridable Property Unid_pla() As String
        Get
            Return _Unid_pla
        End Get
        Set(value As String)
            _Unid_pla = value
        End Set
    End Property


    ''' <summary>
    ''' The getter narrows Double? to Double. On a new PlanilhaGeInfo() with nothing set, this
    ''' throws InvalidOperationException; after ProdEq_pla = 2.5, it returns 2.5.
    ''' </summary>
    Public Overridable Property ProdEq_pla() As Double
        Get
            Return _ProdEq_pla
        End Get
        Set(value As Double)
            _ProdEq_pla = value
        End Set
    End Property


    Public Overridable Property Custo_pla() As String
        Get
            Return _Custo_pla
        End Get
        Set(value As String)
            _Custo_pla = value
        End Set
    End Property


    Public Overridable Property Qdade_pla() As Double
        Get
            Return _Qdade_pla
        End Get
        Set(value As Double)
            _Qdade_pla = value
        End Set
    End Property


    ''' <summary>
    ''' Same narrowing for Date?: reading before any set throws, and once set, the stored date comes
    ''' back unchanged.
    ''' </summary>
    Public Overridable Property Dini_pla() As Date
        Get
            Return _Dini_pla
        End Get
        Set(value As Date)
            _Dini_pla = value
        End Set
    End Property


    Public Overridable Property Dfim_pla() As Date
        Get
            Return _Dfim_pla
        End Get
        Set(value As Date)
            _Dfim_pla = value
        End Set
    End Property


    ''' <summary>
    ''' BDI_pla is kept exactly as assigned; no cost value in this class is computed from it.
    ''' </summary>
    Public Overridable Property BDI_pla() As Double
        Get
            Return _BDI_pla
        End Get
        Set(value As Double)
            _BDI_pla = value
        End Set
    End Property


    Public Overridable Property CustoPorcent_pla() As Double
        Get
            Return _CustoPorcent_pla
        End Get
        Set(value As Double)
            _CustoPorcent_pla = value
        End Set
    End Property


    Public Overridable Property CustoUnitMao_pla() As Double
        Get
            Return _CustoUnitMao_pla
        End Get
        Set(value As Double)
            _CustoUnitMao_pla = value
        End Set
    End Property


    Public Overridable Property CustoUnitEquip_pla() As Double
        Get
            Return _CustoUnitEquip_pla
        End Get
        Set(value As Double)
            _CustoUnitEquip_pla = value
        End Set
    End Property


    Public Overridable Property CustoUnitMat_pla() As Double
        Get
            Return _CustoUnitMat_pla
        End Get
        Set(value As Double)
            _CustoUnitMat_pla = value
        End Set
    End Property


    Public Overridable Property CustoUnitServ_pla() As Double
        Get
            Return _CustoUnitServ_pla
        End Get
        Set(value As Double)
            _CustoUnitServ_pla = value
        End Set
    End Property


    Public Overridable Property CustoUnit_pla() As Double
        Get
            Return _CustoUnit_pla
        End Get
        Set(value As Double)
            _CustoUnit_pla = value
        End Set
    End Property


    Public Overridable Property CustoTot_pla() As Double
        Get
            Return _CustoTot_pla
        End Get
        Set(value As Double)
            _CustoTot_pla = value
        End Set
    End Property


    Public Overridable Property CustoUnitTrans_pla() As Double
        Get
            Return _CustoUnitTrans_pla
        End Get
        Set(value As Double)
            _CustoUnitTrans_pla = value
        End Set
    End Property


    ''' <summary>
    ''' Byte holds values from 0 to 255; the setter stores whatever value arrives, without further
    ''' checks.
    ''' </summary>
    Public Overridable Property CivilPes_pla() As Byte
        Get
            Return _CivilPes_pla
        End Get
        Set(value As Byte)
            _CivilPes_pla = value
        End Set
    End Property


    Public Overridable Property Anexos_pla() As Byte
        Get
            Return _Anexos_pla
        End Get
        Set(value As Byte)
            _Anexos_pla = value
        End Set
    End Property


    Public Overridable Property DescrDetalhe_pla() As String
        Get
            Return _DescrDetalhe_pla
        End Get
        Set(value As String)
            _DescrDetalhe_pla = value
        End Set
    End Property


    Public Overridable Property CodCateg_pla() As String
        Get
            Return _CodCateg_pla
        End Get
        Set(value As String)
            _CodCateg_pla = value
        End Set
    End Property


    ''' <summary>
    ''' The setter always stores True or False, so after the first set this getter never meets an
    ''' empty value.
    ''' </summary>
    Public Overridable Property ItemQtdeUnid_pla() As Boolean
        Get
            Return _ItemQtdeUnid_pla
        End Get
        Set(value As Boolean)
            _ItemQtdeUnid_pla = value
        End Set
    End Property


    ''' <summary>
    ''' ItemPai_pla is stored as plain text; nothing here checks that it matches another record's
    ''' Item_pla.
    ''' </summary>
    Public Overridable Property ItemPai_pla() As String
        Get
            Return _ItemPai_pla
        End Get
        Set(value As String)
            _ItemPai_pla = value
        End Set
    End Property


    Public Overridable Property Agrupador_pla() As Boolean
        Get
            Return _Agrupador_pla
        End Get
        Set(value As Boolean)
            _Agrupador_pla = value
        End Set
    End Property


    ''' <summary>
    ''' Totalizador_pla is not summed from other values here; it holds whatever was last assigned.
    ''' </summary>
    Public Overridable Property Totalizador_pla() As Double
        Get
            Return _Totalizador_pla
        End Get
        Set(value As Double)
            _Totalizador_pla = value
        End Set
    End Property


    Public Overridable Property NumGe_pla() As Int32
        Get
            Return _NumGe_pla
        End Get
        Set(value As Int32)
            _NumGe_pla = value
        End Set
    End Property


    Public Overridable Property Num_pla() As Int32
        Get
            Return _Num_pla
        End Get
        Set(value As Int32)
            _Num_pla = value
        End Set
    End Property


    ''' <summary>
    ''' The predecessor list is kept as one string and is not parsed or validated here.
    ''' </summary>
    Public Overridable Property Predecessoras_pla() As String
        Get
            Return _Predecessoras_pla
        End Get
        Set(value As String)
            _Predecessoras_pla = value
        End Set
    End Property


#End Region

#Region "Colunas"
    ''' <summary>
    ''' Creates the column-name object on the first call and returns the cached instance on every
    ''' later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _PlanilhaGe.PlanilhaGeColumnNames
        If _columnNames Is Nothing Then _columnNames = New _PlanilhaGe.PlanilhaGeColumnNames
        Return _columnNames
    End Function
#End Region
End Class
