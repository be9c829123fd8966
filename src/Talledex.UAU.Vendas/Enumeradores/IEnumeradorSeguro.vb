' Contract that pairs a display text with an untyped Object identifier.
Namespace Enumeradores
Public Interface IEnumeradorSeguro
    ReadOnly Property Descricao() As String
    ReadOnly Property Identificador() As Object
End Interface
End Namespace
