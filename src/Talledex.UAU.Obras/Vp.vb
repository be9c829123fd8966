''' <summary>
''' Holds one pending sales-plan movement as plain fields behind properties, with no validation or
''' derived values: each getter returns exactly what its setter last stored. The fields whose names
''' contain Transf, together with the month, form a key. The Buscar functions compare that key
''' against records of the Repositorio plan types. A Vp is therefore filled in first, and its Buscar
''' methods are then passed as predicates to searches over plan lists. The remaining fields, from
''' empresaVp to usuario, are carried for callers and are never read by any method here.
''' </summary>
<ComClass()>
Public Class Vp

    ''' <summary>
    ''' The four Transf fields and mesVp are the only values that the Buscar predicates compare.
    ''' Changing any of them after a search changes what later searches match.
    ''' </summary>
    Private empresaTransfVp As Integer
    Private obraTransfVp As String
    ''' <summary>
    ''' If never set, this Date keeps its default of midnight on 1 January of year 1. The month
    ''' predicates compare it as it stands, so a Vp with no month only matches records that hold
    ''' that same default.
    ''' </summary>
    Private mesVp As Date
    Private produtoTransfVp As Integer
    Private contratoTransfVp As Integer
    Private empresaVp As Integer
    Private obraVp As String
    Private qtdeInsumoVp As Double
    Private precoInsumoVp As Double
    Private controleVp As Integer
    Private insumoVp As String
    Private servicoVp As String
    Private itemVp As String
    Private produtoVp As Integer
    Private contratoVp As Integer
    Private tVenderVp As String
    Private tPagarVp As String
    Private reajusteParcVp As String
    Private dtJurosComJurosVp As Integer
    ''' <summary>
    ''' Stays at the Date default, midnight on 1 January of year 1, until set. VpSiPendente treats
    ''' that default as the sign that a due date has not been filled yet.
    ''' </summary>
    Private dtVenVp As Date
    Private usuario As String

    Public Property EmpresatransfPlVp() As Integer
        Get
            Return Me.empresaTransfVp
        End Get
        Set(ByVal Value As Integer)
            Me.empresaTransfVp = Value
        End Set
    End Property

    Public Property ObraTransfPlVp() As String
        Get
            Return Me.obraTransfVp
        End Get
        Set(ByVal Value As String)
            Me.obraTransfVp = Value
        End Set
    End Property

    Public Property MesPlVp() As Date
        Get
            Return Me.mesVp
        End Get
        Set(ByVal Value As Date)
            Me.mesVp = Value
        End Set
    End Property

    Public Property ProdutoTransfPlVp() As Integer
        Get
            Return Me.produtoTransfVp
        End Get
        Set(ByVal Value As Integer)
            Me.produtoTransfVp = Value
        End Set
    End Property

    Public Property ContratoTransfPlVp() As Integer
        Get
            Return Me.contratoTransfVp
        End Get
        Set(ByVal Value As Integer)
            Me.contratoTransfVp = Value
        End Set
    End Property

    Public Property EmpresaPlVp() As Integer
        Get
            Return Me.empresaVp
        End Get
        Set(ByVal Value As Integer)
            Me.empresaVp = Value
        End Set
    End Property

    Public Property ObraPlVp() As String
        Get
            Return Me.obraVp
        End Get
        Set(ByVal Value As String)
            Me.obraVp = Value
        End Set
    End Property

    Public Property QtdeInsumoPlVp() As Double
        Get
            Return Me.qtdeInsumoVp
        End Get
        Set(ByVal Value As Double)
            Me.qtdeInsumoVp = Value
        End Set
    End Property

    Public Property PrecoInsumoPlVp() As Double
        Get
            Return Me.precoInsumoVp
        End Get
        Set(ByVal Value As Double)
            Me.precoInsumoVp = Value
        End Set
    End Property

    Public Property ControlePlVp() As Integer
        Get
            Return Me.controleVp
        End Get
        Set(ByVal Value As Integer)
            Me.controleVp = Value
        End Set
    End Property

    Public Property InsumoPlVp() As String
        Get
            Return Me.insumoVp
        End Get
        Set(ByVal Value As String)
            Me.insumoVp = Value
        End Set
    End Property

    Public Property ServicoPlVp() As String
        Get
            Return Me.servicoVp
        End Get
        Set(ByVal Value As String)
            Me.servicoVp = Value
        End Set
    End Property

    Public Property ItemPlVp() As String
        Get
            Return Me.itemVp
        End Get
        Set(ByVal Value As String)
            Me.itemVp = Value
        End Set
    End Property

    Public Property ProdutoPlVp() As Integer
        Get
            Return Me.produtoVp
        End Get
        Set(ByVal Value As Integer)
            Me.produtoVp = Value
        End Set
    End Property

    Public Property ContratoPlVp() As Integer
        Get
            Return Me.contratoVp
        End Get
        Set(ByVal Value As Integer)
            Me.contratoVp = Value
        End Set
    End Property

    Public Property TVenderPlVp() As String
        Get
            Return Me.tVenderVp
        End Get
        Set(ByVal Value As String)
            Me.tVenderVp = Value
        End Set
    End Property

    Public Property TPagarPlVp() As String
        Get
            Return Me.tPagarVp
        End Get
        Set(ByVal Value As String)
            Me.tPagarVp = Value
        End Set
    End Property

    Public Property ReajusteParcPlVp() As String
        Get
            Return Me.reajusteParcVp
        End Get
        Set(ByVal Value As String)
            Me.reajusteParcVp = Value
        End Set
    End Property

    Public Property DtJurosComJurosPlVp() As Integer
        Get
            Return Me.dtJurosComJurosVp
        End Get
        Set(ByVal Value As Integer)
            Me.dtJurosComJurosVp = Value
        End Set
    End Property

    Public Property DtVenPlVp() As Date
        Get
            Return Me.dtVenVp
        End Get
        Set(ByVal Value As Date)
            Me.dtVenVp = Value
        End Set
    End Property
    Public Property usuarioPlVp() As String
        Get
            Return Me.usuario
        End Get
        Set(ByVal Value As String)
            Me.usuario = Value
        End Set
    End Property

    ' Predicates for FindIndex over the sales plan lists of the product and contract moved.
    Public Function BuscarMesPlVp(ByVal info As Repositorio.PlanVenInfo) As Boolean
        ' All five conditions must hold, and AndAlso stops evaluating at the first one that is
        ' false. For example, a record with the same company, obra, product and contract but a
        ' different month returns False at the last test.
        Return info.Empresa_plv = empresaTransfVp AndAlso info.Obra_plv = obraTransfVp AndAlso info.Prod_plv = produtoTransfVp AndAlso
               info.Contrato_plv = contratoTransfVp AndAlso info.Mes_plv = mesVp
    End Function

    ''' <summary>
    ''' Uses the same key as BuscarMesPlVp without the month, so rows for every month of one product
    ''' and contract match. A FindIndex search stops at the first of them in list order.
    ''' </summary>
    Public Function BuscarPlVenProd(ByVal info As Repositorio.PlanVenProdInfo) As Boolean
        Return info.Empresa_pv = empresaTransfVp AndAlso info.Obra_pv = obraTransfVp AndAlso info.Prod_pv = produtoTransfVp AndAlso
               info.Contrato_pv = contratoTransfVp
    End Function

    ''' <summary>
    ''' Overload for PlanProdInfo records, compared on the same four key fields. VB chooses between
    ''' the two BuscarPlVenProd overloads by the argument's declared type, so a delegate built from
    ''' this name must be typed for the intended record type.
    ''' </summary>
    Public Function BuscarPlVenProd(ByVal info As Repositorio.PlanProdInfo) As Boolean
        Return info.Empresa_ppl = empresaTransfVp AndAlso info.Obra_ppl = obraTransfVp AndAlso info.Prod_ppl = produtoTransfVp AndAlso
               info.Contrato_ppl = contratoTransfVp
    End Function

    Public Function BuscarPlVendaProdNVP(ByVal info As Repositorio.PlanVenProdInfo) As Boolean
        ' Calls the PlanVenProdInfo overload for the four key fields, then also requires the
        ' month. This narrows the match to one month's row of that product and contract.
        Return BuscarPlVenProd(info) AndAlso info.Mes_pv = mesVp
    End Function

End Class
