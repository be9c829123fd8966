''' <summary>
''' The joins of AprovEmpresa (Joins.Add, Joins("alias").Column, AddJoinCondition) and the table
''' name the business components join it by.
''' </summary>
Partial Public MustInherit Class _AprovEmpresa

    ''' <summary>
    ''' Equals the QuerySource that the _AprovEmpresa constructor sets, so a join built from this
    ''' constant names the same table the entity loads from.
    ''' </summary>
    Public Const DefaultTableNameSql As String = "AprovEmpresa"

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, that is one joined table, and adds typed access to its join
    ''' conditions. The conditions and result columns all live in the wrapped JoinParameter, and
    ''' this class only caches references to them, so two wrappers over the same JoinParameter see
    ''' the same conditions.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on first read and then reused; it wraps the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim coluna As String

            If FromJoinClause Is Nothing Then
                coluna = ColumnParameter.Name.Replace("@", "")
            Else
                coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A key that is already present returns the existing condition untouched, so a second
            ' call never adds a duplicate, and its Operand is not applied.
            If Me._joinparameter.JoinConditions.ContainsKey(coluna) Then
                condicao = Me._joinparameter.JoinConditions(coluna)
            Else
                condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' Each property looks up its condition by the bare column name and adds it only when it is
        ''' absent, so repeated reads return one shared condition. AddJoinCondition uses the same
        ''' bare key when FromJoinClause is Nothing, so for a column both routes return the same
        ''' object.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ApEmp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ApEmp) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.Empresa_ApEmp)
                    Else
                        ' Unlike AddJoinCondition, which passes Nothing in this position, these
                        ' conditions are created with "AprovEmpresa" as the last argument.
                        condicao = New JoinCondition(ColumnNames.Empresa_ApEmp, Parameters.Empresa_ApEmp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovEmpresa")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumEstruturaAprovacao_ApEmp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEstruturaAprovacao_ApEmp) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.NumEstruturaAprovacao_ApEmp)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumEstruturaAprovacao_ApEmp, Parameters.NumEstruturaAprovacao_ApEmp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovEmpresa")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Num_ApEmp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ApEmp) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.Num_ApEmp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Num_ApEmp, Parameters.Num_ApEmp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovEmpresa")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The first read stores the condition in this wrapper. JoinsProxy hands out a new
        ''' JoinClause on every lookup, so this cache lasts only as long as one wrapper. A fresh
        ''' wrapper still finds the same condition through the ContainsKey check in TearOff.
        ''' </summary>
        Public ReadOnly Property Empresa_ApEmp() As JoinCondition
            Get
                If Me._Empresa_ApEmp_J Is Nothing Then
                    Me._Empresa_ApEmp_J = TearOff.Empresa_ApEmp
                End If
                Return Me._Empresa_ApEmp_J
            End Get
        End Property
        Public ReadOnly Property NumEstruturaAprovacao_ApEmp() As JoinCondition
            Get
                If Me._NumEstruturaAprovacao_ApEmp_J Is Nothing Then
                    Me._NumEstruturaAprovacao_ApEmp_J = TearOff.NumEstruturaAprovacao_ApEmp
                End If
                Return Me._NumEstruturaAprovacao_ApEmp_J
            End Get
        End Property
        Public ReadOnly Property Num_ApEmp() As JoinCondition
            Get
                If Me._Num_ApEmp_J Is Nothing Then
                    Me._Num_ApEmp_J = TearOff.Num_ApEmp
                End If
                Return Me._Num_ApEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Caches for the three properties above, Nothing until each is first read.
        ''' </summary>
        Private _Empresa_ApEmp_J As JoinCondition = Nothing
        Private _NumEstruturaAprovacao_ApEmp_J As JoinCondition = Nothing
        Private _Num_ApEmp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Shadows the base indexer, so a lookup by alias yields a JoinClause wrapper instead of the
    ''' raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' An unknown alias gives Nothing, so callers must check the result before reaching its
        ''' conditions or result columns.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The list is created on first read and handed to Query.SetJoins at that moment, once per
    ''' entity instance. Later reads return the same list, so joins added through it reach the
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

End Class
