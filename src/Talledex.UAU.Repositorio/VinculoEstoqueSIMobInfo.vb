' Carries one row of twenty-two values as Overridable properties over Protected fields, set one by
' one after the empty constructor or all together by the long constructor. Four of the fields are
' Nullable while their properties expose plain values, so those four getters only work once a
' value has been stored. ColumnNames returns one column-names object per instance, built on the
' first call and kept in cud.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so COM clients can
''' call these properties through early or late binding. Adding, removing or reordering public
''' members changes that interface layout for early-bound clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoEstoqueSIMobInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is stored through its property. The Me. prefix is required because each
    ''' parameter has the same name as its property (VB ignores case, so NumVinc_reitensSI matches
    ''' too); without it the line would assign the parameter to itself. Since the properties are
    ''' Overridable, derived overrides run during construction. Passing the Int64, DateTime and
    ''' Int32 arguments gives the four Nullable fields a value, so their getters are usable right
    ''' after this constructor.
    ''' </summary>
    Public Sub New(ByVal NumVinc_reitensSI As Int64, ByVal NumReqEst_reitensSi As Int64, ByVal NumItemReq_reitensSi As Int64, ByVal EmpresaReqEst_reitensSi As Int16, ByVal ObraReqEst_reitensSi As String, ByVal InsumoItemReq_reitensSi As String, ByVal UnidadeItemReq_reitensSi As String, ByVal SaldoItemReq_reitensSi As Double, ByVal QuantidadeItemReq_reitensSi As Double, ByVal PrecoUnitItemReq_reitensSi As Double, ByVal CasasDecItemReq_reitensSi As Int16, ByVal CategoriaInsumo_reitensSi As String, ByVal DescCategInsumo_reitensSi As String, ByVal CodContrato_reitensSi As Int64, ByVal Item_reitensSi As String, ByVal MesReferencia_reitensSi As DateTime, ByVal NumeroItemContrato_reitensSi As Int32, ByVal Produto_reitensSi As Int64, ByVal DescProduto_reitensSi As String, ByVal Servico_reitensSi As String, ByVal DescServico_reitensSi As String, ByVal Percent_reitensSi As Double)
        Me.NumVinc_reitensSI = NumVinc_reitensSI
        Me.NumReqEst_reitensSi = NumReqEst_reitensSi
        Me.NumItemReq_reitensSi = NumItemReq_reitensSi
        Me.EmpresaReqEst_reitensSi = EmpresaReqEst_reitensSi
        Me.ObraReqEst_reitensSi = ObraReqEst_reitensSi
        Me.InsumoItemReq_reitensSi = InsumoItemReq_reitensSi
        Me.UnidadeItemReq_reitensSi = UnidadeItemReq_reitensSi
        Me.SaldoItemReq_reitensSi = SaldoItemReq_reitensSi
        Me.QuantidadeItemReq_reitensSi = QuantidadeItemReq_reitensSi
        Me.PrecoUnitItemReq_reitensSi = PrecoUnitItemReq_reitensSi
        Me.CasasDecItemReq_reitensSi = CasasDecItemReq_reitensSi
        Me.CategoriaInsumo_reitensSi = CategoriaInsumo_reitensSi
        Me.DescCategInsumo_reitensSi = DescCategInsumo_reitensSi
        Me.CodContrato_reitensSi = CodContrato_reitensSi
        Me.Item_reitensSi = Item_reitensSi
        Me.MesReferencia_reitensSi = MesReferencia_reitensSi
        Me.NumeroItemContrato_reitensSi = NumeroItemContrato_reitensSi
        Me.Produto_reitensSi = Produto_reitensSi
        Me.DescProduto_reitensSi = DescProduto_reitensSi
        Me.Servico_reitensSi = Servico_reitensSi
        Me.DescServico_reitensSi = DescServico_reitensSi
        Me.Percent_reitensSi = Percent_reitensSi
    End Sub

#End Region


#Region "Properties"
    ''' <summary>
    ''' Protected backing fields let derived classes read and write the stored values directly,
    ''' bypassing any override of the matching property.
    ''' </summary>
    Protected _NumVinc_reitensSI As Int64

    Public Overridable Property NumVinc_reitensSI() As Int64
        Get
            Return _NumVinc_reitensSI
        End Get
        Set(ByVal value As Int64)
            _NumVinc_reitensSI = value
        End Set
    End Property


    Protected _NumReqEst_reitensSi As Int64

    Public Overridable Property NumReqEst_reitensSi() As Int64
        Get
            Return _NumReqEst_reitensSi
        End Get
        Set(ByVal value As Int64)
            _NumReqEst_reitensSi = value
        End Set
    End Property


    Protected _NumItemReq_reitensSi As Int64

    Public Overridable Property NumItemReq_reitensSi() As Int64
        Get
            Return _NumItemReq_reitensSi
        End Get
        Set(ByVal value As Int64)
            _NumItemReq_reitensSi = value
        End Set
    End Property


    Protected _EmpresaReqEst_reitensSi As Int16

    Public Overridable Property EmpresaReqEst_reitensSi() As Int16
        Get
            Return _EmpresaReqEst_reitensSi
        End Get
        Set(ByVal value As Int16)
            _EmpresaReqEst_reitensSi = value
        End Set
    End Property


    Protected _ObraReqEst_reitensSi As String

    Public Overridable Property ObraReqEst_reitensSi() As String
        Get
            Return _ObraReqEst_reitensSi
        End Get
        Set(ByVal value As String)
            _ObraReqEst_reitensSi = value
        End Set
    End Property


    Protected _InsumoItemReq_reitensSi As String

    Public Overridable Property InsumoItemReq_reitensSi() As String
        Get
            Return _InsumoItemReq_reitensSi
        End Get
        Set(ByVal value As String)
            _InsumoItemReq_reitensSi = value
        End Set
    End Property


    Protected _UnidadeItemReq_reitensSi As String

    Public Overridable Property UnidadeItemReq_reitensSi() As String
        Get
            Return _UnidadeItemReq_reitensSi
        End Get
        Set(ByVal value As String)
            _UnidadeItemReq_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' None of the Double values here are rounded, scaled or checked against each other; whatever
    ''' is stored is returned unchanged, and an unset one reads as 0.
    ''' </summary>
    Protected _SaldoItemReq_reitensSi As Double

    Public Overridable Property SaldoItemReq_reitensSi() As Double
        Get
            Return _SaldoItemReq_reitensSi
        End Get
        Set(ByVal value As Double)
            _SaldoItemReq_reitensSi = value
        End Set
    End Property


    Protected _QuantidadeItemReq_reitensSi As Double

    Public Overridable Property QuantidadeItemReq_reitensSi() As Double
        Get
            Return _QuantidadeItemReq_reitensSi
        End Get
        Set(ByVal value As Double)
            _QuantidadeItemReq_reitensSi = value
        End Set
    End Property


    Protected _PrecoUnitItemReq_reitensSi As Double

    Public Overridable Property PrecoUnitItemReq_reitensSi() As Double
        Get
            Return _PrecoUnitItemReq_reitensSi
        End Get
        Set(ByVal value As Double)
            _PrecoUnitItemReq_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' Int16 storage: an Integer outside -32768 to 32767 cannot be stored and fails with
    ''' OverflowException at the caller's checked conversion.
    ''' </summary>
    Protected _CasasDecItemReq_reitensSi As Int16

    Public Overridable Property CasasDecItemReq_reitensSi() As Int16
        Get
            Return _CasasDecItemReq_reitensSi
        End Get
        Set(ByVal value As Int16)
            _CasasDecItemReq_reitensSi = value
        End Set
    End Property


    Protected _CategoriaInsumo_reitensSi As String

    Public Overridable Property CategoriaInsumo_reitensSi() As String
        Get
            Return _CategoriaInsumo_reitensSi
        End Get
        Set(ByVal value As String)
            _CategoriaInsumo_reitensSi = value
        End Set
    End Property


    Protected _DescCategInsumo_reitensSi As String

    Public Overridable Property DescCategInsumo_reitensSi() As String
        Get
            Return _DescCategInsumo_reitensSi
        End Get
        Set(ByVal value As String)
            _DescCategInsumo_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' Nullable storage sits behind a non-nullable property. Until a value is assigned, the field
    ''' holds no value and the getter's .Value throws InvalidOperationException, for example when a
    ''' new VinculoEstoqueSIMobInfo() is followed by a read of CodContrato_reitensSi. Any
    ''' assignment, including 0, makes it readable.
    ''' </summary>
    Protected _CodContrato_reitensSi As Nullable(Of Int64)

    Public Overridable Property CodContrato_reitensSi() As Int64
        Get
            Return _CodContrato_reitensSi.Value
        End Get
        Set(ByVal value As Int64)
            _CodContrato_reitensSi = value
        End Set
    End Property


    Protected _Item_reitensSi As String

    Public Overridable Property Item_reitensSi() As String
        Get
            Return _Item_reitensSi
        End Get
        Set(ByVal value As String)
            _Item_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' Same rule as _CodContrato_reitensSi: MesReferencia_reitensSi must be assigned before it is
    ''' read, or .Value throws; there is no default DateTime to fall back on.
    ''' </summary>
    Protected _MesReferencia_reitensSi As Nullable(Of DateTime)

    Public Overridable Property MesReferencia_reitensSi() As DateTime
        Get
            Return _MesReferencia_reitensSi.Value
        End Get
        Set(ByVal value As DateTime)
            _MesReferencia_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' Nullable like the fields above, so reading NumeroItemContrato_reitensSi on an instance where
    ''' it was never set throws instead of returning 0.
    ''' </summary>
    Protected _NumeroItemContrato_reitensSi As Nullable(Of Int32)

    Public Overridable Property NumeroItemContrato_reitensSi() As Int32
        Get
            Return _NumeroItemContrato_reitensSi.Value
        End Get
        Set(ByVal value As Int32)
            _NumeroItemContrato_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' Fourth Nullable field. Of the twenty-two properties, only these four throw when read unset;
    ''' the rest return 0, Nothing or their type's default.
    ''' </summary>
    Protected _Produto_reitensSi As Nullable(Of Int64)

    Public Overridable Property Produto_reitensSi() As Int64
        Get
            Return _Produto_reitensSi.Value
        End Get
        Set(ByVal value As Int64)
            _Produto_reitensSi = value
        End Set
    End Property


    Protected _DescProduto_reitensSi As String

    Public Overridable Property DescProduto_reitensSi() As String
        Get
            Return _DescProduto_reitensSi
        End Get
        Set(ByVal value As String)
            _DescProduto_reitensSi = value
        End Set
    End Property


    Protected _Servico_reitensSi As String

    Public Overridable Property Servico_reitensSi() As String
        Get
            Return _Servico_reitensSi
        End Get
        Set(ByVal value As String)
            _Servico_reitensSi = value
        End Set
    End Property


    Protected _DescServico_reitensSi As String

    Public Overridable Property DescServico_reitensSi() As String
        Get
            Return _DescServico_reitensSi
        End Get
        Set(ByVal value As String)
            _DescServico_reitensSi = value
        End Set
    End Property


    ''' <summary>
    ''' Percent_reitensSi is not derived from any other value in this class; it holds exactly what
    ''' was last set.
    ''' </summary>
    Protected _Percent_reitensSi As Double

    Public Overridable Property Percent_reitensSi() As Double
        Get
            Return _Percent_reitensSi
        End Get
        Set(ByVal value As Double)
            _Percent_reitensSi = value
        End Set
    End Property


#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Lazily builds the column-names object on the first call and returns the same instance on
    ''' every later call for this object; separate VinculoEstoqueSIMobInfo instances each get their
    ''' own.
    ''' </summary>
    Public Function ColumnNames() As _VinculoEstoqueSIMob.VinculoEstoqueSIMobColumnNames
        If cud Is Nothing Then
            cud = New _VinculoEstoqueSIMob.VinculoEstoqueSIMobColumnNames
        End If
        Return cud
    End Function

    ''' <summary>
    ''' Cache for ColumnNames, Nothing until its first call. It is declared WithEvents, so any
    ''' Handles-based handler for this field is rewired whenever it is assigned.
    ''' </summary>
    Dim WithEvents cud As _VinculoEstoqueSIMob.VinculoEstoqueSIMobColumnNames

#End Region

End Class
