' Maps the FixaFunc table onto a row-cursor entity built on SqlClientEntity. Typed and string
' properties read and write the columns of the current row. The Where, Aggregate and Joins members
' add conditions to the base Query object, and the command overrides supply the ADO insert, update
' and delete commands. The nested Parameters class is the one place that defines each column's
' parameter name, type and size, and the commands, the primary-key load and every query helper
' take their parameters from it. The FixaFuncInfo members (AddNew, Insert, Alter, Delete,
' GetInfoData) move one row between the cursor and an info object, keyed by the pair
' CodProvDesc_FF and NumCapRH_FF.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

#Region " FixaFunc "

''' <summary>
''' Abstract entity for the FixaFunc table. The column properties act on the row the base cursor
''' currently points at. That row is set by a load, by Item, by AddNew or by FindByPrimaryKey, so
''' the order of those calls decides which row a property reads or writes.
''' </summary>
Public MustInherit Class _FixaFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Where Clause "
    ''' <summary>
    ''' Builds equality filters on this table's columns and adds them to the owning entity's Query.
    ''' Each column has two routes. The property on this class returns one cached WhereParameter per
    ''' column, so reading Where.Qtde_FF twice adds a single condition. TearOff.Qtde_FF adds a new
    ''' condition on every read, which is the route for putting two conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' The entity given here is the owner whose Query and QuerySource receive every condition.
        ''' The outer Where property passes the _FixaFunc instance itself.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept, so every TearOff read on this clause goes through
        ''' one TearOffWhereParameter. That object holds no column state, only its link back to this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Creates a new WhereParameter on each property read and adds it to the query straight
        ''' away, with no cache and no check for an existing condition on the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the clause only to reach its private _entity. A nested class may read private
            ''' fields of its enclosing class, and that is how each property below gets to Query and
            ''' QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Builds an Equal condition from the column name and the matching Parameters
                    ' entry, adds it under QuerySource ("FixaFunc"), and returns that same object.
                    ' Each read calls AddWhereParemeter once, so three reads of this property mean
                    ' three calls and three conditions.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_FF, Parameters.NumCapRH_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodProvDesc_FF, Parameters.CodProvDesc_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtde_FF, Parameters.Qtde_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_FF, Parameters.Valor_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_FF, Parameters.UsrAlt_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_FF, Parameters.DataAlt_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_FF, Parameters.Anexos_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeReal_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.QtdeReal_FF, Parameters.QtdeReal_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametroQtde_FF() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ParametroQtde_FF, Parameters.ParametroQtde_FF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning clause. It is set once in the constructor and never
            ''' replaced.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the cached condition for this column. It is created through TearOff only on the
        ''' first read, or on the first read after WhereClauseReset, so this route yields one
        ''' condition per column however often it is read.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._NumCapRH_FF_W Is Nothing Then
                    Me._NumCapRH_FF_W = TearOff.NumCapRH_FF
                End If
                Return Me._NumCapRH_FF_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._CodProvDesc_FF_W Is Nothing Then
                    Me._CodProvDesc_FF_W = TearOff.CodProvDesc_FF
                End If
                Return Me._CodProvDesc_FF_W
            End Get
        End Property

        Public ReadOnly Property Qtde_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Qtde_FF_W Is Nothing Then
                    Me._Qtde_FF_W = TearOff.Qtde_FF
                End If
                Return Me._Qtde_FF_W
            End Get
        End Property

        Public ReadOnly Property Valor_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Valor_FF_W Is Nothing Then
                    Me._Valor_FF_W = TearOff.Valor_FF
                End If
                Return Me._Valor_FF_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._UsrAlt_FF_W Is Nothing Then
                    Me._UsrAlt_FF_W = TearOff.UsrAlt_FF
                End If
                Return Me._UsrAlt_FF_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._DataAlt_FF_W Is Nothing Then
                    Me._DataAlt_FF_W = TearOff.DataAlt_FF
                End If
                Return Me._DataAlt_FF_W
            End Get
        End Property

        Public ReadOnly Property Anexos_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Anexos_FF_W Is Nothing Then
                    Me._Anexos_FF_W = TearOff.Anexos_FF
                End If
                Return Me._Anexos_FF_W
            End Get
        End Property

        Public ReadOnly Property QtdeReal_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._QtdeReal_FF_W Is Nothing Then
                    Me._QtdeReal_FF_W = TearOff.QtdeReal_FF
                End If
                Return Me._QtdeReal_FF_W
            End Get
        End Property

        Public ReadOnly Property ParametroQtde_FF() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._ParametroQtde_FF_W Is Nothing Then
                    Me._ParametroQtde_FF_W = TearOff.ParametroQtde_FF
                End If
                Return Me._ParametroQtde_FF_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both sides of the filter state: the per-column cache here and the conditions
        ''' already registered on Query. Dropping only the cache would leave the old conditions in
        ''' the query. Flushing only the query would let the next property read return a cached
        ''' condition the query no longer holds. FlushWhereParameters is also the only call here
        ''' that reaches conditions added through TearOff, because those are never cached in this
        ''' class.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumCapRH_FF_W = Nothing
            Me._CodProvDesc_FF_W = Nothing
            Me._Qtde_FF_W = Nothing
            Me._Valor_FF_W = Nothing
            Me._UsrAlt_FF_W = Nothing
            Me._DataAlt_FF_W = Nothing
            Me._Anexos_FF_W = Nothing
            Me._QtdeReal_FF_W = Nothing
            Me._ParametroQtde_FF_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Each slot is Nothing until its property is first read, and
        ''' again after WhereClauseReset.
        ''' </summary>
        Private _NumCapRH_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodProvDesc_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Qtde_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Valor_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Anexos_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeReal_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ParametroQtde_FF_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The owner whose Query receives the conditions; only the constructor sets it.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Lazily created tear-off shared by all TearOff reads; WhereClauseReset does not clear it,
        ''' and it carries no state that would need clearing.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Created on first read and kept for the life of the entity. Cached conditions therefore
    ''' persist across reads of Where until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Follows the same two-route pattern as WhereClause, but for aggregate parameters. These go to
    ''' Query.AddAggregateParameter, which takes no QuerySource. The cached property gives one
    ''' AggregateParameter per column, while TearOff adds a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause and reused; it only links back to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Builds an AggregateParameter from the column name and its Parameters entry
                    ' and adds it to the query. It makes no check for an earlier aggregate on the
                    ' same column, so repeated TearOff reads add repeated entries.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_FF, Parameters.NumCapRH_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodProvDesc_FF, Parameters.CodProvDesc_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtde_FF, Parameters.Qtde_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_FF, Parameters.Valor_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_FF, Parameters.UsrAlt_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_FF, Parameters.DataAlt_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_FF, Parameters.Anexos_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeReal_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.QtdeReal_FF, Parameters.QtdeReal_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametroQtde_FF() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ParametroQtde_FF, Parameters.ParametroQtde_FF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the cached aggregate for this column, adding it through TearOff only when the
        ''' slot is Nothing, so repeated reads add one entry.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._NumCapRH_FF_W Is Nothing Then
                    Me._NumCapRH_FF_W = TearOff.NumCapRH_FF
                End If
                Return Me._NumCapRH_FF_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CodProvDesc_FF_W Is Nothing Then
                    Me._CodProvDesc_FF_W = TearOff.CodProvDesc_FF
                End If
                Return Me._CodProvDesc_FF_W
            End Get
        End Property

        Public ReadOnly Property Qtde_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Qtde_FF_W Is Nothing Then
                    Me._Qtde_FF_W = TearOff.Qtde_FF
                End If
                Return Me._Qtde_FF_W
            End Get
        End Property

        Public ReadOnly Property Valor_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Valor_FF_W Is Nothing Then
                    Me._Valor_FF_W = TearOff.Valor_FF
                End If
                Return Me._Valor_FF_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._UsrAlt_FF_W Is Nothing Then
                    Me._UsrAlt_FF_W = TearOff.UsrAlt_FF
                End If
                Return Me._UsrAlt_FF_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataAlt_FF_W Is Nothing Then
                    Me._DataAlt_FF_W = TearOff.DataAlt_FF
                End If
                Return Me._DataAlt_FF_W
            End Get
        End Property

        Public ReadOnly Property Anexos_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Anexos_FF_W Is Nothing Then
                    Me._Anexos_FF_W = TearOff.Anexos_FF
                End If
                Return Me._Anexos_FF_W
            End Get
        End Property

        Public ReadOnly Property QtdeReal_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._QtdeReal_FF_W Is Nothing Then
                    Me._QtdeReal_FF_W = TearOff.QtdeReal_FF
                End If
                Return Me._QtdeReal_FF_W
            End Get
        End Property

        Public ReadOnly Property ParametroQtde_FF() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._ParametroQtde_FF_W Is Nothing Then
                    Me._ParametroQtde_FF_W = TearOff.ParametroQtde_FF
                End If
                Return Me._ParametroQtde_FF_W
            End Get
        End Property

        ''' <summary>
        ''' Mirrors WhereClauseReset for aggregates. It empties the cache slots and calls
        ''' FlushAggregateParameters, and leaves any where conditions on the query untouched.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumCapRH_FF_W = Nothing
            Me._CodProvDesc_FF_W = Nothing
            Me._Qtde_FF_W = Nothing
            Me._Valor_FF_W = Nothing
            Me._UsrAlt_FF_W = Nothing
            Me._DataAlt_FF_W = Nothing
            Me._Anexos_FF_W = Nothing
            Me._QtdeReal_FF_W = Nothing
            Me._ParametroQtde_FF_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache slots for aggregates, kept apart from the where caches; resetting one
        ''' clause never clears the other.
        ''' </summary>
        Private _NumCapRH_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodProvDesc_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Qtde_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Valor_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Anexos_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _QtdeReal_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ParametroQtde_FF_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

    ''' <summary>
    ''' Created lazily and kept, so cached aggregates survive between reads until
    ''' AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list itself, so the column order and the
    ''' placeholder order cannot drift apart. Each parameter adds its name, with "@" removed and
    ''' wrapped in brackets, plus one "?". With the nine parameters from CreateParameters, the text
    ''' becomes INSERT INTO [FixaFunc] ([NumCapRH_FF],[CodProvDesc_FF],...,[ParametroQtde_FF])
    ''' VALUES (?,?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fieldNamesBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim parameterNamesBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because the column list is read back
        ' from cmd.Parameters.
        Me.CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            fieldNamesBuilder.Append("[")
            ' Replace removes every "@" in the name, which leaves the bare column name for these
            ' names since each has "@" only as its prefix.
            fieldNamesBuilder.Append(param.Name.Replace("@", ""))
            fieldNamesBuilder.Append("],")
            parameterNamesBuilder.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma the loop leaves in each builder. The
        ' builders are not empty here because CreateParameters appends nine parameters before the
        ' loop.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldNamesBuilder.ToString(0, fieldNamesBuilder.Length - 1), parameterNamesBuilder.ToString(0, parameterNamesBuilder.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters in the same order as the insert. The UPDATE text itself comes
    ''' from GetSQLUpdate in the base class, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters, NumCapRH_FF then CodProvDesc_FF. The command text
    ''' starts with whatever CriaDeclaracaoParametros produces for them, followed by DELETE FROM
    ''' [FixaFunc] WHERE and the predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim fields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumCapRH_FF)
        cmd.Parameters.Append(Parameters.CodProvDesc_FF)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Appended with += so the declaration text stays in front of the DELETE statement.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order for insert and update. The order of these appends becomes the order
    ''' of both the column list and the ? placeholders. Adding a column therefore means one line
    ''' here and one entry in Parameters, with the parameter name equal to the column name after
    ''' "@".
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumCapRH_FF)
        cmd.Parameters.Append(Parameters.CodProvDesc_FF)
        cmd.Parameters.Append(Parameters.Qtde_FF)
        cmd.Parameters.Append(Parameters.Valor_FF)
        cmd.Parameters.Append(Parameters.UsrAlt_FF)
        cmd.Parameters.Append(Parameters.DataAlt_FF)
        cmd.Parameters.Append(Parameters.Anexos_FF)
        cmd.Parameters.Append(Parameters.QtdeReal_FF)
        cmd.Parameters.Append(Parameters.ParametroQtde_FF)
    End Sub

    ''' <summary>
    ''' Names the key columns in the order CodProvDesc_FF, NumCapRH_FF. LoadByPrimaryKey,
    ''' GetDeleteCommand and Delete all supply parameters or values for exactly these two columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodProvDesc_FF", "NumCapRH_FF"}
    End Function

    ''' <summary>
    ''' Positions the cursor by stepping forward from the first row. An index of zero or less
    ''' lands on the first row. With five rows, index 2 takes two MoveNext calls and lands on
    ''' the third row. An index at or past RowCount takes RowCount - 1 steps, which leaves
    ''' the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount zero, any index of zero or more takes this branch. The loop then runs from
        ' 0 to -2, which makes no steps, so the cursor is only rewound.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub


    ''' <summary>
    ''' Reads and writes the column as Int32 through the typed accessors of the base class. GetField
    ''' receives this column's slot in _myFields together with its name. Because the property is
    ''' Overridable and the s_ setter and AddNew both assign through Me, an override here also sees
    ''' those writes.
    ''' </summary>
    Public Overridable Property NumCapRH_FF() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(_myFields.NumCapRH_FF, "NumCapRH_FF"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(_myFields.NumCapRH_FF, "NumCapRH_FF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 holds -32768 to 32767, the same range as the SmallInt type given to its parameter.
    ''' NumCapRH_FF is Int32 to match Int.
    ''' </summary>
    Public Overridable Property CodProvDesc_FF() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(_myFields.CodProvDesc_FF, "CodProvDesc_FF"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(_myFields.CodProvDesc_FF, "CodProvDesc_FF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses adDouble. Qtde_FF, Valor_FF and QtdeReal_FF all follow
    ''' this same Double pattern.
    ''' </summary>
    Public Overridable Property Qtde_FF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(_myFields.Qtde_FF, "Qtde_FF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(_myFields.Qtde_FF, "Qtde_FF"), Value)
        End Set
    End Property

    Public Overridable Property Valor_FF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(_myFields.Valor_FF, "Valor_FF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(_myFields.Valor_FF, "Valor_FF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column; its parameter is VarChar with size 8, taken from Parameters.UsrAlt_FF.
    ''' </summary>
    Public Overridable Property UsrAlt_FF() As String
        Get
            Return MyBase.GetString(MyBase.GetField(_myFields.UsrAlt_FF, "UsrAlt_FF"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_myFields.UsrAlt_FF, "UsrAlt_FF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column stored through SetDateTime; its parameter is the DateTime type with size 0.
    ''' </summary>
    Public Overridable Property DataAlt_FF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(_myFields.DataAlt_FF, "DataAlt_FF"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(_myFields.DataAlt_FF, "DataAlt_FF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255, matching the TinyInt type of its parameter. ParametroQtde_FF uses the
    ''' same Byte pattern.
    ''' </summary>
    Public Overridable Property Anexos_FF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(_myFields.Anexos_FF, "Anexos_FF"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_myFields.Anexos_FF, "Anexos_FF"), Value)
        End Set
    End Property

    Public Overridable Property QtdeReal_FF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(_myFields.QtdeReal_FF, "QtdeReal_FF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(_myFields.QtdeReal_FF, "QtdeReal_FF"), Value)
        End Set
    End Property

    Public Overridable Property ParametroQtde_FF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(_myFields.ParametroQtde_FF, "ParametroQtde_FF"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_myFields.ParametroQtde_FF, "ParametroQtde_FF"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
    ''' makes the column null. VB's = treats Nothing as equal to an empty string, so assigning
    ''' Nothing also sets the column null. Any other text is converted by SetIntegerAsString and
    ''' stored through the Overridable NumCapRH_FF setter.
    ''' </summary>
    Public Overridable Property s_NumCapRH_FF() As String
        Get
            ' The null test comes first, so a null column returns String.Empty without going
            ' through GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.NumCapRH_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(_myFields.NumCapRH_FF, "NumCapRH_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_FF")
            Else
                Me.NumCapRH_FF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same null rule applies to this key column. Assigning String.Empty leaves the current
    ''' row's key null, while AddNew, LoadByPrimaryKey and Delete always pass a concrete Int16.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodProvDesc_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(_myFields.CodProvDesc_FF, "CodProvDesc_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodProvDesc_FF")
            Else
                Me.CodProvDesc_FF = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(_myFields.Qtde_FF, "Qtde_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Qtde_FF")
            Else
                Me.Qtde_FF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(_myFields.Valor_FF, "Valor_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Valor_FF")
            Else
                Me.Valor_FF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a string column the two directions still go through GetStringAsString and
    ''' SetStringAsString. An empty string can never be stored as a value: it always turns into a
    ''' null column.
    ''' </summary>
    Public Overridable Property s_UsrAlt_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_myFields.UsrAlt_FF, "UsrAlt_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_FF")
            Else
                Me.UsrAlt_FF = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date text returned is whatever GetDateTimeAsString produces. Text assigned here is
    ''' converted by SetDateTimeAsString before the typed DataAlt_FF setter stores it.
    ''' </summary>
    Public Overridable Property s_DataAlt_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_myFields.DataAlt_FF, "DataAlt_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_FF")
            Else
                Me.DataAlt_FF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_myFields.Anexos_FF, "Anexos_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_FF")
            Else
                Me.Anexos_FF = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeReal_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeReal_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(_myFields.QtdeReal_FF, "QtdeReal_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeReal_FF")
            Else
                Me.QtdeReal_FF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParametroQtde_FF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ParametroQtde_FF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_myFields.ParametroQtde_FF, "ParametroQtde_FF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ParametroQtde_FF")
            Else
                Me.ParametroQtde_FF = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#Region " Parameters "
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of caching a result, so each
    ''' command or query gets its parameter from a separate call. The "@" prefix is part of the
    ''' name. GetInsertCommand and JoinClause.AddJoinCondition strip it to get the column name, so
    ''' the text after "@" has to equal the name in ColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumCapRH_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_FF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodProvDesc_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_FF", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_FF() As UAUADODB.Parameter
            Get
                ' The three Double columns pass the ADO adDouble type with 18 and 6 as two
                ' trailing arguments. Every other column passes a SqlDbType and a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_FF", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_FF", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_FF() As UAUADODB.Parameter
            Get
                ' Only UsrAlt_FF passes a non-zero size (8); the other SqlDbType columns pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_FF", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_FF", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_FF", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeReal_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeReal_FF", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ParametroQtde_FF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParametroQtde_FF", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column names used as keys for null checks and for where, aggregate and join conditions. Each
    ''' equals the matching parameter name without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames
        Public Const NumCapRH_FF As String = "NumCapRH_FF"
        Public Const CodProvDesc_FF As String = "CodProvDesc_FF"
        Public Const Qtde_FF As String = "Qtde_FF"
        Public Const Valor_FF As String = "Valor_FF"
        Public Const UsrAlt_FF As String = "UsrAlt_FF"
        Public Const DataAlt_FF As String = "DataAlt_FF"
        Public Const Anexos_FF As String = "Anexos_FF"
        Public Const QtdeReal_FF As String = "QtdeReal_FF"
        Public Const ParametroQtde_FF As String = "ParametroQtde_FF"

    End Class
#End Region

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Exposes the same names to COM clients as instance properties. ColumnNames is marked not
    ''' visible to COM, and its constants are not reachable through a COM class interface.
    ''' </summary>
    <ComClass()> _
    Public Class FixaFuncColumnNames

        Public ReadOnly Property NumCapRH_FF() As String
            Get
                Return ColumnNames.NumCapRH_FF
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_FF() As String
            Get
                Return ColumnNames.CodProvDesc_FF
            End Get
        End Property

        Public ReadOnly Property Qtde_FF() As String
            Get
                Return ColumnNames.Qtde_FF
            End Get
        End Property

        Public ReadOnly Property Valor_FF() As String
            Get
                Return ColumnNames.Valor_FF
            End Get
        End Property

        Public ReadOnly Property UsrAlt_FF() As String
            Get
                Return ColumnNames.UsrAlt_FF
            End Get
        End Property

        Public ReadOnly Property DataAlt_FF() As String
            Get
                Return ColumnNames.DataAlt_FF
            End Get
        End Property

        Public ReadOnly Property Anexos_FF() As String
            Get
                Return ColumnNames.Anexos_FF
            End Get
        End Property

        Public ReadOnly Property QtdeReal_FF() As String
            Get
                Return ColumnNames.QtdeReal_FF
            End Get
        End Property

        Public ReadOnly Property ParametroQtde_FF() As String
            Get
                Return ColumnNames.ParametroQtde_FF
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Per-instance holder with one UAUADODB.Field slot per column. Each typed property passes its
    ''' slot to GetField together with the column name, and every slot starts as Nothing.
    ''' </summary>
    Private _myFields As New MyFields

    ''' <summary>
    ''' Every statement and condition built in this class reads the table name from QuerySource. A
    ''' derived constructor that assigns QuerySource again after this one runs would change the
    ''' target of all of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "FixaFunc"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class. The FixaFuncInfo overload below calls the base
    ''' method only when no row with the same key is found.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row of the table. The statement has no parameters, so the ListDictionary passed
    ''' is Nothing, and the method returns whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, _
            parametros)
    End Function

    ''' <summary>
    ''' Builds the statement in three parts. First comes a parameter declaration generated from the
    ''' two key parameters and their values. Then comes SELECT * FROM [FixaFunc] WHERE, and last the
    ''' key predicate from GetWherePrimaryKey. The ListDictionary maps each Parameters entry to its
    ''' value, adding NumCapRH_FF first even though the method takes CodProvDesc_FF first, and goes
    ''' to LoadFromSql with the text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_FF As Int16, ByVal NumCapRH_FF As Int32) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        ' This local string shadows the class field _whereClause, so the Where object is neither
        ' read nor changed here. The local is still empty when it is added at the SELECT line, and
        ' it only gets the key predicate afterwards.
        Dim _whereClause As String = ""

        parametros.Add(_FixaFunc.Parameters.NumCapRH_FF, NumCapRH_FF)
        parametros.Add(_FixaFunc.Parameters.CodProvDesc_FF, CodProvDesc_FF)

        Dim sqlDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        sqlDeclaracaoParametros += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _whereClause


        _whereClause += MyBase.GetWherePrimaryKey()

        ' The SELECT already ends with "WHERE ", so concatenating the predicate completes the
        ' statement. With declaration D and predicate P, the text is D + "SELECT * FROM [FixaFunc]
        ' WHERE " + P.
        Return MyBase.LoadFromSql(sqlDeclaracaoParametros + _whereClause, parametros)

    End Function

    ''' <summary>
    ''' Returns one FixaFuncColumnNames per entity, created on the first call and held in tf
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As FixaFuncColumnNames

        If IsNothing(tf) Then
            tf = New FixaFuncColumnNames
        End If

        Return tf

    End Function

    Private tf As FixaFuncColumnNames

    ''' <summary>
    ''' Plain slots with no logic; only the typed column properties read them, passing each one
    ''' along to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_FF As UAUADODB.Field
        Public Property CodProvDesc_FF As UAUADODB.Field
        Public Property Qtde_FF As UAUADODB.Field
        Public Property Valor_FF As UAUADODB.Field
        Public Property UsrAlt_FF As UAUADODB.Field
        Public Property DataAlt_FF As UAUADODB.Field
        Public Property Anexos_FF As UAUADODB.Field
        Public Property QtdeReal_FF As UAUADODB.Field
        Public Property ParametroQtde_FF As UAUADODB.Field
    End Class

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list and builds join conditions on this
    ''' table's columns. Unlike the where tear-off, the join tear-off looks in JoinConditions by
    ''' column name before it creates a condition, so a second read of the same column through
    ''' TearOff returns the one already found there.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter directly rather than the JoinClause, so the tear-off
            ''' works on the shared JoinConditions collection.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Looks up by the plain column name first. Only a missing entry leads to a new
                    ' condition, which is then added to the JoinParameter.
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCapRH_FF)
                    Else
                        ' New conditions compare with Equal and carry "FixaFunc" as the last
                        ' argument. The other arguments ("", False, Nothing) are passed the same
                        ' way for every column.
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCapRH_FF, Parameters.NumCapRH_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodProvDesc_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodProvDesc_FF, Parameters.CodProvDesc_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Qtde_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Qtde_FF, Parameters.Qtde_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Valor_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Valor_FF, Parameters.Valor_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_FF, Parameters.UsrAlt_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_FF, Parameters.DataAlt_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Anexos_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_FF, Parameters.Anexos_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeReal_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeReal_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.QtdeReal_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.QtdeReal_FF, Parameters.QtdeReal_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametroQtde_FF() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParametroQtde_FF)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ParametroQtde_FF)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ParametroQtde_FF, Parameters.ParametroQtde_FF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FixaFunc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Keeps the JoinParameter and later hands that same object to the tear-off, so the wrapper
        ''' and the tear-off act on one condition collection.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use from the stored JoinParameter and then reused for the life of this
        ''' wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached per wrapper only. JoinsProxy creates a new JoinClause on every lookup, so this
        ''' cache saves work within one wrapper. The lookup in TearOff by column name is the only
        ''' step that can return a condition added through an earlier wrapper.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumCapRH_FF_J Is Nothing Then
                    Me._NumCapRH_FF_J = TearOff.NumCapRH_FF
                End If
                Return Me._NumCapRH_FF_J
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodProvDesc_FF_J Is Nothing Then
                    Me._CodProvDesc_FF_J = TearOff.CodProvDesc_FF
                End If
                Return Me._CodProvDesc_FF_J
            End Get
        End Property

        Public ReadOnly Property Qtde_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Qtde_FF_J Is Nothing Then
                    Me._Qtde_FF_J = TearOff.Qtde_FF
                End If
                Return Me._Qtde_FF_J
            End Get
        End Property

        Public ReadOnly Property Valor_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Valor_FF_J Is Nothing Then
                    Me._Valor_FF_J = TearOff.Valor_FF
                End If
                Return Me._Valor_FF_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrAlt_FF_J Is Nothing Then
                    Me._UsrAlt_FF_J = TearOff.UsrAlt_FF
                End If
                Return Me._UsrAlt_FF_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataAlt_FF_J Is Nothing Then
                    Me._DataAlt_FF_J = TearOff.DataAlt_FF
                End If
                Return Me._DataAlt_FF_J
            End Get
        End Property

        Public ReadOnly Property Anexos_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Anexos_FF_J Is Nothing Then
                    Me._Anexos_FF_J = TearOff.Anexos_FF
                End If
                Return Me._Anexos_FF_J
            End Get
        End Property

        Public ReadOnly Property QtdeReal_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._QtdeReal_FF_J Is Nothing Then
                    Me._QtdeReal_FF_J = TearOff.QtdeReal_FF
                End If
                Return Me._QtdeReal_FF_J
            End Get
        End Property

        Public ReadOnly Property ParametroQtde_FF() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ParametroQtde_FF_J Is Nothing Then
                    Me._ParametroQtde_FF_J = TearOff.ParametroQtde_FF
                End If
                Return Me._ParametroQtde_FF_J
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to the JoinParameter unchanged; no alias or brackets are added
        ''' here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared JoinConditions collection first and then this wrapper's cache. Other
        ''' JoinClause wrappers over the same JoinParameter keep their own cached references.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_FF_J = Nothing
            Me._CodProvDesc_FF_J = Nothing
            Me._Qtde_FF_J = Nothing
            Me._Valor_FF_J = Nothing
            Me._UsrAlt_FF_J = Nothing
            Me._DataAlt_FF_J = Nothing
            Me._Anexos_FF_J = Nothing
            Me._QtdeReal_FF_J = Nothing
            Me._ParametroQtde_FF_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim FromJoinColumnName As String

            If FromJoinClause Is Nothing Then
                FromJoinColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reads the private _joinparameter of the other wrapper, which is allowed because
                ' both objects are JoinClause instances.
                FromJoinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As Talledex.UAU.DAL.JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(FromJoinColumnName) Then
                join = Me._joinparameter.JoinConditions(FromJoinColumnName)
            Else
                ' The last argument is Nothing here, where the tear-off passes "FixaFunc"; the
                ' qualified name built above already carries the alias when one is given.
                join = New Talledex.UAU.DAL.JoinCondition(FromJoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        Private _NumCapRH_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodProvDesc_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Qtde_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Valor_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _QtdeReal_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ParametroQtde_FF_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Join list with alias lookup; the Joins property registers it with the query as the one list
    ''' of joins.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy : Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check the result before using it.
        ''' For a known alias it wraps the stored JoinParameter in a new JoinClause on every access.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created once and registered with Query.SetJoins in the same step. The query and this
    ''' property therefore share the one JoinsProxy from the first read onward.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' Validation entry used by AddNew, Insert and Alter. It runs ValidaDadosNotNull, and the bare
    ''' Throw rethrows any exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFixaFuncInfo As FixaFuncInfo)
        Try
            Me.ValidaDadosNotNull(objFixaFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodProvDesc_FF As Int16, ByVal NumCapRH_FF As Int32)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objFixaFuncInfo As FixaFuncInfo)
        Dim erro As String = ""
        Try
            If erro <> "" Then
                Throw New ExceptionValoresInvalidos("", erro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the info object into the loaded rows as an insert-or-update. With no rows it adds
    ''' one. Otherwise it searches by key and adds a row only when the search ends at EOF, so an
    ''' existing row with the same CodProvDesc_FF and NumCapRH_FF is overwritten in place.
    ''' Validation runs before any row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFixaFuncInfo As FixaFuncInfo)

        Try
            Me.ValidaDados(objFixaFuncInfo)

            If MyBase.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' The search moves the cursor. If the search finds the key, the writes below land
                ' on the matching row rather than on the row that was current before the call.
                MyBase.FindByPrimaryKey(objFixaFuncInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' The key columns are copied without a null check. Every other column is either set
            ' null or copied, so a column that is null in the info object replaces any earlier
            ' value in a reused row.
            Me.NumCapRH_FF = objFixaFuncInfo.NumCapRH_FF

            Me.CodProvDesc_FF = objFixaFuncInfo.CodProvDesc_FF

            ' The null check uses the info object's own IsColumnNull and ColumnNames.
            ' SetColumnNull on this entity receives that same name, so both sides must name the
            ' column identically.
            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().Qtde_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().Qtde_FF)
            Else
                Me.Qtde_FF = objFixaFuncInfo.Qtde_FF
            End If

            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().Valor_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().Valor_FF)
            Else
                Me.Valor_FF = objFixaFuncInfo.Valor_FF
            End If

            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().UsrAlt_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().UsrAlt_FF)
            Else
                Me.UsrAlt_FF = objFixaFuncInfo.UsrAlt_FF
            End If

            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().DataAlt_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().DataAlt_FF)
            Else
                Me.DataAlt_FF = objFixaFuncInfo.DataAlt_FF
            End If

            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().Anexos_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().Anexos_FF)
            Else
                Me.Anexos_FF = objFixaFuncInfo.Anexos_FF
            End If

            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().QtdeReal_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().QtdeReal_FF)
            Else
                Me.QtdeReal_FF = objFixaFuncInfo.QtdeReal_FF
            End If

            If objFixaFuncInfo.IsColumnNull(objFixaFuncInfo.ColumnNames().ParametroQtde_FF) Then
                MyBase.SetColumnNull(objFixaFuncInfo.ColumnNames().ParametroQtde_FF)
            Else
                Me.ParametroQtde_FF = objFixaFuncInfo.ParametroQtde_FF
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an exception from ValidaDados stops the call before the base Insert
    ''' runs. Unlike AddNew, this method adds no row to the cursor itself.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objFixaFuncInfo As FixaFuncInfo)
        Try
            Me.ValidaDados(objFixaFuncInfo)
            MyBase.Insert(objFixaFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the same info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objFixaFuncInfo As FixaFuncInfo)
        Try

            Me.ValidaDados(objFixaFuncInfo)
            MyBase.Alter(objFixaFuncInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the two keys and forwards it to the other overload.
    ''' ValidaDELETE therefore runs twice for one call, once here and once there.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodProvDesc_FF As Int16, ByVal NumCapRH_FF As Int32)
        Try
            Me.ValidaDELETE(CodProvDesc_FF, NumCapRH_FF)

            Dim obj As FixaFuncInfo = New FixaFuncInfo
            obj.NumCapRH_FF = NumCapRH_FF
            obj.CodProvDesc_FF = CodProvDesc_FF

            Me.Delete(obj)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then keeps the loaded rows in step. When rows are loaded,
    ''' it saves position and filter, finds the local row by key, removes it, and restores position
    ''' and filter, so the caller's cursor is not left on the search result.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objFixaFuncInfo As FixaFuncInfo)

        Dim myTable As FixaFunc = New FixaFunc()

        Try
            Me.ValidaDELETE(objFixaFuncInfo.CodProvDesc_FF, objFixaFuncInfo.NumCapRH_FF)
            MyBase.Delete(objFixaFuncInfo)

            If MyBase.RowCount <> 0 Then

                MyBase.ArmazenarPosicaoEFiltro()
                ' The search object carries only the two key fields, copied from the argument.
                Dim obj As FixaFuncInfo = New FixaFuncInfo
                obj.NumCapRH_FF = objFixaFuncInfo.NumCapRH_FF
                obj.CodProvDesc_FF = objFixaFuncInfo.CodProvDesc_FF
                MyBase.FindByPrimaryKey(obj)

                ' If no local row matches, the view is left alone; the base delete above has run
                ' either way.
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the row that FindByPrimaryKey made
                    ' current is affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new FixaFuncInfo. The copied values are numbers, dates and
    ''' strings, so later moves of the cursor do not change the returned object.
    ''' </summary>
    Public Function GetInfoData() As FixaFuncInfo

        Dim obj As FixaFuncInfo = New FixaFuncInfo

        ' EOF or BOF means there is no current row. In that case the returned object has none
        ' of its fields set. Otherwise the current row is copied into it.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' The keys are copied without a null check. The remaining columns are set only when
            ' they are not null, so for a null column the returned object keeps whatever a new
            ' FixaFuncInfo starts with.
            obj.NumCapRH_FF = Me.NumCapRH_FF

            obj.CodProvDesc_FF = Me.CodProvDesc_FF

            If Not MyBase.IsColumnNull("Qtde_FF") Then
                obj.Qtde_FF = Me.Qtde_FF
            End If

            If Not MyBase.IsColumnNull("Valor_FF") Then
                obj.Valor_FF = Me.Valor_FF
            End If

            If Not MyBase.IsColumnNull("UsrAlt_FF") Then
                obj.UsrAlt_FF = Me.UsrAlt_FF
            End If

            If Not MyBase.IsColumnNull("DataAlt_FF") Then
                obj.DataAlt_FF = Me.DataAlt_FF
            End If

            If Not MyBase.IsColumnNull("Anexos_FF") Then
                obj.Anexos_FF = Me.Anexos_FF
            End If

            If Not MyBase.IsColumnNull("QtdeReal_FF") Then
                obj.QtdeReal_FF = Me.QtdeReal_FF
            End If

            If Not MyBase.IsColumnNull("ParametroQtde_FF") Then
                obj.ParametroQtde_FF = Me.ParametroQtde_FF
            End If

        End If

        Return obj

    End Function
End Class
#End Region
