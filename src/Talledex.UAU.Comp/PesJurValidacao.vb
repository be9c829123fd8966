''' <summary>
''' Lists the columns of the PesJur table for validation, together with a list read from the
''' database of the columns a given process code registers as required. Of the nine built-in
''' columns, only cod_pj is not nullable.
''' </summary>
Public Class PesJurValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try

                ' Text columns give their length and leave precision and scale empty. Numeric ones
                ' do the reverse, using the precision SQL Server reports for the type, such as
                ' tinyint 3 and int 10. The bit column leaves all three empty.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade("cod_pj", "Código da pessoa", "int", "", "10", "0", False),
                    New PropriedadeEntidade("contato_pj", "Contato 1", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("contato2_pj", "Contato 2", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("inscrest_pj", "Inscrição estadual", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("fant_pj", "Nome fantasia", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("InscrMunic_pj", "Inscrição municipal", "varchar", "15", "", "", True),
                    New PropriedadeEntidade("InsSuframa_pj", "Inscrição SUFRAMA", "varchar", "9", "", "", True),
                    New PropriedadeEntidade("Natureza_pj", "Natureza jurídica", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("OptanteSimples_pj", "Optante do simples", "bit", "", "", "", True)
                }

            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' This is the same base query the other validation classes use, keyed here by the
                ' table name PesJur.
                Return BuscarListaDeCamposCustomizado("PesJur", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
