Imports System.ComponentModel.DataAnnotations

''' <summary>
''' Classe que implementa interface de validação de entidade.
''' <para>Tabela CampoObrigatorio do banco de dados.</para>
''' </summary>
Partial Public Class CampoObrigatorioValidacao
    Inherits EstruturaEntidade
    Implements IEstruturaValidacao

    ''' <summary>
    ''' Retorna estrutura da entidade configurada com atributos de validação.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try
                ' Builds a new list on every read, so changes made by one caller do not reach
                ' another. Names, types and sizes must be kept in step with the CampoObrigatorio
                ' table.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade ("Processo_CampoObrig", "Cód. Processo", "smallint", "", "5", "0", False),
                    New PropriedadeEntidade ("Tabela_CampoObrig", "Nome da tabela", "varchar", "100", "", "", False),
                    New PropriedadeEntidade ("Campo_CampoObrig", "Nome do campo", "varchar", "100", "", "", False),
                    New PropriedadeEntidade ("DescricaoCampo_CampoObrig", "Descrição do campo", "varchar", "200", "", "", False),
                    New PropriedadeEntidade ("UsrCad_CampoObrig", "Usuário do cadastro", "varchar", "8", "", "", False),
                    New PropriedadeEntidade ("UsrAlt_CampoObrig", "Usuário da alteração", "varchar", "8", "", "", True),
                    New PropriedadeEntidade ("Fixo_CampoObrig", "Fixo", "bit", "", "", "", False)
                }
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Retorna estrutura da entidade de forma customizada por processo.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' The custom field list is looked up under "ConfigCadObrigatorio", not under this
                ' entity's table name.
                Return BuscarListaDeCamposCustomizado("ConfigCadObrigatorio", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
