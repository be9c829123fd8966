' Builds join conditions and result columns for a joined table, using the
' CampanhaDescontoAliquotas columns. JoinsProxy is handed to the query by the entity's Joins
' property. It looks up a JoinParameter by alias and wraps it in a JoinClause. A JoinClause column
' property goes through its TearOffJoinParameter, which finds or creates that column's condition
' in the JoinParameter's JoinConditions dictionary, keyed by column name. All condition state
' lives in that shared JoinParameter, and the JoinClause only keeps per-instance caches over it,
' so ClearJoinConditions has to drop both together.
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Runtime.InteropServices

Partial Public MustInherit Class _CampanhaDescontoAliquotas

    ''' <summary>
    ''' Wraps one JoinParameter of the query. Each column property reuses the join condition already
    ''' stored under that column name, or creates and stores one, so repeated reads never add
    ''' duplicate conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinClause

        ''' <summary>
        ''' Every condition and result column set through this clause is stored on the given
        ''' JoinParameter, so all JoinClause instances built over the same JoinParameter share them.
        ''' </summary>
        Public Sub New(JParameter as JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is created on first read and kept for the life of this clause. It receives
        ''' the JoinParameter rather than the clause, so it cannot see the per-property caches held
        ''' here.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column list is kept on the JoinParameter, so it is still there when JoinsProxy
            ' hands out a new JoinClause for the same alias.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This call does not touch the cached conditions held here; ClearJoinConditions does that.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and this instance's caches together. Clearing only the
        ''' dictionary would leave the properties below returning conditions that are no longer
        ''' stored. Clearing only the caches would change nothing, because the tear-off would find
        ''' the old conditions again by key. Other JoinClause objects over the same JoinParameter
        ''' keep their own caches, and this call does not reset them.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_cda_J = Nothing
            _NumCd_cda_J = Nothing
            _Tipo_cda_J = Nothing
            _TipoObra_cda_J = Nothing
            _ParcelaInicial_cda_J = Nothing
            _ParcelaFinal_cda_J = Nothing
            _PorcDesconto_cda_J = Nothing
            _TipoDesconto_cda_J = Nothing
            _AteHabiteSe_cda_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column and creates it only when its key is absent. The key
        ''' is the bare column name when FromJoinClause is Nothing, and "[alias].[column]"
        ''' otherwise; with alias "A" and the NumCd_cda parameter the key is "[A].[NumCd_cda]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim strKey As String
            If FromJoinClause is Nothing Then
                ' Removing "@" from the parameter name gives the bare column name. That matches
                ' the key the tear-off properties use for the same column, so both paths find the
                ' same condition.
                strKey = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifying the key with FromJoinClause's JoinedAlias means the same column
                ' reached through two different aliases gets two separate conditions.
                strKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' A key that is already present returns the existing condition as it is. The Operand
            ' argument is used only when a new condition is created, so a second call with a
            ' different operand leaves the first condition unchanged.
            If _joinparameter.JoinConditions.ContainsKey(strKey) Then
                jc = _joinparameter.JoinConditions(strKey)
            Else
                ' A condition created here gets Nothing as its last argument, while the tear-off
                ' passes "CampanhaDescontoAliquotas". Both paths use the bare column name as the
                ' key, so whichever runs first for a column decides which object both later
                ' return.
                jc = New JoinCondition(strKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            return jc
        End Function

    
        ''' <summary>
        ''' Cached per JoinClause instance. The tear-off already returns the stored condition, so
        ''' this cache only saves the lookup.
        ''' </summary>
        Public ReadOnly Property Num_cda() As JoinCondition
            Get
                If _Num_cda_J Is Nothing Then
                    _Num_cda_J = TearOff.Num_cda
                End If
                Return _Num_cda_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the same way as Num_cda. The cached object is not checked against JoinConditions
        ''' again, so after a clear made through another JoinClause it can differ from the condition
        ''' the tear-off would now return.
        ''' </summary>
        Public ReadOnly Property NumCd_cda() As JoinCondition
            Get
                If _NumCd_cda_J Is Nothing Then
                    _NumCd_cda_J = TearOff.NumCd_cda
                End If
                Return _NumCd_cda_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cda() As JoinCondition
            Get
                If _Tipo_cda_J Is Nothing Then
                    _Tipo_cda_J = TearOff.Tipo_cda
                End If
                Return _Tipo_cda_J
            End Get
        End Property

        Public ReadOnly Property TipoObra_cda() As JoinCondition
            Get
                If _TipoObra_cda_J Is Nothing Then
                    _TipoObra_cda_J = TearOff.TipoObra_cda
                End If
                Return _TipoObra_cda_J
            End Get
        End Property

        Public ReadOnly Property ParcelaInicial_cda() As JoinCondition
            Get
                If _ParcelaInicial_cda_J Is Nothing Then
                    _ParcelaInicial_cda_J = TearOff.ParcelaInicial_cda
                End If
                Return _ParcelaInicial_cda_J
            End Get
        End Property

        Public ReadOnly Property ParcelaFinal_cda() As JoinCondition
            Get
                If _ParcelaFinal_cda_J Is Nothing Then
                    _ParcelaFinal_cda_J = TearOff.ParcelaFinal_cda
                End If
                Return _ParcelaFinal_cda_J
            End Get
        End Property

        Public ReadOnly Property PorcDesconto_cda() As JoinCondition
            Get
                If _PorcDesconto_cda_J Is Nothing Then
                    _PorcDesconto_cda_J = TearOff.PorcDesconto_cda
                End If
                Return _PorcDesconto_cda_J
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cda() As JoinCondition
            Get
                If _TipoDesconto_cda_J Is Nothing Then
                    _TipoDesconto_cda_J = TearOff.TipoDesconto_cda
                End If
                Return _TipoDesconto_cda_J
            End Get
        End Property

        Public ReadOnly Property AteHabiteSe_cda() As JoinCondition
            Get
                If _AteHabiteSe_cda_J Is Nothing Then
                    _AteHabiteSe_cda_J = TearOff.AteHabiteSe_cda
                End If
                Return _AteHabiteSe_cda_J
            End Get
        End Property


        ''' <summary>
        ''' One cache per column. Nothing means the property has not been read since construction or
        ''' since the last ClearJoinConditions.
        ''' </summary>
        Private _Num_cda_J As JoinCondition = Nothing
        Private _NumCd_cda_J As JoinCondition = Nothing
        Private _Tipo_cda_J As JoinCondition = Nothing
        Private _TipoObra_cda_J As JoinCondition = Nothing
        Private _ParcelaInicial_cda_J As JoinCondition = Nothing
        Private _ParcelaFinal_cda_J As JoinCondition = Nothing
        Private _PorcDesconto_cda_J As JoinCondition = Nothing
        Private _TipoDesconto_cda_J As JoinCondition = Nothing
        Private _AteHabiteSe_cda_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once by the constructor and used by every member. AddJoinCondition also reads it
        ''' from another clause, through FromJoinClause._joinparameter, to get that clause's alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffJoinParameter

            ''' <summary>
            ''' Holding the JoinParameter itself means tear-offs built by different JoinClause
            ''' wrappers of one JoinParameter read and write the same dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the ColumnNames value first. A new condition is tagged with this table's
            ''' name and stored, so later reads through any JoinClause over the same JoinParameter
            ''' get this same object.
            ''' </summary>
            Public ReadOnly Property Num_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.Num_cda)
                    Else
                        ' New conditions use Equal and pass this table's name as the last
                        ' argument. The third argument is an empty string in every tear-off
                        ' property.
                        jc = New JoinCondition(ColumnNames.Num_cda, Parameters.Num_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property NumCd_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCd_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.NumCd_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.NumCd_cda, Parameters.NumCd_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property Tipo_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.Tipo_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.Tipo_cda, Parameters.Tipo_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property TipoObra_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoObra_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.TipoObra_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoObra_cda, Parameters.TipoObra_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property ParcelaInicial_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ParcelaInicial_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.ParcelaInicial_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.ParcelaInicial_cda, Parameters.ParcelaInicial_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property ParcelaFinal_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ParcelaFinal_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.ParcelaFinal_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.ParcelaFinal_cda, Parameters.ParcelaFinal_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property PorcDesconto_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcDesconto_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.PorcDesconto_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.PorcDesconto_cda, Parameters.PorcDesconto_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property TipoDesconto_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDesconto_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.TipoDesconto_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoDesconto_cda, Parameters.TipoDesconto_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            Public ReadOnly Property AteHabiteSe_cda() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AteHabiteSe_cda) Then
                        jc = _clause.JoinConditions(ColumnNames.AteHabiteSe_cda)
                    Else
                        jc = New JoinCondition(ColumnNames.AteHabiteSe_cda, Parameters.AteHabiteSe_cda, "", WhereParameter.Operand.Equal, false, Nothing, "CampanhaDescontoAliquotas")
                        _clause.AddJoinCondition(jc)
                    End If
                    return jc
                End Get
            End Property

            ''' <summary>
            ''' This is the JoinParameter whose JoinConditions every property here reads and adds
            ''' to.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Typed view over the query's join list, created by the entity's Joins property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' The entity's Joins property constructs this object and hands it to Query.SetJoins on
        ''' first read. This class adds only the typed Item lookup on top of the base list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
        
        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so its per-property
        ''' caches start empty. Conditions still come back shared because they are kept in the
        ''' JoinParameter. An alias that is not in the list returns Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The Contains check means the base indexer is reached only for an alias already
                ' in the list. Callers must check the result for Nothing before using it.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper comes back on every lookup. For example, Joins("A").NumCd_cda
                    ' read twice goes through two different caches but returns the same condition
                    ' from the JoinParameter's dictionary.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
        
    End Class
End Class
