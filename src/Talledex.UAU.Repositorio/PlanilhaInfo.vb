' Holds one record of 33 values as a COM-visible object. Most fields are nullable, yet the
' properties are non-nullable, so each nullable field must be set, by the full constructor or its
' setter, before it can be read. Integrado_pla is a plain Boolean and defaults to False. The full
' constructor routes every argument through its overridable property in parameter order.
' ColumnNames builds one column-name object per instance on first use and then reuses it.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual builds the COM dual interface from the public members, so changing or reordering them
''' affects early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanilhaInfo
    Inherits Info

#Region "Variaveis"
    ''' <summary>
    ''' The fields are Protected, so derived classes may write them directly and skip the
    ''' overridable setters. That is the only way to store Nothing in a nullable field, since every
    ''' setter stores a value.
    ''' </summary>
    Protected _Empresa_pla As Int16
    Protected _Obra_pla As String
    Protected _NumOrca_pla As Int32
    Protected _Serv_pla As String
    Protected _Item_pla As String
    Protected _Descr_pla As String
    Protected _Unid_pla As String
    ''' <summary>
    ''' Prodeq_pla and the other nullable numeric fields remain Nothing after the parameterless
    ''' constructor until they are assigned.
    ''' </summary>
    Protected _Prodeq_pla As Double?
    Protected _Custo_pla As String
    Protected _Qdade_pla As Double?
    Protected _Dini_pla As Date?
    Protected _Dfim_pla As Date?
    Protected _BDI_pla As Double?
    Protected _CustoPorcent_pla As Double?
    Protected _CustoUnitMao_pla As Double?
    Protected _CustoUnitEquip_pla As Double?
    Protected _CustoUnitMat_pla As Double?
    Protected _CustoUnitServ_pla As Double?
    Protected _CustoUnit_pla As Double?
    Protected _CustoTot_pla As Double?
    Protected _CustoUnitTrans_pla As Double?
    Protected _CivilPes_pla As Byte?
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so _Anexos_Pla is the same name as _anexos_pla; the
    ''' capital P has no effect.
    ''' </summary>
    Protected _Anexos_Pla As Byte?
    Protected _DescrDetalhe_Pla As String
    Protected _CodCateg_Pla As String
    Protected _ItemQtdeUnid_pla As Boolean?
    Protected _ItemPai_pla As String
    Protected _Agrupador_pla As Boolean?
    Protected _Totalizador_pla As Double?
    ''' <summary>
    ''' A plain Boolean, so it reads False after the parameterless constructor instead of failing
    ''' the way the Boolean? flags do.
    ''' </summary>
    Protected _Integrado_pla As Boolean
    ''' <summary>
    ''' The external code is stored as plain text, with no format or uniqueness check here.
    ''' </summary>
    Protected _CodExternoInteg_pla As String
    Protected _Num_pla As Int32
    Protected _Predecessoras_pla As String
    ''' <summary>
    ''' Private cache for ColumnNames; it is Nothing until the first call.
    ''' </summary>
    Private _columnNames As _Planilha.PlanilhaColumnNames

#End Region

#Region "Métodos"
    ''' <summary>
    ''' After this constructor, the nullable-backed properties throw on read until they are
    ''' assigned, while Integrado_pla reads False and the Int16 and Int32 values read 0.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Every parameter is non-nullable, so all nullable fields hold values afterwards. Each
    ''' assignment runs the overridable setter, so a derived override sees these values during
    ''' construction.
    ''' </summary>
    Public Sub New(Empresa_pla As Int16, Obra_pla As String, NumOrca_pla As Int32, Serv_pla As String, Item_pla As String, Descr_pla As String, Unid_pla As String, Prodeq_pla As Double, Custo_pla As String, Qdade_pla As Double, Dini_pla As Date, Dfim_pla As Date, BDI_pla As Double, CustoPorcent_pla As Double, CustoUnitMao_pla As Double, CustoUnitEquip_pla As Double, CustoUnitMat_pla As Double, CustoUnitServ_pla As Double, CustoUnit_pla As Double, CustoTot_pla As Double, CustoUnitTrans_pla As Double, CivilPes_pla As Byte, Anexos_Pla As Byte, DescrDetalhe_Pla As String, CodCateg_Pla As String, ItemQtdeUnid_pla As Boolean, ItemPai_pla As String, Agrupador_pla As Boolean, Totalizador_pla As Double, Integrado_pla As Boolean, CodExternoInteg_pla As String, Num_pla As Int32, Predecessoras_pla As String)
        Me.Empresa_pla = Empresa_pla
        Me.Obra_pla = Obra_pla
        Me.NumOrca_pla = NumOrca_pla
        Me.Serv_pla = Serv_pla
        Me.Item_pla = Item_pla
        Me.Descr_pla = Descr_pla
        Me.Unid_pla = Unid_pla
        Me.Prodeq_pla = Prodeq_pla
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
        ' Inside the constructor the parameter shadows the property, so Me.Anexos_Pla targets the
        ' property and the right-hand side is the parameter, whatever the letter case.
        Me.Anexos_Pla = Anexos_Pla
        Me.DescrDetalhe_Pla = DescrDetalhe_Pla
        Me.CodCateg_Pla = CodCateg_Pla
        Me.ItemQtdeUnid_pla = ItemQtdeUnid_pla
        Me.ItemPai_pla = ItemPai_pla
        Me.Agrupador_pla = Agrupador_pla
        Me.Totalizador_pla = Totalizador_pla
        Me.Integrado_pla = Integrado_pla
        Me.CodExternoInteg_pla = CodExternoInteg_pla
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
    ''' The getter narrows Double? to Double. With nothing set it throws InvalidOperationException;
    ''' after Prodeq_pla = 1.2, it returns 1.2.
    ''' </summary>
    Public Overridable Property Prodeq_pla() As Double
        Get
            Return _Prodeq_pla
        End Get
        Set(value As Double)
            _Prodeq_pla = value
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
    ''' Date? is narrowed to Date on read, so reading before any set throws; no ordering against
    ''' Dfim_pla is enforced.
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


    ''' <summary>
    ''' CustoUnit_pla is independent of CustoTot_pla and Qdade_pla: setting Qdade_pla 4 and
    ''' CustoUnit_pla 25 does not make CustoTot_pla 100.
    ''' </summary>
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


    Public Overridable Property CivilPes_pla() As Byte
        Get
            Return _CivilPes_pla
        End Get
        Set(value As Byte)
            _CivilPes_pla = value
        End Set
    End Property


    Public Overridable Property Anexos_Pla() As Byte
        Get
            Return _Anexos_Pla
        End Get
        Set(value As Byte)
            _Anexos_Pla = value
        End Set
    End Property


    Public Overridable Property DescrDetalhe_Pla() As String
        Get
            Return _DescrDetalhe_Pla
        End Get
        Set(value As String)
            _DescrDetalhe_Pla = value
        End Set
    End Property


    Public Overridable Property CodCateg_Pla() As String
        Get
            Return _CodCateg_Pla
        End Get
        Set(value As String)
            _CodCateg_Pla = value
        End Set
    End Property


    Public Overridable Property ItemQtdeUnid_pla() As Boolean
        Get
            Return _ItemQtdeUnid_pla
        End Get
        Set(value As Boolean)
            _ItemQtdeUnid_pla = value
        End Set
    End Property


    Public Overridable Property ItemPai_pla() As String
        Get
            Return _ItemPai_pla
        End Get
        Set(value As String)
            _ItemPai_pla = value
        End Set
    End Property


    ''' <summary>
    ''' The setter stores True or False, so after the first assignment this getter always has a
    ''' value to return.
    ''' </summary>
    Public Overridable Property Agrupador_pla() As Boolean
        Get
            Return _Agrupador_pla
        End Get
        Set(value As Boolean)
            _Agrupador_pla = value
        End Set
    End Property


    Public Overridable Property Totalizador_pla() As Double
        Get
            Return _Totalizador_pla
        End Get
        Set(value As Double)
            _Totalizador_pla = value
        End Set
    End Property


    ''' <summary>
    ''' No narrowing is needed here, because the field and the property are both plain Boolean.
    ''' </summary>
    Public Overridable Property Integrado_pla() As Boolean
        Get
            Return _Integrado_pla
        End Get
        Set(value As Boolean)
            _Integrado_pla = value
        End Set
    End Property


    Public Overridable Property CodExternoInteg_pla() As String
        Get
            Return _CodExternoInteg_pla
        End Get
        Set(value As String)
            _CodExternoInteg_pla = value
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
    ''' The predecessor list is stored as a single string and is neither parsed nor checked against
    ''' other records here.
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
    ''' Lazily creates the column-name object and caches it in _columnNames, so every call on one
    ''' instance returns the same reference.
    ''' </summary>
    Public Function ColumnNames() As _Planilha.PlanilhaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _Planilha.PlanilhaColumnNames
        Return _columnNames
    End Function
#End Region
End Class
