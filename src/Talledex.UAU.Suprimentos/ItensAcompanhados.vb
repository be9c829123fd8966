Imports System.Runtime.InteropServices

<ComClass()> _
Public Class ItensAcompanhados

    Private _ListaAcomp As New List(Of ItemAcompanhado)

    ''' <summary>
    ''' Returns the held list itself, not a copy, and becomes stale once CopiarItensAcompPorProcesso
    ''' replaces the list.
    ''' </summary>
    Public ReadOnly Property listaItens() As List(Of ItemAcompanhado)
        Get
            Return _ListaAcomp
        End Get

    End Property
    ''' <summary>
    ''' Adiciona itens que serão acompanhados
    ''' </summary>
    ''' <param name="oItemAcomp"> Item a adicionar a lista</param>
    Public Sub AdicionarListaAcomp(ByVal oItemAcomp As ItemAcompanhado)
        Try
            _ListaAcomp.Add(oItemAcomp)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Adiciona itens que serao acompanhados conforme a chave
    ''' </summary>
    ''' <param name="itensAcomp">Lista de itens a serem copiados</param>
    ''' <param name="empresa">Empresa a ser considerada como chave</param>
    ''' <param name="obra">Obra a ser considerada como chave</param>
    ''' <param name="processo">Processo a ser considerado como chave</param>
    Public Sub CopiarItensAcompPorProcesso(ByVal itensAcomp As ItensAcompanhados, ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer)
        Try
            ' Replaces the held list with a new one holding only items matching all three keys.
            ' The source list is left as is, but both lists share the same item objects. And
            ' evaluates every condition, so each item needs a non-Nothing ItensProcesso.
            _ListaAcomp = itensAcomp.listaItens.FindAll(Function(x) x.ItensProcesso.Empresa_item = empresa And x.ItensProcesso.ObraProc_Item = obra And
                x.ItensProcesso.NumProc_Item = processo).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Property ItensListaAcomp() As List(Of ItemAcompanhado)
        Get
            Return _ListaAcomp
        End Get
        Set(ByVal value As List(Of ItemAcompanhado))
            _ListaAcomp = value
        End Set
    End Property

    Public Function CountListItensAcomp() As Integer
        Return _ListaAcomp.Count
    End Function
    Public Sub limparListaAcomp()
        Try
            _ListaAcomp.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears the flag on every held item; no item is removed.
    ''' </summary>
    Public Sub DescartarQtdeRestante()
        Try
            For Each itemAcomp As ItemAcompanhado In _ListaAcomp
                itemAcomp.AcompanhaRestante = False
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
