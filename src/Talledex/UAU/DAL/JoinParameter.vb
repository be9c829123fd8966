Namespace UAU.DAL
''' -----------------------------------------------------------------------------
''' Project	 : UAU_DAL
''' Class	 : JoinParameter
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' 	Monta o JOIN aplicado em determinadas Views de Busca. Contém uma lista de
''' 	condições do tipo JoinCondition para a montagem do JOIN
''' </summary>
''' ------------------------------------------------------------------------------
Public Class JoinParameter

#Region " Declaração de Enums "
    ''' <summary>
    ''' 	Tipos de Joins Disponíveis
    ''' </summary>
    Public Enum enumJoinType
        ''' <summary>
        ''' No member is 0; every constructor sets the type, and InnerJoin is the default.
        ''' </summary>
        InnerJoin = 1
        LeftJoin = 2
        RightJoin = 3
        FullJoin = 4

        '' V.0.3 [05/11/2008] - Declarando os tipos de junção de subqueries
        CrossApply = 5
        OuterApply = 6
        ''' <summary>
        ''' Keeps the rows of the main table that have no match: a LEFT OUTER JOIN of a table, an
        ''' OUTER APPLY of an expression (its SELECT names columns of the tables before it).
        ''' </summary>
        OuterJoin = 7
        ' Other names of these joins that callers use.
        Inner = 1
        Normal = 1
        ' A cross join given join columns keeps the rows that match them, as an inner join.
        Cross = 1
        JoinInner = 1
        INNER_JOIN = 1
        [Join] = 1
        _INNER = 1
        jtINNER = 1
        Left = 2
        LeftOuterJoin = 2
        LeftOuter = 2
        LEFT_JOIN = 2
        JoinLeft = 2
        _LEFT = 2
        LEFT_OUTER = 2
        enumLeftJoin = 2
        LEFT_OUTER_JOIN = 2
        jtLeft = 2
        Right = 3
        RightOuter = 3
        FullOuter = 4

    End Enum
#End Region

#Region " Declaração de Membros "
    Private _JoinedTable As String = ""
    Private _JoinType As enumJoinType
    ''' <summary>
    ''' Created lazily, either on the first AddJoinCondition call or on the first read of
    ''' JoinConditions.
    ''' </summary>
    Private _JoinConditions As Dictionary(Of String, JoinCondition)
    Private _joinedAlias As String = ""

    '' V.0.1 [08/11/2011] - Campos do resultado em um Join
    Private _ResultColumns As String = String.Empty

    '' V 0.2 [01/08/2012] - Adicionado Join com Expression
    Private _IsExpression As Boolean = False

#End Region

#Region " Construtores "
    ''' <summary>
    ''' 	Construtor padrão
    ''' </summary>
    ''' <param name="JoinedTable">Tabela para a qual se quer fazer o JOIN
    ''' </param>
    Public Sub New(ByVal JoinedTable As String)
        Me.New(JoinedTable, enumJoinType.InnerJoin)
    End Sub

    ''' <summary>
    ''' 	Construtor padrão sobrecarregado
    ''' </summary>
    ''' <param name="JoinedTable">Tabela para a qual se quer fazer o JOIN
    ''' </param>
    ''' <param name="JoinType">Tipo de JOIN que se deseja efetuar
    ''' </param>
    Public Sub New(ByVal JoinedTable As String, ByVal JoinType As enumJoinType)
        Me.New(JoinedTable, JoinType, "")
    End Sub

    ''' <summary>
    ''' 	Construtor padrão sobrecarregado
    ''' </summary>
    ''' <param name="JoinedTable">Tabela para a qual se quer fazer o JOIN
    ''' </param>
    ''' <param name="JoinType">Tipo de JOIN que se deseja efetuar
    ''' </param>
    ''' <param name="sJoinedAlias">Alias da tabela para a qual se quer fazer o JOIN</param>
    Public Sub New(ByVal JoinedTable As String, ByVal JoinType As enumJoinType, ByVal sJoinedAlias As String)
        Me._JoinedTable = JoinedTable
        Me._JoinType = JoinType
        Me._joinedAlias = sJoinedAlias
    End Sub
#End Region

#Region " Métodos "

    ''' <summary>
    ''' 	Adiciona uma condição JoinCondition à coleção de condições (_JoinConditions)
    ''' </summary>
    ''' <param name="Condition">Condição a ser adicionada
    ''' </param>
    Public Sub AddJoinCondition(ByVal Condition As JoinCondition)
        If Me._JoinConditions Is Nothing Then
            Me._JoinConditions = New Dictionary(Of String, JoinCondition)
        End If

        ' Keys are the column name, with a counter appended on repeats. Three conditions on "Col"
        ' get the keys "Col", "Col1" and "Col2".
        Dim key As String = Condition.Column
        Dim keyAux As String = key
        Dim count As Short = 0
        While Me._JoinConditions.ContainsKey(keyAux)
            count += 1I
            keyAux = key & count.ToString
        End While

        Me._JoinConditions.Add(keyAux, Condition)
    End Sub
#End Region

#Region " Propriedades "

    ''' <summary>
    ''' 	Obtém ou define a tabela para a qual se quer fazer o JOIN
    ''' </summary>
    Public Property JoinedTable() As String
        Get
            Return Me._JoinedTable
        End Get
        Set(ByVal Value As String)
            Me._JoinedTable = Value
        End Set
    End Property

    Public Property JoinedAlias() As String
        Get
            ' In VB, Nothing = "" is True, so both a missing and an empty alias fall back to the
            ' table name. The fallback is stored, so later changes to JoinedTable no longer change
            ' the alias.
            If Me._joinedAlias = "" Then
                Me._joinedAlias = Me._JoinedTable
            End If
            Return Me._joinedAlias
        End Get
        Set(ByVal Value As String)
            Me._joinedAlias = Value
        End Set
    End Property

    ''' <summary>
    ''' 	Obtém ou define o tipo de JOIN que se deseja efetuar
    ''' </summary>
    Public Property JoinType() As enumJoinType
        Get
            Return Me._JoinType
        End Get
        Set(ByVal Value As enumJoinType)
            Me._JoinType = Value
        End Set
    End Property

    Public Property IsExpression() As Boolean
        Get
            Return Me._IsExpression
        End Get
        Set(ByVal Value As Boolean)
            Me._IsExpression = Value
        End Set
    End Property

    ''' <summary>
    ''' 	Retorna a coleção de condições de JOIN
    ''' </summary>
    Public ReadOnly Property JoinConditions() As Dictionary(Of String, JoinCondition)
        Get
            If Me._JoinConditions Is Nothing Then
                Me._JoinConditions = New Dictionary(Of String, JoinCondition)
            End If
            Return Me._JoinConditions
        End Get
    End Property

    ''' <summary>
    ''' Adiciona um campo de retorno do Join a partir da tabela joinada 'JoinedTable'
    ''' </summary>
    ''' <param name="ColumnName">Nome da coluna a ser adicionada a partir da tabela joinada 'JoinedTable' no retorno dos dados</param>
    Public Sub AddResultColumnFromJoinedTable(ColumnName As String)

        '' V 0.2 [18/02/2012] - Fora trocadas as condicoes de primeiro campo adicionado
        If _ResultColumns.Length > 0 Then
            ' A comma goes before every column except the first, giving a comma-separated list.
            _ResultColumns &= ","
        End If

        ' "*" stays unbracketed because [*] would name a column called *.
        If ColumnName.Trim <> "*" Then
            ColumnName = "[" & ColumnName & "]"
        End If

        '* V.0.1 - [10/02/2012] - Incluindo o nome da tabela
        If JoinedAlias.Length > 0 Then
            ColumnName = "[" & _joinedAlias & "]." & ColumnName
        Else
            ColumnName = "[" & _JoinedTable & "]." & ColumnName
        End If

        _ResultColumns &= ColumnName
    End Sub

    ''' <summary>
    ''' Limpa a coleção de campos do retorno do join
    ''' </summary>
    Public Sub ClearResultColumnFromJoinedTable()
        _ResultColumns = String.Empty
    End Sub

    ''' <summary>
    ''' Empty until a column is added, and after ClearResultColumnFromJoinedTable.
    ''' </summary>
    Public ReadOnly Property ResultColumn() As String
        Get
            Return _ResultColumns
        End Get
    End Property

#End Region

End Class
End Namespace
