''' <summary>
''' Describes the columns of the ConfigCadObrigatorio table for validation. It offers two lists. The
''' first is a fixed list of seven columns, each marked not nullable with its SQL type and either a
''' size or a precision and scale. The second is read from the database and holds the extra columns
''' registered as required for a given process code. The fixed list is rebuilt on every read, so a
''' caller may change it freely.
''' </summary>
Public Class ConfigCadObrigatorioValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try

                Dim listaPropriedade As New List(Of PropriedadeEntidade)

                ' Only this column carries expressions. The first pattern has no anchors, so it
                ' finds a match in any text holding a digit from 1 to 9, such as "10", and none in
                ' "0" or "00".
                listaPropriedade.Add(New PropriedadeEntidade("Processo_Obrig", "Cód. Processo", "smallint", "", "5", "0", False, New List(Of ValidarExpressao) From {
                    New ValidarExpressao("([1-9]+)", "Para o Cód. Processo, Informe um valor diferente de zero"),
                    New ValidarExpressao("", "")
                }))
                listaPropriedade.Add(New PropriedadeEntidade("Tabela_Obrig", "Nome da Tabela", "varchar", "100", "", "", False))
                listaPropriedade.Add(New PropriedadeEntidade("Descricao_Obrig", "Descrição", "varchar", "150", "", "", False))
                listaPropriedade.Add(New PropriedadeEntidade("Extensao_Obrig", "Extensão", "varchar", "20", "", "", False))
                listaPropriedade.Add(New PropriedadeEntidade("UsrAlt_Obrig", "Usuário alteração", "varchar", "8", "", "", False))
                listaPropriedade.Add(New PropriedadeEntidade("DataAlt_Obrig", "Data alteração", "datetime", "", "", "", False))
                listaPropriedade.Add(New PropriedadeEntidade("Anexos_Obrig", "Anexo", "tinyint", "", "3", "0", False))

                Return listaPropriedade

            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                Return BuscarListaDeCamposCustomizado("ConfigCadObrigatorio", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
