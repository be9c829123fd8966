''' <summary>
''' Lists the columns of the PessoasDoc table for validation, together with a list read from the
''' database of the columns a given process code registers as required. The built-in list holds
''' fifteen columns and is rebuilt as a fresh list on every read.
''' </summary>
Public Class PessoasDocValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try

                ' Five columns are not nullable: the person code, document type, registration
                ' number, change date and change user. Date columns leave size, precision and
                ' scale all empty, because information_schema reports none of them for datetime
                ' and the base query turns those nulls into empty strings.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade("CodPes_Doc", "Código da pessoa", "int", "", "10", "0", False),
                    New PropriedadeEntidade("Tipo_Doc", "Tipo do documento", "tinyint", "", "3", "0", False),
                    New PropriedadeEntidade("Registro_Doc", "Número do registro", "varchar", "25", "", "", False),
                    New PropriedadeEntidade("OrgaoEmissor_Doc", "Orgão emissor", "varchar", "20", "", "", True),
                    New PropriedadeEntidade("CodNacao_Doc", "Código da nação", "varchar", "5", "", "", True),
                    New PropriedadeEntidade("UF_Doc", "UF do documento", "varchar", "5", "", "", True),
                    New PropriedadeEntidade("DataEmissao_Doc", "Data de emissão", "datetime", "", "", "", True),
                    New PropriedadeEntidade("DataValidade_Doc", "Data de validade", "datetime", "", "", "", True),
                    New PropriedadeEntidade("Categoria_Doc", "Categoria", "varchar", "5", "", "", True),
                    New PropriedadeEntidade("ZonaEleit_Doc", "zona eleitora", "varchar", "3", "", "", True),
                    New PropriedadeEntidade("Secao_Doc", "Seção eleitoral", "varchar", "10", "", "", True),
                    New PropriedadeEntidade("TipoEntClasse_Doc", "Tipo de entidade", "smallint", "", "5", "0", True),
                    New PropriedadeEntidade("SeqConselho_Doc", "Sequencial do conselho", "varchar", "50", "", "", True),
                    New PropriedadeEntidade("DataAlt_Doc", "Data de alteração", "datetime", "", "", "", False),
                    New PropriedadeEntidade("UsrAlt_Doc", "Usuário que alterou", "varchar", "8", "", "", False)
                }

            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' A column that is nullable in the built-in list, such as OrgaoEmissor_Doc, comes
                ' back from this call marked not nullable when a process registers it.
                Return BuscarListaDeCamposCustomizado("PessoasDoc", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
