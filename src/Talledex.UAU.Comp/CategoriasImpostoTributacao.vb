' Holds two lists for COM and .NET callers, one of ConfigCategTributacaoInfo and one of
' CategSetTributacaoInfo. The constructor creates both lists empty, so the Adicionar methods can
' append right away. Those methods skip Nothing. The two properties are hidden from COM and hand
' the stored lists themselves to .NET code.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<ComClass()> _
Public Class CategoriasImpostoTributacao
    Private listaImpostos As List(Of ConfigCategTributacaoInfo)
    Private listaImpostosSet As List(Of CategSetTributacaoInfo)

    Public Sub New()
        listaImpostos = New List(Of ConfigCategTributacaoInfo)
        listaImpostosSet = New List(Of CategSetTributacaoInfo)
    End Sub

    ''' <summary>
    ''' Returns the stored list, not a copy. Assigning Nothing here makes later
    ''' AdicionarListaImpostos calls throw NullReferenceException, which its Catch rethrows.
    ''' </summary>
    <ComVisible(False)> _
    Public Property listaImpostosTributacao() As List(Of ConfigCategTributacaoInfo)
        Get
            Return listaImpostos
        End Get
        Set(value As List(Of ConfigCategTributacaoInfo))
            listaImpostos = value
        End Set
    End Property

    ''' <summary>
    ''' Same sharing rules as listaImpostosTributacao, applied to the list that
    ''' AdicionarListaImpostosSet appends to.
    ''' </summary>
    <ComVisible(False)> _
    Public Property listaImpostosSetViab() As List(Of CategSetTributacaoInfo)
        Get
            Return listaImpostosSet
        End Get
        Set(value As List(Of CategSetTributacaoInfo))
            listaImpostosSet = value
        End Set
    End Property

    Public Sub AdicionarListaImpostos(oImposto As ConfigCategTributacaoInfo)
        Try
            If oImposto IsNot Nothing Then listaImpostos.Add(oImposto)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub AdicionarListaImpostosSet(oImposto As CategSetTributacaoInfo)
        Try
            If oImposto IsNot Nothing Then listaImpostosSet.Add(oImposto)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
