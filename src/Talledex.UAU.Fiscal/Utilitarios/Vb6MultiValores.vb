Namespace Utilitarios
''' <summary>
''' COM-visible list of strings for legacy clients. All access goes through these methods, and the
''' list starts empty.
''' </summary>
<ComClass()> _
Public Class Vb6MultiValores
#Region "Variáveis privadas"
    ' Esta lista é usada para armazenar os valores passados à classe
    Private ListaValores As List(Of String) = New List(Of String)
#End Region


#Region "Métodos Públicos"
    ''' <summary> 
    ''' Adiciona valores de texto para dentro da lista
    ''' </summary>     
    ''' <param name="Valor"></param>     
    ''' <remarks></remarks>
    Public Sub AdicionarValor(ByVal Valor As String)
        ListaValores.Add(Valor)
    End Sub

    ''' <summary> 
    ''' Remove um valor contido na lista.
    ''' </summary>     
    ''' <param name="Indice"></param>     
    ''' <remarks></remarks>
    Public Sub RemoverValor(ByVal Indice As Integer)
        ' An index out of range throws, unlike RetornaItem.
        ListaValores.RemoveAt(Indice)
    End Sub
    ''' <summary> 
    ''' Remove um valor contido na lista.
    ''' </summary>     
    ''' <param name="Conteudo"></param>     
    ''' <remarks></remarks>
    Public Sub RemoverValor(ByVal Conteudo As String)
        ' Removes only the first equal entry. It does nothing when there is no match.
        ListaValores.Remove(Conteudo)
    End Sub


    ''' <summary>     
    ''' Retorna um elemento da lista dado o Indice da lista;     
    ''' </summary>     
    ''' <param name="Indice"></param>     
    ''' <returns>String</returns>     
    ''' <remarks></remarks>
    Public Function RetornaItem(ByVal Indice As Integer) As String
        ' An index out of range returns "" instead of throwing, so an empty entry and a missing
        ' one look the same.
        If (Indice >= 0) AndAlso (Indice < ListaValores.Count) Then
            Return ListaValores.Item(Indice)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Retorna a quantia de itens contido na lista.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ItemCount() As Integer
        Return ListaValores.Count
    End Function
#End Region
End Class
End Namespace
