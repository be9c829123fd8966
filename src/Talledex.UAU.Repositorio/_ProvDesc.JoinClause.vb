''' <summary>
''' The join clause of ProvDesc around one JoinParameter: its constructor, the tear-off that makes
''' the column conditions, and the result columns and conditions added by the caller.
''' </summary>
Partial Public MustInherit Class _ProvDesc

    Partial Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Supplied once by the constructor. AddJoinCondition reads another clause's copy of this
        ''' field to get that clause's JoinedAlias.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built on first read over the same JoinParameter, so conditions the tear-off
                ' creates go into this clause's parameter.
                If _tearOff Is Nothing Then _tearOff = New TearOffJoinParameter(_joinparameter)
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim join As String
            If FromJoinClause Is Nothing Then
                join = ColumnParameter.Name.Replace("@", "")
            Else
                join = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing entry is returned unchanged, so Operand only takes effect when the
            ' condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(join) Then
                jc = _joinparameter.JoinConditions(join)
            Else
                ' New conditions carry no table name; the key text alone identifies the column.
                jc = New JoinCondition(join, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        Partial Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        End Class

    End Class

End Class
