' Holds one outgoing fiscal note. Its header, electronic-note, service electronic-note,
' product-total, service-total and transport records are properties, along with a single
' referenced note and a single other-information record. Service items, product items, addresses,
' other-information entries, referenced notes and XML authorization entries sit in private lists.
' Each list is filled with an Add method and read back as its live list, and the lists also offer
' a count, an index accessor or a Deletar method, though not every list has all of these. The
' Preenchida functions report which parts are present by checking for a positive key value or a
' non-null chosen column.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface, exposing every public member below to
''' COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DTONotaFiscalSaida

    Private ListaItensServicos As New List(Of ItensNotaFiscalInfoExt)
    Private ListaItensProdutos As New List(Of ItensNotaFiscalProdutoInfoExt)
    Private ListaEnderecosNF As New List(Of NotaFiscalEnderecoInfoExt)
    Private ListaOutrasInfo As New List(Of NotasFiscaisOutrasInfInfo)
    Private ListaNFReferenciada As New List(Of NotaFiscalReferenciadaInfo)
    Private ListaAutorizacaoXML As New List(Of NotaFiscalAutorizacaoXMLInfo)

    Public Property infoNotasFiscais As New NotasFiscaisInfo

    Public Property infoNotaFiscalElet As New NotaFiscalEletInfo

    Public Property infoNotaFiscalTotalProduto As New NotaFiscalTotalProdutoInfo

    Public Property infoNotaFiscalTotalServico As New NotaFiscalTotalServicoInfo

    Public Property infoNotasFiscaisTransporte As New NotasFiscaisTransporteInfo

    ''' <summary>
    ''' A single referenced note checked by NotaFiscalReferenciadaPreenchida, kept apart from
    ''' ListaNFReferenciada, which holds any number of them.
    ''' </summary>
    Public Property infoNotaFiscalReferenciada As New NotaFiscalReferenciadaInfo

    Public Property infoNotaFiscalServElet As New NotaFiscalServEletInfo

    Public Property infoNotasFiscaisOutrasInf As New NotasFiscaisOutrasInfInfo

    Public Sub New()
        ' Freight starts as NULL so NotaFiscalTransportePreenchida stays False until a freight
        ' value is set.
        infoNotasFiscaisTransporte.SetColumnNull(infoNotasFiscaisTransporte.ColumnNames().Frete_nft)
    End Sub

    Public Sub AddItensProduto(infoItensProduto As ItensNotaFiscalProdutoInfo)
        ListaItensProdutos.Add(infoItensProduto)
    End Sub

    Public Sub DeletarItensProdutos()
        ListaItensProdutos.Clear()
    End Sub

    Public Sub DeletarItensOutrasInfo()
        ListaOutrasInfo.Clear()
    End Sub

    Public Sub DeletarItensNFReferenciada()
        ListaNFReferenciada.Clear()
    End Sub

    Public Function TotalItensProduto() As Int32
        Return ListaItensProdutos.Count
    End Function

    Public Function TotalOutrasInfo() As Int32
        Return ListaOutrasInfo.Count
    End Function

    Public Function TotalNFReferenciada() As Int32
        ' Counts through RetornarListaNFRefenciada, which returns the same list, so the result
        ' equals the number of referenced notes added.
        Return RetornarListaNFRefenciada.Count
    End Function

    ''' <summary>
    ''' An index outside the list range returns Nothing instead of throwing; with two items, index 2
    ''' or -1 gives Nothing.
    ''' </summary>
    Public Function RetornaItensProduto(ByVal index As Int32) As ItensNotaFiscalProdutoInfo
        If index >= 0 AndAlso index < ListaItensProdutos.Count Then
            Return ListaItensProdutos(index)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the internal list itself, so changes the caller makes to it show up in
    ''' TotalItensProduto and RetornaItensProduto.
    ''' </summary>
    Public Function RetornarListaItensProduto() As List(Of ItensNotaFiscalProdutoInfoExt)
        Return ListaItensProdutos
    End Function

    Public Function RetornarListaOuTrasInfo() As List(Of NotasFiscaisOutrasInfInfo)
        Return ListaOutrasInfo
    End Function

    Public Function RetornarListaNFRefenciada() As List(Of NotaFiscalReferenciadaInfo)
        Return ListaNFReferenciada
    End Function

    Public Sub DeletarItensAutorizacaoXML()
        ListaAutorizacaoXML.Clear()
    End Sub

    Public Function TotalAutorizacaoXML() As Int32
        ' Counts the same list that RetornarListaAutorizacaoXML returns.
        Return RetornarListaAutorizacaoXML.Count
    End Function

    Public Function RetornarListaAutorizacaoXML() As List(Of NotaFiscalAutorizacaoXMLInfo)
        Return ListaAutorizacaoXML
    End Function

    Public Sub AddItensAutorizacaoXML(Itens As NotaFiscalAutorizacaoXMLInfo)
        ListaAutorizacaoXML.Add(Itens)
    End Sub

    Public Sub AddItensServico(infoItensServico As ItensNotaFiscalInfoExt)
        ListaItensServicos.Add(infoItensServico)
    End Sub

    Public Sub AddItensOutrasInfo(Itens As NotasFiscaisOutrasInfInfo)
        ListaOutrasInfo.Add(Itens)
    End Sub

    Public Sub AddItensNFReferenciada(Itens As NotaFiscalReferenciadaInfo)
        ListaNFReferenciada.Add(Itens)
    End Sub

    Public Sub DeletarItensServicos()
        ListaItensServicos.Clear()
    End Sub

    Public Function TotalItensServico() As Int32
        Return ListaItensServicos.Count
    End Function

    ''' <summary>
    ''' An out-of-range index gives Nothing, just as RetornaItensProduto does.
    ''' </summary>
    Public Function RetornaItensServico(ByVal index As Int32) As ItensNotaFiscalInfoExt
        If index >= 0 AndAlso index < ListaItensServicos.Count Then
            Return ListaItensServicos(index)
        End If
        Return Nothing
    End Function

    Public Function RetornarListaItensServico() As List(Of ItensNotaFiscalInfoExt)
        Return ListaItensServicos
    End Function

    Public Sub AddEnderecosNF(infoEnderecoNF As NotaFiscalEnderecoInfo)
        ListaEnderecosNF.Add(infoEnderecoNF)
    End Sub

    Public Function TotalEnderecosNF() As Int32
        Return ListaEnderecosNF.Count
    End Function

    Public Sub DeletarEnderecosNF()
        ListaEnderecosNF.Clear()
    End Sub

    Public Function RetornaEnderecosNF(ByVal index As Int32) As NotaFiscalEnderecoInfo
        If index >= 0 AndAlso index < ListaEnderecosNF.Count Then
            Return ListaEnderecosNF(index)
        End If
        Return Nothing
    End Function

    Public Function RetornarListaEnderecosNF() As List(Of NotaFiscalEnderecoInfoExt)
        Return ListaEnderecosNF
    End Function

    Public Function NotaFiscalPreenchida() As Boolean
        Dim retorno As Boolean
        ' Only a positive company code counts as filled: Nothing or 0 takes this branch, and a
        ' negative code such as -5 matches neither branch and leaves the default False.
        If IsNothing(infoNotasFiscais) OrElse infoNotasFiscais.Empresa_nf = 0 Then
            retorno = False
        ElseIf infoNotasFiscais.Empresa_nf > 0 Then
            retorno = True
        End If
        Return retorno
    End Function

    Public Function NotaFiscalEletPreenchida() As Boolean
        ' The electronic note counts as filled once its operation-nature column is set; no other
        ' electronic field is checked.
        Return Not infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames().NaturezaOperacaoNFe_nfe)
    End Function

    Public Function NotaFiscalServEletPreenchida() As Boolean
        ' The service electronic note is judged only by whether IncetivadorCultural_nfse is
        ' non-null.
        Return Not infoNotaFiscalServElet.IsColumnNull(infoNotaFiscalServElet.ColumnNames().IncetivadorCultural_nfse)
    End Function

    Public Function NotaFiscalReferenciadaPreenchida() As Boolean
        ' A company code of 0 or below on the referenced note means none is set.
        Return infoNotaFiscalReferenciada.EmpresaNFRef_nfr > 0
    End Function

    Public Function NotaFiscalOutrasInfoPreenchida() As Boolean
        ' The single other-information record counts as present once its description column is
        ' non-null.
        Return Not infoNotasFiscaisOutrasInf.IsColumnNull(infoNotasFiscaisOutrasInf.ColumnNames().Descr_nfoi)
    End Function

    Public Function NotaFiscalTotalProdutoPreenchida() As Boolean
        ' A product total of zero or below is reported as no product totals.
        Return infoNotaFiscalTotalProduto.ValTotProd_nftp > 0
    End Function

    Public Function NotaFiscalTotalServicoPreenchida() As Boolean
        Return infoNotaFiscalTotalServico.ValTotServ_nfts > 0
    End Function

    Public Function NotaFiscalTransportePreenchida() As Boolean
        ' Stays False until a freight value replaces the NULL set in the constructor.
        Return Not infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames().Frete_nft)
    End Function

    Public Function IsColumnNullNotaFiscalsaida(ByVal nomeColuna As String) As Boolean
        Return infoNotasFiscais.IsColumnNull(nomeColuna)
    End Function

End Class
