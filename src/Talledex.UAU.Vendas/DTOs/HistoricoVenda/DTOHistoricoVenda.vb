' Groups the history records of one sale into twelve independent typed lists, so the sale and each
' kind of record linked to it can travel together in one object. The constructor gives every list
' an empty instance, so a new object can be appended to without Nothing checks. Each property is a
' plain get/set over its own backing field. Reads hand out the live list rather than a copy.
' Setters replace the whole list, and Nothing is accepted.
Imports Talledex.UAU.Repositorio

Namespace DTOs.HistoricoVenda
Public Class DTOHistoricoVenda

    ''' <summary>
    ''' Each backing field is read and written only by its own property; even the constructor fills
    ''' them through the properties rather than directly.
    ''' </summary>
    Private historicoVenda As List(Of VendaHistInfo)
    Private itensVenda As List(Of ItensVendaHistInfo)
    Private contasReceber As List(Of ContasReceberHistInfo)
    Private planoIndexador As List(Of PlanoIndexadorHistInfo)
    Private vendaCliente As List(Of VendaClienteHistInfo)
    Private vendaImposto As List(Of VendaImpostoHistInfo)
    Private vendasSeguro As List(Of VendasSeguroHistInfo)
    Private vendasLogParc As List(Of VendasLogParcHistInfo)
    Private descontoCondicionalVinculado As List(Of DescontoCondicionalVinculadoHistInfo)
    Private descontoImposto As List(Of VendaDescontoImpostoHistInfo)
    ''' <summary>
    ''' The seller and client lists share the PessoasInfo type but are separate instances, so a
    ''' person added to one never appears in the other.
    ''' </summary>
    Private vendedorVenda As List(Of PessoasInfo)
    Private clienteVenda As List(Of PessoasInfo)

    ''' <summary>
    ''' Creating all twelve lists here is what lets callers call Add straight away; any list left at
    ''' Nothing would only fail with a NullReferenceException at the caller's first Add.
    ''' </summary>
    Public Sub New()
        Me.VendasHist = New List(Of VendaHistInfo)
        Me.ItensVendaHist = New List(Of ItensVendaHistInfo)
        Me.ContasReceberHist = New List(Of ContasReceberHistInfo)
        Me.PlanoIndexadorHist = New List(Of PlanoIndexadorHistInfo)
        Me.VendaClienteHist = New List(Of VendaClienteHistInfo)
        Me.VendaImpostoHist = New List(Of VendaImpostoHistInfo)
        Me.VendasSeguroHist = New List(Of VendasSeguroHistInfo)
        Me.VendasLogParcHist = New List(Of VendasLogParcHistInfo)
        Me.DescontoCondicionalVinculadoHist = New List(Of DescontoCondicionalVinculadoHistInfo)
        Me.DescontoImpostoHist = New List(Of VendaDescontoImpostoHistInfo)
        Me.CPFCNPJVendedor = New List(Of PessoasInfo)
        Me.CPFCNPJCliente = New List(Of PessoasInfo)
    End Sub

    ''' <summary>
    ''' The getter returns the stored list itself, so Add or Clear on the result changes this
    ''' object; after a setter receives Nothing, later reads return Nothing.
    ''' </summary>
    Public Property VendasHist As List(Of VendaHistInfo)
        Get
            Return historicoVenda
        End Get
        Set(ByVal value As List(Of VendaHistInfo))
            historicoVenda = value
        End Set
    End Property
    Public Property ItensVendaHist As List(Of ItensVendaHistInfo)
        Get
            Return itensVenda
        End Get
        Set(ByVal value As List(Of ItensVendaHistInfo))
            itensVenda = value
        End Set
    End Property
    Public Property ContasReceberHist As List(Of ContasReceberHistInfo)
        Get
            Return contasReceber
        End Get
        Set(ByVal value As List(Of ContasReceberHistInfo))
            contasReceber = value
        End Set
    End Property
    Public Property PlanoIndexadorHist As List(Of PlanoIndexadorHistInfo)
        Get
            Return planoIndexador
        End Get
        Set(ByVal value As List(Of PlanoIndexadorHistInfo))
            planoIndexador = value
        End Set
    End Property
    Public Property VendaClienteHist As List(Of VendaClienteHistInfo)
        Get
            Return vendaCliente
        End Get
        Set(ByVal value As List(Of VendaClienteHistInfo))
            vendaCliente = value
        End Set
    End Property
    Public Property VendaImpostoHist As List(Of VendaImpostoHistInfo)
        Get
            Return vendaImposto
        End Get
        Set(ByVal value As List(Of VendaImpostoHistInfo))
            vendaImposto = value
        End Set
    End Property
    Public Property VendasSeguroHist As List(Of VendasSeguroHistInfo)
        Get
            Return vendasSeguro
        End Get
        Set(ByVal value As List(Of VendasSeguroHistInfo))
            vendasSeguro = value
        End Set
    End Property

    Public Property VendasLogParcHist As List(Of VendasLogParcHistInfo)
        Get
            Return vendasLogParc
        End Get
        Set(ByVal value As List(Of VendasLogParcHistInfo))
            vendasLogParc = value
        End Set
    End Property

    Public Property DescontoCondicionalVinculadoHist As List(Of DescontoCondicionalVinculadoHistInfo)
        Get
            Return descontoCondicionalVinculado
        End Get
        Set(value As List(Of DescontoCondicionalVinculadoHistInfo))
            descontoCondicionalVinculado = value
        End Set
    End Property

    Public Property DescontoImpostoHist As List(Of VendaDescontoImpostoHistInfo)
        Get
            Return descontoImposto
        End Get
        Set(value As List(Of VendaDescontoImpostoHistInfo))
            descontoImposto = value
        End Set
    End Property

    Public Property CPFCNPJVendedor As List(Of PessoasInfo)
        Get
            Return vendedorVenda
        End Get
        Set(value As List(Of PessoasInfo))
            vendedorVenda = value
        End Set
    End Property
    Public Property CPFCNPJCliente As List(Of PessoasInfo)
        Get
            Return clienteVenda
        End Get
        Set(value As List(Of PessoasInfo))
            clienteVenda = value
        End Set
    End Property
End Class
End Namespace
