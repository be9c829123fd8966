''' <summary>
''' Holds one field's normalized, original and on-screen names, plus an Alterar flag.
''' </summary>
Public Class ConfigInsumosGeralModelo
    Public Property NomeNormalizado() As String
    Public Property NomeCampoTela() As String
    Public Property NomeOriginal() As String
    Public Property Alterar() As Boolean
End Class
