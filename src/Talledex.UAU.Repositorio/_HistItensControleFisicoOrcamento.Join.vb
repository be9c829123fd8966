' Builds join conditions and result columns for queries that join other tables to
' HistItensControleFisicoOrcamento. JoinsProxy holds the registered joins by alias. Looking up an
' alias wraps that alias's JoinParameter in a JoinClause. The JoinClause's cached properties defer
' to a TearOffJoinParameter, which creates one JoinCondition per column on first request. All
' conditions live in the JoinParameter's JoinConditions dictionary, so a condition is found by its
' key whichever JoinClause or tear-off asked for it. ClearJoinConditions has to empty that
' dictionary and the per-clause cache together to keep them in step.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistItensControleFisicoOrcamento
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Access Join Data"

    ''' <summary>
    ''' Join helpers for one joined alias. They wrap the JoinParameter found by JoinsProxy and
    ''' add conditions on this table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        ''' <summary>
        ''' Everything this clause adds goes into the given JoinParameter, which the query
        ''' already holds through JoinsProxy.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' Apart from its cache, the clause keeps no conditions of its own. Every lookup,
            ' addition and result-column change goes to this JoinParameter.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' One tear-off per clause, sharing the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Created on first use and kept for the life of the clause. ClearJoinConditions
                ' does not drop it, and that does not matter because the tear-off holds nothing
                ' except the same JoinParameter.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Backing field for TearOff. It stays Nothing until the property is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where tear-off, these properties look up the condition by column name
        ''' first. Repeated access returns the existing condition instead of adding a duplicate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' The tear-off searches the JoinParameter's JoinConditions on every access and keeps
            ''' no cache of its own, so it always reflects the dictionary's current contents.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Asking twice for this property gives back the one condition registered the first
            ''' time. This holds from any tear-off over the same JoinParameter.
            ''' </summary>
            Public ReadOnly Property Num_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    ' The key is the bare column name, the same text the condition is created
                    ' with below.
                    If (Me._clause.JoinConditions.ContainsKey("Num_hicfo")) Then
                        ' The stored condition comes back exactly as earlier callers left it.
                        ' Nothing here resets its value or operand.
                        joinCond = Me._clause.JoinConditions("Num_hicfo")
                    Else
                        ' The table name passed last is the same literal as QuerySource, which
                        ' ties the condition to this table's column. The operand starts as
                        ' Equal. Every property below repeats this pattern for its own column.
                        joinCond = New JoinCondition(ColumnNames.Num_hicfo, Parameters.Num_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        ' Registered in the JoinParameter that the query holds, so the next lookup
                        ' of this key finds it instead of creating another.
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            ''' <summary>
            ''' The key literal in ContainsKey and in the indexer is written out again in each
            ''' getter. Renaming a column means changing those literals, the ColumnNames member and
            ''' the Parameters member together.
            ''' </summary>
            Public ReadOnly Property EmpresaOrc_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("EmpresaOrc_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("EmpresaOrc_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.EmpresaOrc_hicfo, Parameters.EmpresaOrc_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property ObraOrc_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("ObraOrc_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("ObraOrc_hicfo")
                    Else
                        ' ObraOrc_hicfo, CodInsCompra_hicfo and Usuario_hicfo are the text columns
                        ' ValidaDadosNotNull requires, so rows saved through this entity's Insert,
                        ' Alter or AddNew do not hold NULL in them.
                        joinCond = New JoinCondition(ColumnNames.ObraOrc_hicfo, Parameters.ObraOrc_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodOrc_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("CodOrc_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("CodOrc_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.CodOrc_hicfo, Parameters.CodOrc_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodInsCompra_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("CodInsCompra_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("CodInsCompra_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.CodInsCompra_hicfo, Parameters.CodInsCompra_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodInsOrcado_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("CodInsOrcado_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("CodInsOrcado_hicfo")
                    Else
                        ' AddNew can store NULL in CodInsOrcado_hicfo, and an SQL equality with
                        ' NULL is never true. Rows whose value is NULL therefore do not satisfy
                        ' this Equal condition.
                        joinCond = New JoinCondition(ColumnNames.CodInsOrcado_hicfo, Parameters.CodInsOrcado_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CategoriaCompra_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("CategoriaCompra_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("CategoriaCompra_hicfo")
                    Else
                        ' Like CodInsOrcado_hicfo, this column can be NULL after AddNew, and such
                        ' rows fail the Equal comparison.
                        joinCond = New JoinCondition(ColumnNames.CategoriaCompra_hicfo, Parameters.CategoriaCompra_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CategoriaOrcada_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("CategoriaOrcada_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("CategoriaOrcada_hicfo")
                    Else
                        ' Another nullable column in AddNew, so the same NULL caveat applies to
                        ' this condition.
                        joinCond = New JoinCondition(ColumnNames.CategoriaOrcada_hicfo, Parameters.CategoriaOrcada_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property TipoControle_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("TipoControle_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("TipoControle_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.TipoControle_hicfo, Parameters.TipoControle_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Quantidade_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("Quantidade_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("Quantidade_hicfo")
                    Else
                        ' The entity reads this column as Double, so an Equal join on it matches
                        ' only rows whose stored values are exactly equal.
                        joinCond = New JoinCondition(ColumnNames.Quantidade_hicfo, Parameters.Quantidade_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property QuantidadeVinculada_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("QuantidadeVinculada_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("QuantidadeVinculada_hicfo")
                    Else
                        ' QuantidadeVinculada_hicfo and the three quantity columns after it are
                        ' also Double on the entity, so the exact-match note on Quantidade_hicfo
                        ' holds for them.
                        joinCond = New JoinCondition(ColumnNames.QuantidadeVinculada_hicfo, Parameters.QuantidadeVinculada_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property QuantidadeEmPedido_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("QuantidadeEmPedido_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("QuantidadeEmPedido_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.QuantidadeEmPedido_hicfo, Parameters.QuantidadeEmPedido_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property QuantidadeCompras_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("QuantidadeCompras_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("QuantidadeCompras_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.QuantidadeCompras_hicfo, Parameters.QuantidadeCompras_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property QuantidadeEmContrato_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("QuantidadeEmContrato_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("QuantidadeEmContrato_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.QuantidadeEmContrato_hicfo, Parameters.QuantidadeEmContrato_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Motivo_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("Motivo_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("Motivo_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.Motivo_hicfo, Parameters.Motivo_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Usuario_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("Usuario_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("Usuario_hicfo")
                    Else
                        joinCond = New JoinCondition(ColumnNames.Usuario_hicfo, Parameters.Usuario_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Data_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("Data_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("Data_hicfo")
                    Else
                        ' The entity reads this column as DateTime. With the default Equal
                        ' operand, the time of day must match as well as the date.
                        joinCond = New JoinCondition(ColumnNames.Data_hicfo, Parameters.Data_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumeroControle_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("NumeroControle_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("NumeroControle_hicfo")
                    Else
                        ' NumeroControle_hicfo is an Integer copied directly by AddNew, so AddNew
                        ' never leaves it NULL, unlike CodUnOrcada_hicfo below.
                        joinCond = New JoinCondition(ColumnNames.NumeroControle_hicfo, Parameters.NumeroControle_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodUnOrcada_hicfo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey("CodUnOrcada_hicfo")) Then
                        joinCond = Me._clause.JoinConditions("CodUnOrcada_hicfo")
                    Else
                        ' CodUnOrcada_hicfo is set to NULL by AddNew when the Info has it null, so
                        ' rows with NULL here drop out of an Equal join.
                        joinCond = New JoinCondition(ColumnNames.CodUnOrcada_hicfo, Parameters.CodUnOrcada_hicfo, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistItensControleFisicoOrcamento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and read by every property. It is the same JoinParameter
            ''' the owning JoinClause holds.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column from the joined table to the result. The name is passed as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is forwarded with no brackets or alias added, so it must already be written
            ' the way the joined column should appear in the result.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            ' Empties the joined-table result columns on the shared JoinParameter, which also
            ' affects any other JoinClause built for the same alias. Join conditions are left in
            ' place.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived clauses can empty the condition dictionary that the
        ''' tear-off properties search.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first. Clearing only the cached fields would let the next
            ' property read find the old condition in the dictionary again, so both steps are
            ' needed.
            _joinparameter.JoinConditions.Clear()
            ' Each cached field is reset, so the next property read goes through the tear-off and
            ' registers a fresh condition.
            _Num_hicfo_J = Nothing
            _EmpresaOrc_hicfo_J = Nothing
            _ObraOrc_hicfo_J = Nothing
            _CodOrc_hicfo_J = Nothing
            _CodInsCompra_hicfo_J = Nothing
            _CodInsOrcado_hicfo_J = Nothing
            _CategoriaCompra_hicfo_J = Nothing
            _CategoriaOrcada_hicfo_J = Nothing
            _TipoControle_hicfo_J = Nothing
            _Quantidade_hicfo_J = Nothing
            _QuantidadeVinculada_hicfo_J = Nothing
            _QuantidadeEmPedido_hicfo_J = Nothing
            _QuantidadeCompras_hicfo_J = Nothing
            _QuantidadeEmContrato_hicfo_J = Nothing
            _Motivo_hicfo_J = Nothing
            _Usuario_hicfo_J = Nothing
            _Data_hicfo_J = Nothing
            _NumeroControle_hicfo_J = Nothing
            _CodUnOrcada_hicfo_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds a condition from any ADODB parameter rather than a fixed column of this table.
        ''' FromJoinClause decides whether the key is bare or qualified with another clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            ' One string serves both as the dictionary key and as the column text handed to the
            ' new JoinCondition.
            Dim ColumnName As String
            ' With no source clause the key is the bare column name, which is the same key the
            ' tear-off properties use. The two can therefore return the same condition.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one. A parameter named
                ' "@CodOrc_hicfo" gives the key "CodOrc_hicfo".
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The source clause's alias is bracketed as it stands. For alias "Orc" and
                ' parameter "@CodOrc_hicfo" the key is "[Orc].[CodOrc_hicfo]", which differs from
                ' the bare keys the tear-off uses.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim joinCond As JoinCondition

            ' Lookup by the built name, so asking again for the same column and alias returns
            ' the first condition.
            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                ' Found by the built key, so a second call that passes another Operand still
                ' returns the first condition with its original operand.
                joinCond = _joinparameter.JoinConditions(ColumnName)
            Else
                ' This condition gets no table name, unlike the tear-off ones. Any
                ' qualification comes only from the alias text in ColumnName.
                joinCond = New JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                ' Added to the shared JoinParameter, so the condition is visible through every
                ' JoinClause built for this alias.
                _joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. Since JoinsProxy builds a new JoinClause on each
        ''' lookup, this cache lasts only as long as the caller keeps that instance. The shared
        ''' dictionary still prevents duplicates. The same applies to every cached property
        ''' below.
        ''' </summary>
        Public ReadOnly Property Num_hicfo() As JoinCondition
            Get
                ' Only the first read reaches the tear-off. If another JoinClause for the same
                ' alias runs ClearJoinConditions, the shared dictionary is emptied, but this
                ' instance's field still holds the old condition.
                If _Num_hicfo_J Is Nothing Then
                    _Num_hicfo_J = TearOff.Num_hicfo
                End If
                Return _Num_hicfo_J
            End Get
        End Property
        Public ReadOnly Property EmpresaOrc_hicfo() As JoinCondition
            Get
                If _EmpresaOrc_hicfo_J Is Nothing Then
                    _EmpresaOrc_hicfo_J = TearOff.EmpresaOrc_hicfo
                End If
                Return _EmpresaOrc_hicfo_J
            End Get
        End Property
        Public ReadOnly Property ObraOrc_hicfo() As JoinCondition
            Get
                If _ObraOrc_hicfo_J Is Nothing Then
                    _ObraOrc_hicfo_J = TearOff.ObraOrc_hicfo
                End If
                Return _ObraOrc_hicfo_J
            End Get
        End Property
        Public ReadOnly Property CodOrc_hicfo() As JoinCondition
            Get
                If _CodOrc_hicfo_J Is Nothing Then
                    _CodOrc_hicfo_J = TearOff.CodOrc_hicfo
                End If
                Return _CodOrc_hicfo_J
            End Get
        End Property
        Public ReadOnly Property CodInsCompra_hicfo() As JoinCondition
            Get
                If _CodInsCompra_hicfo_J Is Nothing Then
                    _CodInsCompra_hicfo_J = TearOff.CodInsCompra_hicfo
                End If
                Return _CodInsCompra_hicfo_J
            End Get
        End Property
        Public ReadOnly Property CodInsOrcado_hicfo() As JoinCondition
            Get
                If _CodInsOrcado_hicfo_J Is Nothing Then
                    _CodInsOrcado_hicfo_J = TearOff.CodInsOrcado_hicfo
                End If
                Return _CodInsOrcado_hicfo_J
            End Get
        End Property
        Public ReadOnly Property CategoriaCompra_hicfo() As JoinCondition
            Get
                If _CategoriaCompra_hicfo_J Is Nothing Then
                    _CategoriaCompra_hicfo_J = TearOff.CategoriaCompra_hicfo
                End If
                Return _CategoriaCompra_hicfo_J
            End Get
        End Property
        Public ReadOnly Property CategoriaOrcada_hicfo() As JoinCondition
            Get
                If _CategoriaOrcada_hicfo_J Is Nothing Then
                    _CategoriaOrcada_hicfo_J = TearOff.CategoriaOrcada_hicfo
                End If
                Return _CategoriaOrcada_hicfo_J
            End Get
        End Property
        Public ReadOnly Property TipoControle_hicfo() As JoinCondition
            Get
                If _TipoControle_hicfo_J Is Nothing Then
                    _TipoControle_hicfo_J = TearOff.TipoControle_hicfo
                End If
                Return _TipoControle_hicfo_J
            End Get
        End Property
        Public ReadOnly Property Quantidade_hicfo() As JoinCondition
            Get
                If _Quantidade_hicfo_J Is Nothing Then
                    _Quantidade_hicfo_J = TearOff.Quantidade_hicfo
                End If
                Return _Quantidade_hicfo_J
            End Get
        End Property
        Public ReadOnly Property QuantidadeVinculada_hicfo() As JoinCondition
            Get
                If _QuantidadeVinculada_hicfo_J Is Nothing Then
                    _QuantidadeVinculada_hicfo_J = TearOff.QuantidadeVinculada_hicfo
                End If
                Return _QuantidadeVinculada_hicfo_J
            End Get
        End Property
        Public ReadOnly Property QuantidadeEmPedido_hicfo() As JoinCondition
            Get
                If _QuantidadeEmPedido_hicfo_J Is Nothing Then
                    _QuantidadeEmPedido_hicfo_J = TearOff.QuantidadeEmPedido_hicfo
                End If
                Return _QuantidadeEmPedido_hicfo_J
            End Get
        End Property
        Public ReadOnly Property QuantidadeCompras_hicfo() As JoinCondition
            Get
                If _QuantidadeCompras_hicfo_J Is Nothing Then
                    _QuantidadeCompras_hicfo_J = TearOff.QuantidadeCompras_hicfo
                End If
                Return _QuantidadeCompras_hicfo_J
            End Get
        End Property
        Public ReadOnly Property QuantidadeEmContrato_hicfo() As JoinCondition
            Get
                If _QuantidadeEmContrato_hicfo_J Is Nothing Then
                    _QuantidadeEmContrato_hicfo_J = TearOff.QuantidadeEmContrato_hicfo
                End If
                Return _QuantidadeEmContrato_hicfo_J
            End Get
        End Property
        Public ReadOnly Property Motivo_hicfo() As JoinCondition
            Get
                If _Motivo_hicfo_J Is Nothing Then
                    _Motivo_hicfo_J = TearOff.Motivo_hicfo
                End If
                Return _Motivo_hicfo_J
            End Get
        End Property
        Public ReadOnly Property Usuario_hicfo() As JoinCondition
            Get
                If _Usuario_hicfo_J Is Nothing Then
                    _Usuario_hicfo_J = TearOff.Usuario_hicfo
                End If
                Return _Usuario_hicfo_J
            End Get
        End Property
        Public ReadOnly Property Data_hicfo() As JoinCondition
            Get
                If _Data_hicfo_J Is Nothing Then
                    _Data_hicfo_J = TearOff.Data_hicfo
                End If
                Return _Data_hicfo_J
            End Get
        End Property
        Public ReadOnly Property NumeroControle_hicfo() As JoinCondition
            Get
                If _NumeroControle_hicfo_J Is Nothing Then
                    _NumeroControle_hicfo_J = TearOff.NumeroControle_hicfo
                End If
                Return _NumeroControle_hicfo_J
            End Get
        End Property
        Public ReadOnly Property CodUnOrcada_hicfo() As JoinCondition
            Get
                If _CodUnOrcada_hicfo_J Is Nothing Then
                    ' This is the last cached property. A new column needs a tear-off property, a
                    ' cached property, a field and a reset line in ClearJoinConditions, all under
                    ' the same name.
                    _CodUnOrcada_hicfo_J = TearOff.CodUnOrcada_hicfo
                End If
                Return _CodUnOrcada_hicfo_J
            End Get
        End Property


        ''' <summary>
        ''' One cache field per column. All start as Nothing and are reset together by
        ''' ClearJoinConditions, and each must pair with a cached property above.
        ''' </summary>
        Private _Num_hicfo_J As JoinCondition = Nothing
        Private _EmpresaOrc_hicfo_J As JoinCondition = Nothing
        Private _ObraOrc_hicfo_J As JoinCondition = Nothing
        Private _CodOrc_hicfo_J As JoinCondition = Nothing
        Private _CodInsCompra_hicfo_J As JoinCondition = Nothing
        Private _CodInsOrcado_hicfo_J As JoinCondition = Nothing
        Private _CategoriaCompra_hicfo_J As JoinCondition = Nothing
        Private _CategoriaOrcada_hicfo_J As JoinCondition = Nothing
        Private _TipoControle_hicfo_J As JoinCondition = Nothing
        Private _Quantidade_hicfo_J As JoinCondition = Nothing
        Private _QuantidadeVinculada_hicfo_J As JoinCondition = Nothing
        Private _QuantidadeEmPedido_hicfo_J As JoinCondition = Nothing
        Private _QuantidadeCompras_hicfo_J As JoinCondition = Nothing
        Private _QuantidadeEmContrato_hicfo_J As JoinCondition = Nothing
        Private _Motivo_hicfo_J As JoinCondition = Nothing
        Private _Usuario_hicfo_J As JoinCondition = Nothing
        Private _Data_hicfo_J As JoinCondition = Nothing
        Private _NumeroControle_hicfo_J As JoinCondition = Nothing
        Private _CodUnOrcada_hicfo_J As JoinCondition = Nothing
        ''' <summary>
        ''' The JoinParameter handed in at construction, usually by JoinsProxy. It is shared with
        ''' the tear-off and never replaced.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' List of the joins registered on the query, indexed by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Default property, so Joins("alias") gives the clause for that alias.
        ''' </summary>
        Default Public ReadOnly Property [Alias](ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and Item both use the alias text passed here, so the lookup must use
                ' the alias under which the join was registered.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each lookup wraps the stored JoinParameter in a new JoinClause.
                    ' Conditions still land in the one JoinParameter held by the list.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                ' An unknown alias returns Nothing rather than raising, so callers must check
                ' the result before using it.
                Return Nothing
            End Get
        End Property

    End Class
#End Region

End Class
