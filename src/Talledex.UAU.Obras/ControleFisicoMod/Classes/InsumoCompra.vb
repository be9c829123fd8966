' Holds one purchase supply line and also a per-instance list of further such lines that COM
' callers can grow, count and clear. A caller either fills a single object through the
' twelve-argument constructor or its properties, or calls adicionarListaInsumos on a holder object
' to append items built from eight values. CountListaInsumos and limparListaInsumosCompra then
' read and reset that same list. The list belongs to the instance it was created on, so items
' added through one holder are not seen by another unless the list reference is shared through
' _listaInsumosCompra.
Imports System.Runtime.InteropServices

Namespace ControleFisicoMod.Classes
''' <summary>
''' AutoDual exposes the public members to COM in declaration order, so inserting, removing or
''' reordering members changes the interface that early-bound clients use.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class InsumoCompra

    Private CodInsumoCompraValue As String
    Private UnidadeInsCompraValue As String
    Private QtdeInsEmPedidoValue As Double
    Private QtdeInsCompraRealizadaValue As Double
    Private QtdeInsEmContratoValue As Double
    Private CodInsumoABCValue As String
    Private NumIabcValue As Integer
    Private justificativaValue As String
    Private codJustificativaValue As Integer
    Private UnidInsCompraOrigValue As String
    Private EmpresaInsCompraValue As Integer
    Private ObraInsCompraValue As String
    Private TipoControleValue As Integer
    Private OrigemChamadaValue As Integer


    ''' <summary>
    ''' COM clients can create the class only through this parameterless constructor, which leaves
    ''' every number at 0 and every string at Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The arguments are positional and do not follow field order: qtdeInsEmContratoPar comes
    ''' tenth, after obraInsCompra, and not beside the other quantities. justificativa and
    ''' codJustificativa are not taken here and keep their defaults.
    ''' </summary>
    Public Sub New(ByVal codInsumoCompraPar As String,
                   ByVal unidadeInsCompraPar As String,
                   ByVal qtdeInsEmPedidoPar As Double,
                   ByVal qtdeInsCompraRealizadaPar As Double,
                   ByVal codInsumoABCPar As String,
                   ByVal numIabcPar As Integer,
                   ByVal UnidInsCompraOrigPar As String,
                   ByVal empresaInsCompra As Integer,
                   ByVal obraInsCompra As String,
                   ByVal qtdeInsEmContratoPar As Double,
                   ByVal tipoControlePar As Integer,
                   ByVal origemChamadaPar As Integer)

        CodInsumoCompraValue = codInsumoCompraPar
        UnidadeInsCompraValue = unidadeInsCompraPar
        QtdeInsEmPedidoValue = qtdeInsEmPedidoPar
        QtdeInsCompraRealizadaValue = qtdeInsCompraRealizadaPar
        CodInsumoABCValue = codInsumoABCPar
        NumIabcValue = numIabcPar
        UnidInsCompraOrigValue = UnidInsCompraOrigPar
        EmpresaInsCompraValue = empresaInsCompra
        ObraInsCompraValue = obraInsCompra
        QtdeInsEmContratoValue = qtdeInsEmContratoPar
        TipoControleValue = tipoControlePar
        OrigemChamadaValue = origemChamadaPar
    End Sub

    Property CodInsumoCompra() As String
        Get
            Return CodInsumoCompraValue
        End Get
        Set(ByVal value As String)
            CodInsumoCompraValue = value
        End Set
    End Property

    Property UnidadeInsCompra() As String
        Get
            Return UnidadeInsCompraValue
        End Get
        Set(ByVal value As String)
            UnidadeInsCompraValue = value
        End Set
    End Property

    Property QtdeInsEmPedido() As Double
        Get
            Return QtdeInsEmPedidoValue
        End Get
        Set(ByVal value As Double)
            QtdeInsEmPedidoValue = value
        End Set
    End Property

    Property QtdeInsCompraRealizada() As Double
        Get
            Return QtdeInsCompraRealizadaValue
        End Get
        Set(ByVal value As Double)
            QtdeInsCompraRealizadaValue = value
        End Set
    End Property

    Property QtdeInsEmContrato() As Double
        Get
            Return QtdeInsEmContratoValue
        End Get
        Set(ByVal value As Double)
            QtdeInsEmContratoValue = value
        End Set
    End Property

    Property CodInsumoABC() As String
        Get
            Return CodInsumoABCValue
        End Get
        Set(ByVal value As String)
            CodInsumoABCValue = value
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

    Property justificativa() As String
        Get
            Return justificativaValue
        End Get
        Set(ByVal value As String)
            justificativaValue = value
        End Set
    End Property

    Property codJustificativa() As Integer
        Get
            Return codJustificativaValue
        End Get
        Set(ByVal value As Integer)
            codJustificativaValue = value
        End Set
    End Property

    Property UnidInsCompraOrig() As String
        Get
            Return UnidInsCompraOrigValue
        End Get
        Set(ByVal value As String)
            UnidInsCompraOrigValue = value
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

    ''' <summary>
    ''' Every instance, including each item added to another instance's list, gets its own empty
    ''' list from this initializer.
    ''' </summary>
    Private listaInsumosCompra As New List(Of InsumoCompra)
    ''' <summary>
    ''' Hidden from COM, so COM callers reach the list only through adicionarListaInsumos,
    ''' CountListaInsumos and limparListaInsumosCompra; assigning Nothing here makes all three throw
    ''' NullReferenceException.
    ''' </summary>
    <ComVisible(False)>
    Public Property _listaInsumosCompra() As List(Of InsumoCompra)
        Get
            Return listaInsumosCompra
        End Get
        Set(ByVal value As List(Of InsumoCompra))
            listaInsumosCompra = value
        End Set
    End Property


    ''' <summary>
    ''' Builds a fresh InsumoCompra and appends it to this instance's list without checking for
    ''' duplicates, so adding the same code twice yields two items. The fields not passed in
    ''' (QtdeInsEmContrato, NumIabc, justificativa, codJustificativa and OrigemChamada) stay at 0 or
    ''' Nothing on the new item.
    ''' </summary>
    Public Sub adicionarListaInsumos(ByVal codInsumoCompra As String, ByVal unidadeInsumoCompra As String, ByVal codInsumoCurvaAbc As String, ByVal qtdeEmPedido As Double, ByVal qtdeRealizada As Double, ByVal empresaInsCompra As Integer, ByVal obraInsCompra As String, ByVal tipoControleIns As Integer)
        Dim novoItemLista As New InsumoCompra
        Try

            novoItemLista.CodInsumoCompra = codInsumoCompra
            novoItemLista.UnidadeInsCompra = unidadeInsumoCompra
            ' The original unit starts equal to the given unit, so UnidInsCompraOrig keeps that
            ' value even if UnidadeInsCompra is changed later.
            novoItemLista.UnidInsCompraOrig = unidadeInsumoCompra
            novoItemLista.CodInsumoABC = codInsumoCurvaAbc
            novoItemLista.QtdeInsEmPedido = qtdeEmPedido
            novoItemLista.QtdeInsCompraRealizada = qtdeRealizada
            novoItemLista.EmpresaInsCompra = empresaInsCompra
            novoItemLista.ObraInsCompra = obraInsCompra
            novoItemLista.TipoControle = tipoControleIns

            ' The add is the last step, so an exception from any assignment above leaves the list
            ' unchanged.
            listaInsumosCompra.Add(novoItemLista)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns the item count of this instance's list, which is 0 on a new instance or after
    ''' limparListaInsumosCompra.
    ''' </summary>
    Public Function CountListaInsumos() As Integer
        Dim resp As Integer
        Try
            resp = listaInsumosCompra.Count

            Return resp
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes all items but keeps the same list object, so any caller holding that reference
    ''' through _listaInsumosCompra also sees it empty.
    ''' </summary>
    Public Sub limparListaInsumosCompra()
        Try
            listaInsumosCompra.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class

End Namespace
