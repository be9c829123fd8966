''' <summary>
''' Agregado do padrão iterador: cria o iterador que percorre seus elementos.
''' </summary>
Public Interface IAgregado
    Function CrieIterador() As Utilitarios.Iterador.Iterador
End Interface

''' <summary>
''' Agregado concreto: a coleção de elementos, acessível por índice, e seu iterador.
''' </summary>
Public Interface IAgregadoConcreto
    ReadOnly Property Quantidade() As Integer
    Default Property Item(ByVal indice As Integer) As Object
    Property Colecao As ArrayList
    Function CrieIterador() As Utilitarios.Iterador.Iterador
End Interface
