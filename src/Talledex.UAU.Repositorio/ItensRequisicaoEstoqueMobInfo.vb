' Describes one ItensRequisicaoEstoqueMob record as a property bag on the DAL Info base class,
' with two Long identifiers, text codes and three Double amounts. The ten-argument constructor and
' the setters fill the private fields that the getters return, and ColumnNames lazily supplies the
' related column-name object. The description is the only field the full constructor leaves alone,
' so it has to be set through its property.
Imports Talledex.UAU.DAL

''' <summary>
''' With AutoDual the public members form a COM dual interface, so changing or reordering them
''' changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensRequisicaoEstoqueMobInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Long gives these identifiers a 64-bit range, up to 9223372036854775807.
    ''' </summary>
    Private _NumReqEst_reitens As Long
    Private _NumItemReq_reitens As Long
    Private _EmpresaReqEst_reitens As Short
    Private _ObraReqEst_reitens As String
    Private _InsumoItemReq_reitens As String
    Private _UnidadeItemReq_reitens As String
    ''' <summary>
    ''' Not among the constructor parameters, so it stays Nothing until
    ''' DescricaoInsumoItemReq_reitens is assigned.
    ''' </summary>
    Private _DescricaoInsumoItemReq_reitens As String
    ''' <summary>
    ''' Balance, quantity and unit price are binary Doubles, so decimal values such as 0.1 are
    ''' approximations and rounding for display is up to the caller.
    ''' </summary>
    Private _SaldoItemReq_reitens As Double
    Private _QuantidadeItemReq_reitens As Double
    Private _PrecoUnitItemReq_reitens As Double
    ''' <summary>
    ''' Short limits this count to 32767; it holds whatever the caller passes and is not applied to
    ''' the Double fields here.
    ''' </summary>
    Private _CasasDecItemReq_reitens As Short
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Parameter order skips the description, so the positional argument after
    ''' UnidadeItemReq_reitens is the balance; each value goes through its Overridable property, so
    ''' subclass overrides run during construction.
    ''' </summary>
    Public Sub New(NumReqEst_reitens As Long, NumItemReq_reitens As Long, EmpresaReqEst_reitens As Short, ObraReqEst_reitens As String, InsumoItemReq_reitens As String, UnidadeItemReq_reitens As String, SaldoItemReq_reitens As Double, QuantidadeItemReq_reitens As Double, PrecoUnitItemReq_reitens As Double, CasasDecItemReq_reitens As Short)
        MyBase.New()
        Me.NumReqEst_reitens = NumReqEst_reitens
        Me.NumItemReq_reitens = NumItemReq_reitens
        Me.EmpresaReqEst_reitens = EmpresaReqEst_reitens
        Me.ObraReqEst_reitens = ObraReqEst_reitens
        Me.InsumoItemReq_reitens = InsumoItemReq_reitens
        Me.UnidadeItemReq_reitens = UnidadeItemReq_reitens
        Me.SaldoItemReq_reitens = SaldoItemReq_reitens
        Me.QuantidadeItemReq_reitens = QuantidadeItemReq_reitens
        Me.PrecoUnitItemReq_reitens = PrecoUnitItemReq_reitens
        Me.CasasDecItemReq_reitens = CasasDecItemReq_reitens
    End Sub
    Public Overridable Property NumReqEst_reitens As Long
        Get
            Return Me._NumReqEst_reitens
        End Get
        Set(ByVal value As Long)
            Me._NumReqEst_reitens = value
        End Set
    End Property
    Public Overridable Property NumItemReq_reitens As Long
        Get
            Return Me._NumItemReq_reitens
        End Get
        Set(ByVal value As Long)
            Me._NumItemReq_reitens = value
        End Set
    End Property
    Public Overridable Property EmpresaReqEst_reitens As Short
        Get
            Return Me._EmpresaReqEst_reitens
        End Get
        Set(ByVal value As Short)
            Me._EmpresaReqEst_reitens = value
        End Set
    End Property
    Public Overridable Property ObraReqEst_reitens As String
        Get
            Return Me._ObraReqEst_reitens
        End Get
        Set(ByVal value As String)
            Me._ObraReqEst_reitens = value
        End Set
    End Property
    Public Overridable Property InsumoItemReq_reitens As String
        Get
            Return Me._InsumoItemReq_reitens
        End Get
        Set(ByVal value As String)
            Me._InsumoItemReq_reitens = value
        End Set
    End Property
    Public Overridable Property UnidadeItemReq_reitens As String
        Get
            Return Me._UnidadeItemReq_reitens
        End Get
        Set(ByVal value As String)
            Me._UnidadeItemReq_reitens = value
        End Set
    End Property
    ''' <summary>
    ''' The only property with no matching constructor argument, so it is filled only by direct
    ''' assignment.
    ''' </summary>
    Public Overridable Property DescricaoInsumoItemReq_reitens As String
        Get
            Return Me._DescricaoInsumoItemReq_reitens
        End Get
        Set(ByVal value As String)
            Me._DescricaoInsumoItemReq_reitens = value
        End Set
    End Property
    Public Overridable Property SaldoItemReq_reitens As Double
        Get
            Return Me._SaldoItemReq_reitens
        End Get
        Set(ByVal value As Double)
            Me._SaldoItemReq_reitens = value
        End Set
    End Property
    Public Overridable Property QuantidadeItemReq_reitens As Double
        Get
            Return Me._QuantidadeItemReq_reitens
        End Get
        Set(ByVal value As Double)
            Me._QuantidadeItemReq_reitens = value
        End Set
    End Property
    Public Overridable Property PrecoUnitItemReq_reitens As Double
        Get
            Return Me._PrecoUnitItemReq_reitens
        End Get
        Set(ByVal value As Double)
            Me._PrecoUnitItemReq_reitens = value
        End Set
    End Property
    Public Overridable Property CasasDecItemReq_reitens As Short
        Get
            Return Me._CasasDecItemReq_reitens
        End Get
        Set(ByVal value As Short)
            Me._CasasDecItemReq_reitens = value
        End Set
    End Property
    Private _columnNames As _ItensRequisicaoEstoqueMob.ItensRequisicaoEstoqueMobColumnNames
    Public Function ColumnNames() As _ItensRequisicaoEstoqueMob.ItensRequisicaoEstoqueMobColumnNames
        ' Instantiated once per object on first request and reused on every later call.
        If _columnNames Is Nothing Then _columnNames = New _ItensRequisicaoEstoqueMob.ItensRequisicaoEstoqueMobColumnNames
        Return _columnNames
    End Function
End Class
