''' <summary>
''' Lists the columns of the Pessoas table for validation. The built-in list has twenty-five
''' columns, each with its SQL type, its size or precision and scale, and whether it accepts null. A
''' second list, read from the database, holds the columns a given process code registers as
''' required.
''' </summary>
Public Class PessoasValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    ''' <summary>
    ''' Each read builds a new list, so a caller may add, remove or edit entries without affecting
    ''' later reads.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try
                ' Only three columns are not nullable: cod_pes, AtInat_pes and
                ' CadastradoPrefeituraGyn_pes. Text columns give their length, with Email_pes at
                ' 400 the longest here. Numeric ones give the precision SQL Server reports with
                ' scale 0, such as int 10 and tinyint 3. Date and bit columns leave all three
                ' measures empty.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade("cod_pes", "Código", "int", "", "10", "0", False),
                    New PropriedadeEntidade("nome_pes", "Nome", "varchar", "150", "", "", True),
                    New PropriedadeEntidade("tipo_pes", "Tipo", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("cpf_pes", "CPF/CNPJ", "varchar", "14", "", "", True),
                    New PropriedadeEntidade("dtcad_pes", "Data de cadastro", "datetime", "", "", "", True),
                    New PropriedadeEntidade("dtnasc_pes", "Data de nascimento", "datetime", "", "", "", True),
                    New PropriedadeEntidade("IntExt_pes", "Interno/Externo", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("UsrCad_pes", "Usuário do cadastro", "varchar", "8", "", "", True),
                    New PropriedadeEntidade("UsrAlt_pes", "Usuário da alteração", "varchar", "8", "", "", True),
                    New PropriedadeEntidade("Status_pes", "Status", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("Tratamento_pes", "Tratamento", "varchar", "50", "", "", True),
                    New PropriedadeEntidade("Email_pes", "E-mail", "varchar", "400", "", "", True),
                    New PropriedadeEntidade("EndWWW_pes", "Home page", "varchar", "255", "", "", True),
                    New PropriedadeEntidade("Matricula_Pes", "Mat. Folha", "varchar", "15", "", "", True),
                    New PropriedadeEntidade("AtInat_pes", "Ativo/Inativo", "tinyint", "", "3", "0", False),
                    New PropriedadeEntidade("DataAlt_pes", "Data de alteração", "datetime", "", "", "", True),
                    New PropriedadeEntidade("NomeFant_Pes", "Nome fantasia", "varchar", "150", "", "", True),
                    New PropriedadeEntidade("Anexos_pes", "Anexo", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("InscrMunic_pes", "Inscrição municipal", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("inscrest_pes", "Inscrição estadual", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("Login_pes", "Login", "varchar", "30", "", "", True),
                    New PropriedadeEntidade("Senha_pes", "Senha", "varchar", "15", "", "", True),
                    New PropriedadeEntidade("CNAE_pes", "CNAE", "varchar", "8", "", "", True),
                    New PropriedadeEntidade("DataCadPortal_pes", "Data cadastro no portal", "datetime", "", "", "", True),
                    New PropriedadeEntidade("CadastradoPrefeituraGyn_pes", "Cadastro na prefeitura de Goiânia", "bit", "", "", "", False)
                }
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' The Pessoas table name selects which CampoObrigatorio registrations and
                ' information_schema columns the base query returns, so a process with none
                ' registered yields an empty list.
                Return BuscarListaDeCamposCustomizado("Pessoas", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
