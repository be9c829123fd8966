Option Strict On
Option Explicit On

Namespace ObjetosDeNegocio.Configuracao

    ''' <summary>
    ''' Classe que serve para armazenar empresa + obra, para utilização em mais de um local do código, 
    ''' bem como não é salvo em banco de dados.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ListaEmpresaObra
        Public Property empresaObra As List(Of String) = New List(Of String)

        Public Sub AdicionarEmpresaObra(empresaObra As String)
            Me.empresaObra.Add(empresaObra)
        End Sub

        ''' <summary>
        ''' Returns a Boolean boxed as Object, so COM callers get a Variant. String matching is
        ''' ordinal and case-sensitive.
        ''' </summary>
        Public Function ListaContemEmpresaObra(empresaObra As String) As Object
            Return Me.empresaObra.Contains(empresaObra)
        End Function

        Public Function QuantidadeEmpresaObra() As Integer
            Return Me.empresaObra.Count
        End Function

        ''' <summary>
        ''' Only the first matching entry is removed. A value that is not in the list is ignored
        ''' without error.
        ''' </summary>
        Public Sub RemoverEmpresaObraDaLista(empresaObra As String)
            Me.empresaObra.Remove(empresaObra)
        End Sub

        ''' <summary>
        ''' Reverses the list in place, so positions read earlier through ItemNaPosicao no longer
        ''' match.
        ''' </summary>
        Public Sub InverterOrdemDaLista()
            Me.empresaObra.Reverse()
        End Sub

        ''' <summary>
        ''' The position is zero-based. A value below 0 or at or above QuantidadeEmpresaObra throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function ItemNaPosicao(posicao As Integer) As String
            Return empresaObra(posicao)
        End Function
    End Class

    ''' <summary>
    ''' Classe que serve para armazenar string, para utilização em mais de um local do código, 
    ''' bem como não é salvo em banco de dados. Depois usar como parâmetro de listas.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ListaGenericaString
        Public Property item As List(Of String) = New List(Of String)

        Public Sub AdicionarItem(item As String)
            Me.item.Add(item)
        End Sub

        ''' <summary>
        ''' Same ordinal, case-sensitive match as ListaEmpresaObra, returned boxed as Object.
        ''' </summary>
        Public Function ListaContemItem(item As String) As Object
            Return Me.item.Contains(item)
        End Function

        Public Function QuantidadeItens() As Integer
            Return Me.item.Count
        End Function

        Public Sub RemoverItemDaLista(item As String)
            Me.item.Remove(item)
        End Sub

        Public Sub InverterOrdemDaLista()
            Me.item.Reverse()
        End Sub

        Public Function ItemNaPosicao(posicao As Integer) As String
            Return item(posicao)
        End Function
    End Class

    <Microsoft.VisualBasic.ComClass()>
    Public Class ListaEmpresaObraVenda

        Public Property empresa As Int16
        Public Property obra As String
        Public Property venda As Integer
        ''' <summary>
        ''' Each stored item is a new ListaEmpresaObraVenda with its own empty lista. The holder's
        ''' own empresa, obra and venda keep their default values.
        ''' </summary>
        Public Property lista As List(Of ListaEmpresaObraVenda) = New List(Of ListaEmpresaObraVenda)

        ''' <summary>
        ''' The same empresa/obra/venda set can be added more than once. Items keep the order in
        ''' which they were added.
        ''' </summary>
        Public Sub AdicionarEmpresaObraVenda(empresa As Int16, obra As String, venda As Integer)
            Dim novoItem As New ListaEmpresaObraVenda
            novoItem.empresa = empresa
            novoItem.obra = obra
            novoItem.venda = venda
            Me.lista.Add(novoItem)
        End Sub

        Public Function QuantidadeEmpresaObraVenda() As Integer
            Return Me.lista.Count
        End Function

        Public Function ItemNaPosicao(posicao As Integer) As ListaEmpresaObraVenda
            Return lista(posicao)
        End Function

    End Class

End Namespace
