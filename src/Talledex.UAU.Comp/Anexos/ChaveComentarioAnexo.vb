' Holds one key name, its field list and an example as text; the properties have no declared type,
' so they are Object.
Namespace Anexos

    Public Class ChaveComentarioAnexo

        Public Property Chave

        Public Property Campos

        Public Property Exemplo


        Public Sub New()

        End Sub
        Public Sub New(Chave As String, Campos As String, Exemplo As String)

            Me.Chave = Chave
            Me.Campos = Campos
            Me.Exemplo = Exemplo

        End Sub

    End Class
End Namespace
