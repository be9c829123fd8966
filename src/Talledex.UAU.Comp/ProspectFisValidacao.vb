''' <summary>
''' Describes the ProspectFis table for validation with no built-in columns. Every column rule comes
''' from the database list of columns a given process code registers as required.
''' </summary>
Public Class ProspectFisValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Return New List(Of PropriedadeEntidade)
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                Return BuscarListaDeCamposCustomizado("ProspectFis", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
