Namespace UAU.DAL
''' -----------------------------------------------------------------------------
''' Project	 : UAU_DAL
''' Class	 : JoinCondition
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' 	Classe de definição de condições para JOIN de tabelas.
''' </summary>
''' ------------------------------------------------------------------------------
Public Class JoinCondition
    Inherits WhereParameter
    Implements IJoinCondition

#Region " Declaração de Membros "
    Private _JoinColumn As String
#End Region

#Region " Construtores "
  ''' <summary>
  ''' 	Construtor padrão
  ''' </summary>
  ''' <param name="column"> Coluna da tabela associada
  ''' </param>
  ''' <param name="param"> Parâmetro do tipo Parameter, associado à classe de acesso a dados
  ''' </param>
  ''' <param name="Operator"> Operador SQL para efetuar a comparação
  ''' </param>
  ''' <param name="sJoinColumn"> campo para juntar com o filtro na tabela
  ''' </param>
  ''' <param name="nomeAlias"> Alias da tabela Joinada
  ''' </param>
  ''' <param name="tableName"> Tabela da coluna, quando nomeAlias não é dado
  ''' </param>
    Public Sub New(ByVal column As String, ByVal param As UAUADODB.Parameter, Optional ByVal sJoinColumn As String = Nothing,
                   Optional ByVal [Operator] As Operand = Operand.Equal,
                   Optional ByVal useParameter As Boolean = False,
                   Optional ByVal valorParam As Object = Nothing,
                   Optional nomeAlias As String = Nothing,
                   Optional tableName As String = Nothing)
        ' Value is set before JoinColumn on purpose, because the JoinColumn setter clears Value.
        ' With useParameter False and a non-Nothing sJoinColumn, valorParam is discarded.
        MyBase.New(column, param, [Operator])
        Me.UseParameter = useParameter
        Me.Value = valorParam

        If useParameter = True Then
            Me.JoinColumn = Nothing
        Else
            Me.JoinColumn = sJoinColumn
        End If
        Me.TableAlias = If(nomeAlias, tableName)

    End Sub
#End Region

#Region " Propriedades "

    ''' <summary>
    ''' 	Obtém ou define o nome da coluna associada à tabela em que se deseja fazer o JOIN
    ''' </summary>
    Public Property JoinColumn() As String Implements IJoinCondition.JoinColumn
        Get
            '* V.0.1 [08/04/2008] - Alterado para não retornar JoinColumn mesmo possuindo Value preenchido

            If Not IsNothing(Me.Value) Then
                ' JoinColumn and Value are mutually exclusive. Reading JoinColumn while Value is
                ' set erases the stored column for good, even if Value is cleared later.
                Me._JoinColumn = Nothing
            End If
            Return Me._JoinColumn
        End Get
        Set(ByVal Value As String)
            '* V.0.1 [08/04/2008] - Alterado para que ao passar JoinColumn em value seja retirado se houver.
            Me._JoinColumn = Value
            ' Assigning Nothing leaves Value untouched.
            If Value IsNot Nothing Then
                Me.Value = Nothing
            End If
        End Set
    End Property

#End Region
End Class
End Namespace
