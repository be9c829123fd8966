''' <summary>
''' Lists the columns of the PesEndereco table for validation. The built-in list has twelve columns,
''' all nullable: eight text columns with a maximum length and four int columns with precision 10
''' and scale 0. A second list, read from the database, holds the columns a given process code
''' registers as required.
''' </summary>
Public Class PesEnderecoValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    ''' <summary>
    ''' A new list is built on every read, so changes a caller makes never reach later reads.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try

                ' The column names carry the _pend suffix, the same names
                ' ProspectEnderecoValidacao uses.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade("Endereco_pend", "Descrição do endereço", "varchar", "100", "", "", True),
                    New PropriedadeEntidade("Bairro_pend", "Descrição do bairro", "varchar", "100", "", "", True),
                    New PropriedadeEntidade("Cidade_pend", "Descrição da cidade", "varchar", "50", "", "", True),
                    New PropriedadeEntidade("UF_pend", "Descrição da Unidade da Federação", "varchar", "5", "", "", True),
                    New PropriedadeEntidade("CEP_pend", "Código de Endereçamento Postal", "varchar", "8", "", "", True),
                    New PropriedadeEntidade("NumEnd_pend", "Numero do endereço", "varchar", "20", "", "", True),
                    New PropriedadeEntidade("ComplEndereco_pend", "Complemento do endereço", "varchar", "80", "", "", True),
                    New PropriedadeEntidade("ReferEnd_pend", "Referencia do endereço", "varchar", "80", "", "", True),
                    New PropriedadeEntidade("NumCid_pend", " Código da cidade", "int", "", "10", "0", True),
                    New PropriedadeEntidade("NumBrr_pend", "Número do bairro", "int", "", "10", "0", True),
                    New PropriedadeEntidade("NumLogr_pend", "Número do logradouro", "int", "", "10", "0", True),
                    New PropriedadeEntidade("CodEmp_pend", "Código da empresa", "int", "", "10", "0", True)
                }

            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' The PesEndereco table name selects which CampoObrigatorio registrations and
                ' information_schema columns the base query returns. A process with none
                ' registered yields an empty list.
                Return BuscarListaDeCamposCustomizado("PesEndereco", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
