Namespace Comentarios

    ''' <summary>
    ''' Texts the sale comments are written with.
    ''' </summary>
    Friend Class VendasComentarios

        ''' <summary>
        ''' The line break a stored comment keeps.
        ''' </summary>
        Friend Shared ReadOnly Property NovaLinha As String
            Get
                Return vbCrLf
            End Get
        End Property

    End Class

End Namespace
