Imports System.ComponentModel.DataAnnotations

''' <summary>
''' Classe que implementa interface de validação de entidade.
''' <para>Tabela CCorrente do banco de dados.</para>
''' </summary>
Partial Public Class CCorrenteValidacao
    Inherits EstruturaEntidade
    Implements IEstruturaValidacao

    ''' <summary>
    ''' Retorna estrutura da entidade configurada com atributos de validação.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try
                ' Only these three CCorrente columns are described here. A new list is built on
                ' every read.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade ("DataAbertura_banco", "Data de abertura", "datetime", "", "", "", True),
                    New PropriedadeEntidade ("DataFechamento_banco", "Data de fechamento", "datetime", "", "", "", True),
                    New PropriedadeEntidade ("Obs_banco", "Observação", "varchar", "500", "", "", True)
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
                ' Unlike CampoObrigatorioValidacao, the custom lookup key here is the table name
                ' itself.
                Return BuscarListaDeCamposCustomizado("CCorrente", codigoProcesso)
            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

End Class
