Namespace Utilitarios.Iterador

    ''' <summary>
    ''' AgregadoConcreto implementa a interface para criar um Iterador concreto (ConcreteIterator)
    ''' </summary>
    ''' <remarks>
    ''' ITERADOR CONCRETO
    ''' Aqui é aonde implementamos o algorítimo para percorrer os elementos em AgregadoConcreto e
    ''' manter o estado corrente da iteração
    ''' </remarks>
    Public Class AgregadoConcreto
        Inherits Agregado
        Implements IAgregadoConcreto

        Public Sub New()
        End Sub

        Private _agregados As New ArrayList

        ''' <summary>
        ''' Propriode que retorna a quantidade de elementos em _agregado
        ''' </summary>
        Public Overrides ReadOnly Property Quantidade() As Integer Implements IAgregadoConcreto.Quantidade
            Get
                Quantidade = _agregados.Count
            End Get
        End Property


        ''' <summary>
        ''' Método que retorna o valor de elemento no indice especificado de _agregados
        ''' </summary>
        ''' <param name="indice"></param>
        ''' <remarks>Implementada propriedade padrão</remarks>
        Default Public Overrides Property Item(ByVal indice As Integer) As Object Implements IAgregadoConcreto.Item
            Get
                ' indice must be from 0 to Quantidade - 1; otherwise ArrayList throws
                ' ArgumentOutOfRangeException.
                Item = _agregados(indice)
            End Get
            Set(value As Object)
                ' Assigning by index inserts rather than replaces: later elements move up one
                ' place and Quantidade grows by one. indice may run from 0 to Quantidade, and
                ' Quantidade itself appends.
                _agregados.Insert(indice, value)
            End Set
        End Property

        Public Property Colecao As ArrayList Implements IAgregadoConcreto.Colecao
            Get
                ' Returns the live list, so changes made through it show in Item and Quantidade.
                Return _agregados
            End Get
            Set(value As ArrayList)
                _agregados = value
            End Set
        End Property


        ''' <summary>
        ''' Cria um iterador concreto passando 'Me', que referecia esta instância do agregado dessa objeto  AgregadoConcreto
        ''' </summary>
        Public Overrides Function CrieIterador() As Iterador Implements IAgregadoConcreto.CrieIterador
            ' The iterator receives this instance itself, not a copy of its list.
            CrieIterador = New IteradorConcreto(Me)
        End Function
    End Class

End Namespace
