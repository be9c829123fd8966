''' <summary>
''' Lists the columns of the PessoasRNE table for validation, together with a list read from the
''' database of the columns a given process code registers as required. The fourteen built-in
''' columns are returned as a fresh list on every read.
''' </summary>
Public Class PessoasRNEValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try

                ' Not nullable: the person code, the two bit flags, and the change date and user.
                ' Type names are written "DateTime" and "Numeric" here, while the other lists and
                ' the data_type values from information_schema use lowercase.
                ' PortariaNaturalizacao_Rne has precision 16 and scale 0, so it holds whole
                ' numbers of up to 16 digits.
                Return New List(Of PropriedadeEntidade) From {
                     New PropriedadeEntidade("codPes_Rne", "Código da pessoa", "int", "", "10", "0", False),
                     New PropriedadeEntidade("RegEstrangeiro_Rne", "Número do registro", "varchar", "14", "", "", True),
                     New PropriedadeEntidade("OrgaoEmissor_Rne", "Orgão emissor", "varchar", "20", "", "", True),
                     New PropriedadeEntidade("DataExpedicao_Rne", "Data da expedição", "DateTime", "", "", "", True),
                     New PropriedadeEntidade("DataChegadaEstrangeiro_Rne", "Data da chegada ao país", "DateTime", "", "", "", True),
                     New PropriedadeEntidade("DataNaturEstrangeiro_Rne", "Data de naturalização", "DateTime", "", "", "", True),
                     New PropriedadeEntidade("PortariaNaturalizacao_Rne", "Portaria", "Numeric", "", "16", "0", True),
                     New PropriedadeEntidade("CasadoBrasileiro_Rne", "Casado com brasileiro", "bit", "", "", "", False),
                     New PropriedadeEntidade("FilhoBrasileiro_Rne", "Filho brasileiro", "bit", "", "", "", False),
                     New PropriedadeEntidade("TmpResidImigrante_Rne", "Tempo de residência", "int", "", "10", "0", True),
                     New PropriedadeEntidade("CondIngImigrante_Rne", "Condição de ingresso", "int", "", "10", "0", True),
                     New PropriedadeEntidade("NacaoOrigem_Rne", "Nação de origem", "varchar", "5", "", "", True),
                     New PropriedadeEntidade("DataAlt_Rne", "Data de alteração", "datetime", "", "", "", False),
                     New PropriedadeEntidade("UsrAlt_Rne", "Usuário que alterou", "varchar", "8", "", "", False)
                }

            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' The PessoasRNE table name selects the registrations the base query returns. An
                ' unregistered process gives an empty list.
                Return BuscarListaDeCamposCustomizado("PessoasRNE", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
