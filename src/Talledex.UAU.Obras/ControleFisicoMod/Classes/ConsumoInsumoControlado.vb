' Carries one row of controlled-consumption data between callers and COM clients: identifiers,
' supply codes and units, ordered, purchased and contracted quantities in two sets, budgeted and
' linked quantities, a consumption percentage, a linked balance and a justification text. Every
' member is a plain stored value, and the class computes, converts and validates nothing, so
' whoever fills it must keep related fields consistent. With no constructor, numeric members start
' at 0 and strings at Nothing until set.
Namespace ControleFisicoMod.Classes
''' <summary>
''' AutoDual makes COM build a dual interface from the public members in declaration order, so
''' early-bound COM clients depend on that order; inserting, removing or reordering members changes
''' the interface they bound to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConsumoInsumoControlado
    ''' <summary>
    ''' Integer keys read 0 when never assigned, so reading these properties cannot tell 0 apart
    ''' from a value that was never set.
    ''' </summary>
    Private NumIcfValue As Integer
    Private NumAbcValue As Integer
    Private NumIabcValue As Integer
    Private CodInsumoIcfValue As String
    Private UnidadeInsIcfValue As String
    ''' <summary>
    ''' Stored separately from UnidadeInsIcf, and nothing here keeps the two equal, so each must be
    ''' set on its own.
    ''' </summary>
    Private UnidInsumoCompOrigValue As String
    ''' <summary>
    ''' These three totals and the three ...UnIabc totals below are independent fields; nothing here
    ''' derives one set from the other, so the caller that fills the object must keep them in step.
    ''' </summary>
    Private QtdeTotInsEmPedidoIcfValue As Double
    Private QtdeTotInsCompraRealizadaIcfValue As Double
    Private QtdeTotInsEmContratoIcfValue As Double
    Private CodInsumoIabcValue As String
    Private UnidadeInsIabcValue As String
    Private QtdeTotInsEmPedidoIcfUnIabcValue As Double
    Private QtdeTotInsCompraRealizadaIcfUnIabcValue As Double
    Private QtdeTotInsEmContratoIcfUnIabcValue As Double
    ''' <summary>
    ''' Like the totals above, these two are set independently, and the class keeps no link between
    ''' them.
    ''' </summary>
    Private QtdeExtrapoladoUnCompraValue As Double
    Private QtdeExtrapoladoUnIabcValue As Double
    ''' <summary>
    ''' QtdeOrcadaIabc, QtdeVinculadaIabc and PercConsumoIabc are stored separately, and
    ''' PercConsumoIabc is never recomputed from the other two here, so changing a quantity leaves
    ''' the percentage stale until the caller sets it again.
    ''' </summary>
    Private QtdeOrcadaIabcValue As Double
    Private QtdeVinculadaIabcValue As Double
    Private PercConsumoIabcValue As Double
    ''' <summary>
    ''' Backs QtdeSaldoVinculoAbc; the field and property names differ, so search for both when
    ''' tracing this value.
    ''' </summary>
    Private QtdeSaldoVinculado As Double
    ''' <summary>
    ''' Backs justificativaControleFisico and starts as Nothing, so readers must handle a missing
    ''' justification.
    ''' </summary>
    Private justificativa As String
    Private EmpresaInsCompraValue As Integer
    Private ObraInsCompraValue As String
    ''' <summary>
    ''' TipoControle and OrigemChamada are plain integers, and this class attaches no meaning or
    ''' range check to their values.
    ''' </summary>
    Private TipoControleValue As Integer
    Private OrigemChamadaValue As Integer

    Property NumIcf() As Integer
        Get
            Return NumIcfValue
        End Get
        Set(ByVal value As Integer)
            NumIcfValue = value
        End Set
    End Property

    Property NumAbc() As Integer
        Get
            Return NumAbcValue
        End Get
        Set(ByVal value As Integer)
            NumAbcValue = value
        End Set
    End Property

    Property NumIabc() As Integer
        Get
            Return NumIabcValue
        End Get
        Set(ByVal value As Integer)
            NumIabcValue = value
        End Set
    End Property


    Property CodInsumoIcf() As String
        Get
            Return CodInsumoIcfValue
        End Get
        Set(ByVal value As String)
            CodInsumoIcfValue = value
        End Set
    End Property

    Property UnidadeInsIcf() As String
        Get
            Return UnidadeInsIcfValue
        End Get
        Set(ByVal value As String)
            UnidadeInsIcfValue = value
        End Set
    End Property

    Property UnidInsumoCompOrig() As String
        Get
            Return UnidInsumoCompOrigValue
        End Get
        Set(ByVal value As String)
            UnidInsumoCompOrigValue = value
        End Set
    End Property

    Property QtdeTotInsEmPedidoIcf() As Double
        Get
            Return QtdeTotInsEmPedidoIcfValue
        End Get
        Set(ByVal value As Double)
            QtdeTotInsEmPedidoIcfValue = value
        End Set
    End Property

    Property QtdeTotInsCompraRealizadaIcf() As Double
        Get
            Return QtdeTotInsCompraRealizadaIcfValue
        End Get
        Set(ByVal value As Double)
            QtdeTotInsCompraRealizadaIcfValue = value
        End Set
    End Property

    Property QtdeTotInsEmContratoIcf() As Double
        Get
            Return QtdeTotInsEmContratoIcfValue
        End Get
        Set(ByVal value As Double)
            QtdeTotInsEmContratoIcfValue = value
        End Set
    End Property

    Property CodInsumoIabc() As String
        Get
            Return CodInsumoIabcValue
        End Get
        Set(ByVal value As String)
            CodInsumoIabcValue = value
        End Set
    End Property

    Property UnidadeInsIabc() As String
        Get
            Return UnidadeInsIabcValue
        End Get
        Set(ByVal value As String)
            UnidadeInsIabcValue = value
        End Set
    End Property

    Property QtdeTotInsEmPedidoIcfUnIabc() As Double
        Get
            Return QtdeTotInsEmPedidoIcfUnIabcValue
        End Get
        Set(ByVal value As Double)
            QtdeTotInsEmPedidoIcfUnIabcValue = value
        End Set
    End Property

    Property QtdeTotInsCompraRealizadaIcfUnIabc() As Double
        Get
            Return QtdeTotInsCompraRealizadaIcfUnIabcValue
        End Get
        Set(ByVal value As Double)
            QtdeTotInsCompraRealizadaIcfUnIabcValue = value
        End Set
    End Property

    Property QtdeTotInsEmContratoIcfUnIabc() As Double
        Get
            Return QtdeTotInsEmContratoIcfUnIabcValue
        End Get
        Set(ByVal value As Double)
            QtdeTotInsEmContratoIcfUnIabcValue = value
        End Set
    End Property

    Property QtdeExtrapoladoUnCompra() As Double
        Get
            Return QtdeExtrapoladoUnCompraValue
        End Get
        Set(ByVal value As Double)
            QtdeExtrapoladoUnCompraValue = value
        End Set
    End Property

    Property QtdeExtrapoladoUnIabc() As Double
        Get
            Return QtdeExtrapoladoUnIabcValue
        End Get
        Set(ByVal value As Double)
            QtdeExtrapoladoUnIabcValue = value
        End Set
    End Property

    Property QtdeOrcadaIabc() As Double
        Get
            Return QtdeOrcadaIabcValue
        End Get
        Set(ByVal value As Double)
            QtdeOrcadaIabcValue = value
        End Set
    End Property

    Property QtdeVinculadaIabc() As Double
        Get
            Return QtdeVinculadaIabcValue
        End Get
        Set(ByVal value As Double)
            QtdeVinculadaIabcValue = value
        End Set
    End Property

    Property PercConsumoIabc() As Double
        Get
            Return PercConsumoIabcValue
        End Get
        Set(ByVal value As Double)
            PercConsumoIabcValue = value
        End Set
    End Property

    Property QtdeSaldoVinculoAbc() As Double
        Get
            Return QtdeSaldoVinculado
        End Get
        Set(ByVal value As Double)
            QtdeSaldoVinculado = value
        End Set
    End Property

    Property justificativaControleFisico() As String
        Get
            Return justificativa
        End Get
        Set(ByVal value As String)
            justificativa = value
        End Set
    End Property
    Property EmpresaInsCompra() As String
        Get
            Return EmpresaInsCompraValue
        End Get
        Set(ByVal value As String)
            EmpresaInsCompraValue = value
        End Set
    End Property
    Property ObraInsCompra() As String
        Get
            Return ObraInsCompraValue
        End Get
        Set(ByVal value As String)
            ObraInsCompraValue = value
        End Set
    End Property
    Public Property TipoControle As Integer
        Get
            Return TipoControleValue
        End Get
        Set(value As Integer)
            TipoControleValue = value
        End Set
    End Property
    Property OrigemChamada() As Integer
        Get
            Return OrigemChamadaValue
        End Get
        Set(ByVal value As Integer)
            OrigemChamadaValue = value
        End Set
    End Property
    ' Physical control number (NumCfo_icfo) and the new ABC item of a changed entry.
    Property NumCfo() As Integer
    ''' <summary>
    ''' Auto-implemented, unlike the members above, so no named field in the class backs NumCfo or
    ''' this property; both read 0 until assigned.
    ''' </summary>
    Property NumIAbcNovo() As Integer
End Class

End Namespace
