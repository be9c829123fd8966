' Extends ApuracaoIRPJCSLLValorInfo with four separate ordered collections: detail entries, sales
' entries, invoice entries and integer month identifiers. Each collection is filled by its own Add
' method and read by count, by bounds-checked index or as the live list. No method links one
' collection to another or checks them against each other, so callers must keep them consistent.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual makes COM generate a dual class interface that exposes these public members to COM
''' clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DTOApuracaoIRPJCSLLValor
    Inherits ApuracaoIRPJCSLLValorInfo

    Private ListaDetalhes As New List(Of ApuracaoIRPJCSLLValorInfo)
    Private ListApuracaoVendas As New List(Of ApuracaoIRPJCSLLVendasInfo)
    Private ListApuracaoNotasFiscais As New List(Of ApuracaoIRPJCSLLNotasFiscaisInfo)
    ''' <summary>
    ''' RetornaItemIdentificador returns 0 for a bad index, so a stored 0 cannot be told apart from
    ''' a missing entry through that method.
    ''' </summary>
    Private listaIdentificadorMes As New List(Of Integer)

    Public Sub AddApuracaoVendas(infoVendas As ApuracaoIRPJCSLLVendasInfo)
        ListApuracaoVendas.Add(infoVendas)
    End Sub

    Public Function TotalItemListaVenda() As Integer
        Return ListApuracaoVendas.Count
    End Function

    Public Function RetornaItemVendas(index As Integer) As ApuracaoIRPJCSLLVendasInfo
        ' An index outside 0 to Count-1 yields Nothing rather than throwing; with 2 sales, index 2
        ' returns Nothing.
        If index >= 0 AndAlso index < ListApuracaoVendas.Count Then Return ListApuracaoVendas.Item(index)
        Return Nothing
    End Function

    Public Function RetornarListaVendas() As List(Of ApuracaoIRPJCSLLVendasInfo)
        Return ListApuracaoVendas
    End Function

    Public Sub AddApuracaoNotasFiscais(infoNotas As ApuracaoIRPJCSLLNotasFiscaisInfo)
        ListApuracaoNotasFiscais.Add(infoNotas)
    End Sub

    Public Function TotalItemNotasFiscais() As Integer
        Return ListApuracaoNotasFiscais.Count
    End Function

    Public Function RetornaItemNotasFiscais(index As Integer) As ApuracaoIRPJCSLLNotasFiscaisInfo
        If index >= 0 AndAlso index < ListApuracaoNotasFiscais.Count Then Return ListApuracaoNotasFiscais.Item(index)
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the internal list, not a copy; items added through it skip AddApuracaoNotasFiscais
    ''' but still show up in the count and index methods.
    ''' </summary>
    Public Function RetornarListaNotasFiscais() As List(Of ApuracaoIRPJCSLLNotasFiscaisInfo)
        Return ListApuracaoNotasFiscais
    End Function

    Public Sub AddDetalhe(infoDetalhe As ApuracaoIRPJCSLLValorInfo)
        ListaDetalhes.Add(infoDetalhe)
    End Sub

    Public Function TotalItemListaDetalhe() As Integer
        Return ListaDetalhes.Count
    End Function

    Public Function RetornarItemDetalhe(index As Integer) As ApuracaoIRPJCSLLValorInfo
        If index >= 0 AndAlso index < ListaDetalhes.Count Then Return ListaDetalhes.Item(index)
        Return Nothing
    End Function

    Public Function RetornarListaDetalhe() As List(Of ApuracaoIRPJCSLLValorInfo)
        Return ListaDetalhes
    End Function

    ''' <summary>
    ''' Returns the same list instance as RetornarListaVendas, so both give access to the same
    ''' sales.
    ''' </summary>
    Public Function RetornarListaVenda() As List(Of ApuracaoIRPJCSLLVendasInfo)
        Return Me.ListApuracaoVendas
    End Function

    Public Sub AddIdentificador(identificador As Integer)
        Me.listaIdentificadorMes.Add(identificador)
    End Sub

    Public Function TotalItemListaIdentificador() As Integer
        Return Me.listaIdentificadorMes.Count
    End Function

    Public Function RetornaItemIdentificador(index As Integer) As Integer
        If index >= 0 AndAlso index < Me.listaIdentificadorMes.Count Then Return Me.listaIdentificadorMes.Item(index)
        ' Out of range, e.g. index -1 or an index equal to Count, returns 0.
        Return 0
    End Function

    Public Function RetornarListaIdentificador() As List(Of Integer)
        Return Me.listaIdentificadorMes
    End Function

    Public Property Identificador As Integer

End Class
