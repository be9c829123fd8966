' Holds a flat record of integer keys, codes, units, quantities and texts as COM-visible
' read/write properties. Each property only reads or writes its own field, so no call order is
' required and nothing is computed. Three quantities carry the Icf suffix, and three matching ones
' add UnIabc. Each of these is written independently with no conversion between UnidadeInsIcf and
' UnidadeInsIabc, so keeping the pairs consistent is up to whoever fills the object.
Imports System.Runtime.InteropServices

Namespace OrcamentoControleFisico
    ''' <summary>
    ''' Exposed to COM through a compiler-generated class interface that holds every public
    ''' property.
    ''' </summary>
    <ComClass()>
    Public Class InsumoConsumoControleFisico

        ''' <summary>
        ''' Until set, integers and doubles read 0 and strings read Nothing, so an unset value
        ''' cannot be told apart from a stored 0 or Nothing.
        ''' </summary>
        Private _NumIcf As Integer
        Private _NumAbc As Integer
        Private _NumIabc As Integer
        Private _CodInsumoIcf As String
        Private _UnidadeInsIcf As String
        Private _UnidInsumoCompOrig As String
        ''' <summary>
        ''' These three quantities are not linked to the UnIabc fields below: changing one does not
        ''' update its counterpart.
        ''' </summary>
        Private _QtdeTotInsEmPedidoIcf As Double
        Private _QtdeTotInsCompraRealizadaIcf As Double
        Private _QtdeTotInsEmContratoIcf As Double
        Private _CodInsumoIabc As String
        Private _UnidadeInsIabc As String
        ''' <summary>
        ''' Set independently of the Icf figures above. Changing UnidadeInsIabc does not rescale any
        ''' quantity.
        ''' </summary>
        Private _QtdeTotInsEmPedidoIcfUnIabc As Double
        Private _QtdeTotInsCompraRealizadaIcfUnIabc As Double
        Private _QtdeTotInsEmContratoIcfUnIabc As Double
        ''' <summary>
        ''' Two separate values, one per unit, each stored as given with no conversion between them.
        ''' </summary>
        Private _QtdeExtrapoladoUnCompra As Double
        Private _QtdeExtrapoladoUnIabc As Double
        Private _QtdeOrcadaIabc As Double
        Private _QtdeVinculadaIabc As Double
        ''' <summary>
        ''' Stored as given, not computed from QtdeVinculadaIabc and QtdeOrcadaIabc. Whether it
        ''' holds a fraction or a percentage depends on the code that fills it.
        ''' </summary>
        Private _PercConsumoIabc As Double
        ''' <summary>
        ''' Also stored directly, not derived from the other quantities here.
        ''' </summary>
        Private _QtdeSaldoVinculoAbc As Double
        ''' <summary>
        ''' Free text with no length check; it starts as Nothing.
        ''' </summary>
        Private _justificativaControleFisico As String
        ''' <summary>
        ''' Both strings are stored without trimming or validation.
        ''' </summary>
        Private _EmpresaInsCompra As String
        Private _ObraInsCompra As String
        ''' <summary>
        ''' Any Integer is accepted, since the setter checks nothing.
        ''' </summary>
        Private _TipoControle As Integer

        Public Property NumIcf As Integer
            Get
                Return _NumIcf
            End Get
            Set(value As Integer)
                 _NumIcf = value
            End Set
        End Property

        Public Property NumAbc As Integer
            Get
                Return _NumAbc
            End Get
            Set(value As Integer)
                _NumAbc = value
            End Set
        End Property

        Public Property NumIabc As Integer
            Get
                Return _NumIabc
            End Get
            Set(value As Integer)
                _NumIabc = value
            End Set
        End Property

        Public Property CodInsumoIcf As String
            Get
                Return _CodInsumoIcf
            End Get
            Set(value As String)
                _CodInsumoIcf = value
            End Set
        End Property

        Public Property UnidadeInsIcf As String
            Get
                Return _UnidadeInsIcf
            End Get
            Set(value As String)
                _UnidadeInsIcf = value
            End Set
        End Property

        Public Property UnidInsumoCompOrig As String
            Get
                Return _UnidInsumoCompOrig
            End Get
            Set(value As String)
                _UnidInsumoCompOrig = value
            End Set
        End Property

        Public Property QtdeTotInsEmPedidoIcf As Double
            Get
                Return _QtdeTotInsEmPedidoIcf
            End Get
            Set(value As Double)
                _QtdeTotInsEmPedidoIcf = value
            End Set
        End Property

        Public Property QtdeTotInsCompraRealizadaIcf As Double
            Get
                Return _QtdeTotInsCompraRealizadaIcf
            End Get
            Set(value As Double)
                _QtdeTotInsCompraRealizadaIcf = value
            End Set
        End Property

        Public Property QtdeTotInsEmContratoIcf As Double
            Get
                Return _QtdeTotInsEmContratoIcf
            End Get
            Set(value As Double)
                _QtdeTotInsEmContratoIcf = value
            End Set
        End Property

        Public Property CodInsumoIabc As String
            Get
                Return _CodInsumoIabc
            End Get
            Set(value As String)
                _CodInsumoIabc = value
            End Set
        End Property

        Public Property UnidadeInsIabc As String
            Get
                Return _UnidadeInsIabc
            End Get
            Set(value As String)
                _UnidadeInsIabc = value
            End Set
        End Property

        Public Property QtdeTotInsEmPedidoIcfUnIabc As Double
            Get
                Return _QtdeTotInsEmPedidoIcfUnIabc
            End Get
            Set(value As Double)
                _QtdeTotInsEmPedidoIcfUnIabc = value
            End Set
        End Property

        Public Property QtdeTotInsCompraRealizadaIcfUnIabc As Double
            Get
                Return _QtdeTotInsCompraRealizadaIcfUnIabc
            End Get
            Set(value As Double)
                _QtdeTotInsCompraRealizadaIcfUnIabc = value
            End Set
        End Property

        Public Property QtdeTotInsEmContratoIcfUnIabc As Double
            Get
                Return _QtdeTotInsEmContratoIcfUnIabc
            End Get
            Set(value As Double)
                _QtdeTotInsEmContratoIcfUnIabc = value
            End Set
        End Property

        Public Property QtdeExtrapoladoUnCompra As Double
            Get
                Return _QtdeExtrapoladoUnCompra
            End Get
            Set(value As Double)
                _QtdeExtrapoladoUnCompra = value
            End Set
        End Property

        Public Property QtdeExtrapoladoUnIabc As Double
            Get
                Return _QtdeExtrapoladoUnIabc
            End Get
            Set(value As Double)
                _QtdeExtrapoladoUnIabc = value
            End Set
        End Property

        Public Property QtdeOrcadaIabc As Double
            Get
                Return _QtdeOrcadaIabc
            End Get
            Set(value As Double)
                _QtdeOrcadaIabc = value
            End Set
        End Property

        Public Property QtdeVinculadaIabc As Double
            Get
                Return _QtdeVinculadaIabc
            End Get
            Set(value As Double)
                _QtdeVinculadaIabc = value
            End Set
        End Property

        Public Property PercConsumoIabc As Double
            Get
                Return _PercConsumoIabc
            End Get
            Set(value As Double)
                _PercConsumoIabc = value
            End Set
        End Property

        Public Property QtdeSaldoVinculoAbc As Double
            Get
                Return _QtdeSaldoVinculoAbc
            End Get
            Set(value As Double)
                _QtdeSaldoVinculoAbc = value
            End Set
        End Property

        Public Property justificativaControleFisico As String
            Get
                Return _justificativaControleFisico
            End Get
            Set(value As String)
                _justificativaControleFisico = value
            End Set
        End Property

        Public Property EmpresaInsCompra As String
            Get
                Return _EmpresaInsCompra
            End Get
            Set(value As String)
                _EmpresaInsCompra = value
            End Set
        End Property

        Public Property ObraInsCompra As String
            Get
                Return _ObraInsCompra
            End Get
            Set(value As String)
                _ObraInsCompra = value
            End Set
        End Property
      
        ''' <summary>
        ''' The last property follows the same pattern: a plain field with no range check and a
        ''' default of 0.
        ''' </summary>
        Public Property TipoControle As Integer
            Get
                Return _TipoControle
            End Get
            Set(value As Integer)
                _TipoControle = value
            End Set
        End Property
    End Class

End Namespace
