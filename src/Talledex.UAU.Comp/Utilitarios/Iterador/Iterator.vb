' Provides an index-based iterator. Agregado exposes a count, a default indexed Item and a factory
' for its iterator. IteradorConcreto walks an Agregado by position: read ItemCorrente, then call
' Proximo until it returns False.
Namespace Utilitarios.Iterador

Public Class IteradorConcreto
    Inherits Iterador

    Private _agregado As Agregado
    ''' <summary>
    ''' Index of the current item; it starts at 0 and Proximo never moves it past Quantidade.
    ''' </summary>
    Private _corrente As Integer = 0

    Public Sub New(ByVal agregado As Agregado)
        _agregado = agregado
    End Sub

    Public Overloads Overrides Function ItemCorrente() As Object
        ' Past the end this returns Nothing instead of indexing the aggregate.
        If _corrente <= _agregado.Quantidade - 1 Then
            Return _agregado(_corrente)
        Else
            Return Nothing
        End If
    End Function

    Public Overloads Overrides Function Primerio() As Object
        ' Reads index 0 without changing _corrente, so it does not rewind the walk.
        Return _agregado(0)
    End Function

    Public Overloads Overrides Function Proximo() As Boolean
        ' Example with Quantidade 3: successive calls move _corrente to 1, 2 and 3 and return
        ' True, True, False. Later calls return False and leave it at 3.
        If _corrente < _agregado.Quantidade Then
            _corrente += 1
            Return _corrente < _agregado.Quantidade
        Else
            Return False
        End If
    End Function

    Public Overloads Overrides Function TemProximo() As Boolean
        ' True while _corrente points at an existing item, so it tells whether ItemCorrente has a
        ' value, not whether a later item exists.
        Return _corrente < _agregado.Quantidade
    End Function
End Class

Public MustInherit Class Iterador
    Implements IIterador

    Public MustOverride Overloads Function Primerio() As Object Implements IIterador.Primerio
    Public MustOverride Overloads Function Proximo() As Boolean Implements IIterador.Proximo
    Public MustOverride Overloads Function TemProximo() As Boolean Implements IIterador.TemProximo
    Public MustOverride Overloads Function ItemCorrente() As Object Implements IIterador.ItemCorrente
End Class

Public MustInherit Class Agregado
    Implements IAgregado

    Public MustOverride Function CrieIterador() As Iterador Implements IAgregado.CrieIterador

    Public MustOverride ReadOnly Property Quantidade() As Integer
    Default Public MustOverride Property Item(ByVal indice As Integer) As Object
End Class

End Namespace
