' Extends ApuracaoIRPJCSLLRealValorInfo with an ordered list of detail entries of that same base
' type. The list is filled through AddDetalhe and read by count, by index or as a whole.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DTOApuracaoIRPJCSLLRealValor
    Inherits ApuracaoIRPJCSLLRealValorInfo

    Private ListaDetalhes As New List(Of ApuracaoIRPJCSLLRealValorInfo)

    Public Sub AddDetalhe(infoDetalhe As ApuracaoIRPJCSLLRealValorInfo)
        ListaDetalhes.Add(infoDetalhe)
    End Sub

    Public Function TotalItemListaDetalhe() As Integer
        Return ListaDetalhes.Count
    End Function

    Public Function RetornarItemDetalhe(index As Integer) As ApuracaoIRPJCSLLRealValorInfo
        ' An index outside 0 to Count-1 gives Nothing instead of an exception; with 3 details,
        ' both -1 and 3 return Nothing.
        If index >= 0 AndAlso index < ListaDetalhes.Count Then Return ListaDetalhes.Item(index)
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the internal list itself, not a copy, so changes made through it alter this object's
    ''' details.
    ''' </summary>
    Public Function RetornarListaDetalhe() As List(Of ApuracaoIRPJCSLLRealValorInfo)
        Return ListaDetalhes
    End Function

    Public Property Identificador As Integer

End Class
