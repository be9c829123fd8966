' Maps the PastasConsulta table to an in-memory recordset entity built on SqlClientEntity, with
' nine columns and a composite key of IntExt_pst, Num_pst and Tipo_pst. Rows are loaded through
' LoadAll or LoadByPrimaryKey. Typed and string-form properties then read and write the current
' row. The base class asks the Get*Command overrides for parameterized INSERT, UPDATE and DELETE
' text. The nested Where, Aggregate and Join clause classes add conditions to the entity's shared
' Query object as their properties are read. The PastasConsultaInfo-based methods validate an info
' object and copy it to or from the current row, or pass it to the base Insert, Alter and Delete.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Every SQL string built here uses QuerySource as the table name. Key lookups always need all
''' three key columns, because no single column identifies a row.
''' </summary>
Public MustInherit Class _PastasConsulta
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column for this entity instance. Each typed property passes its
    ''' slot to GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Public Sub New()
        ' This table name is used by LoadAll, LoadByPrimaryKey, the INSERT and DELETE builders,
        ' and every where parameter registered by WhereClause. Changing it here retargets all of
        ' them at once.
        Me.QuerySource = "PastasConsulta"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The Overloads AddNew(info) below calls MyBase.AddNew directly, so
    ''' logic added here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Runs an unparameterized SELECT of every row and column. The params list is Nothing because
    ''' the statement has no placeholders. The Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The signature takes the key in IntExt, Num, Tipo order, but the parameters are added below
    ''' in Num, Tipo, IntExt order. The column each value reaches depends on how the parameter names
    ''' match the text from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal IntExt_pst As Byte, ByVal Num_pst As Integer, ByVal Tipo_pst As Byte) As Boolean
        Dim params As ListDictionary = New ListDictionary
        Dim strWhere As String = ""

        ' Keys are the Parameter objects from the Parameters class, and values are the caller's
        ' key values. CriaDeclaracaoParametros reads this dictionary to build the statement
        ' prefix.
        params.Add(Parameters.Num_pst, Num_pst)
        params.Add(Parameters.Tipo_pst, Tipo_pst)
        params.Add(Parameters.IntExt_pst, IntExt_pst)

        ' The helper turns the dictionary into leading declaration text. The SELECT is appended
        ' after it, so the finished command text starts with the declarations and the query
        ' follows them.
        Dim strSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        ' Final text: declarations, then "SELECT * FROM [PastasConsulta] WHERE ", then the base
        ' key condition. The parameter values travel in params.
        Return MyBase.LoadFromSql(strSql & strWhere, params, CommandTypeEnum.adCmdText)
    End Function

#Region " Where Clause "
    ''' <summary>
    ''' Front end for building WHERE conditions on this entity. Each column property returns one
    ''' WhereParameter that is registered with the entity's Query the first time it is read. Later
    ''' reads return the same object, so callers can set its value and operand across several
    ''' statements.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Reading any property of this class creates a new WhereParameter and registers it right
        ''' away. Reading Num_pst twice therefore adds two separate conditions, which is how a
        ''' caller can place more than one condition on the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pst() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand and with the column's typed
                    ' parameter from the Parameters class. AddWhereParemeter files it under the
                    ' entity's QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pst, Parameters.Num_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pst, Parameters.Tipo_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPastaPai_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPastaPai_pst, Parameters.NumPastaPai_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPastaPai_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPastaPai_pst, Parameters.TipoPastaPai_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_pst, Parameters.Descr_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pst, Parameters.UsrCad_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pst, Parameters.DataCad_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_pst, Parameters.IntExt_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtPastaPai_pst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtPastaPai_pst, Parameters.IntExtPastaPai_pst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, reached for its private _entity. Nested classes in VB may
            ''' read the outer class's private members.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region	' TearOff's class

        ''' <summary>
        ''' Created once per WhereClause and then reused. Each property read on it still registers a
        ''' new condition, so the caching saves only the object itself.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Clears the nine cached parameters and flushes the Query's where list together. If only
        ''' the cache were cleared, old conditions would stay in the query. If only the query were
        ''' flushed, the cached objects would be returned but no longer applied.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_pst_W = Nothing
            _Tipo_pst_W = Nothing
            _NumPastaPai_pst_W = Nothing
            _TipoPastaPai_pst_W = Nothing
            _Descr_pst_W = Nothing
            _UsrCad_pst_W = Nothing
            _DataCad_pst_W = Nothing
            _IntExt_pst_W = Nothing
            _IntExtPastaPai_pst_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Reads through TearOff only once per reset. For example, Where.Num_pst.Value = 5 followed
        ''' by Where.Num_pst.Operand = ... changes one condition instead of adding two.
        ''' </summary>
        Public ReadOnly Property Num_pst() As WhereParameter
            Get
                If _Num_pst_W Is Nothing Then
                    _Num_pst_W = TearOff.Num_pst
                End If
                Return _Num_pst_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pst() As WhereParameter
            Get
                If _Tipo_pst_W Is Nothing Then
                    _Tipo_pst_W = TearOff.Tipo_pst
                End If
                Return _Tipo_pst_W
            End Get
        End Property

        Public ReadOnly Property NumPastaPai_pst() As WhereParameter
            Get
                If _NumPastaPai_pst_W Is Nothing Then
                    _NumPastaPai_pst_W = TearOff.NumPastaPai_pst
                End If
                Return _NumPastaPai_pst_W
            End Get
        End Property

        Public ReadOnly Property TipoPastaPai_pst() As WhereParameter
            Get
                If _TipoPastaPai_pst_W Is Nothing Then
                    _TipoPastaPai_pst_W = TearOff.TipoPastaPai_pst
                End If
                Return _TipoPastaPai_pst_W
            End Get
        End Property

        Public ReadOnly Property Descr_pst() As WhereParameter
            Get
                If _Descr_pst_W Is Nothing Then
                    _Descr_pst_W = TearOff.Descr_pst
                End If
                Return _Descr_pst_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pst() As WhereParameter
            Get
                If _UsrCad_pst_W Is Nothing Then
                    _UsrCad_pst_W = TearOff.UsrCad_pst
                End If
                Return _UsrCad_pst_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pst() As WhereParameter
            Get
                If _DataCad_pst_W Is Nothing Then
                    _DataCad_pst_W = TearOff.DataCad_pst
                End If
                Return _DataCad_pst_W
            End Get
        End Property

        Public ReadOnly Property IntExt_pst() As WhereParameter
            Get
                If _IntExt_pst_W Is Nothing Then
                    _IntExt_pst_W = TearOff.IntExt_pst
                End If
                Return _IntExt_pst_W
            End Get
        End Property

        Public ReadOnly Property IntExtPastaPai_pst() As WhereParameter
            Get
                If _IntExtPastaPai_pst_W Is Nothing Then
                    _IntExtPastaPai_pst_W = TearOff.IntExtPastaPai_pst
                End If
                Return _IntExtPastaPai_pst_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the column properties above. Nothing means the column has no registered
        ''' condition since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_pst_W As WhereParameter = Nothing
        Private _Tipo_pst_W As WhereParameter = Nothing
        Private _NumPastaPai_pst_W As WhereParameter = Nothing
        Private _TipoPastaPai_pst_W As WhereParameter = Nothing
        Private _Descr_pst_W As WhereParameter = Nothing
        Private _UsrCad_pst_W As WhereParameter = Nothing
        Private _DataCad_pst_W As WhereParameter = Nothing
        Private _IntExt_pst_W As WhereParameter = Nothing
        Private _IntExtPastaPai_pst_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions. It is set in the constructor, and the
        ''' tear-off reaches it through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, applied to aggregate expressions. Each column property
    ''' registers one AggregateParameter on first read and returns that same object afterwards,
    ''' until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's class"

        ''' <summary>
        ''' Every property read here builds a new AggregateParameter and adds it to the Query.
        ''' Unlike the where tear-off, no QuerySource is passed with it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pst() As AggregateParameter
                Get
                    ' The local is named "where" but holds an aggregate parameter. It carries the
                    ' column name and the typed parameter, and any aggregate function is set
                    ' afterwards by the caller on the returned object.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pst, Parameters.Num_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pst, Parameters.Tipo_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPastaPai_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPastaPai_pst, Parameters.NumPastaPai_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPastaPai_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPastaPai_pst, Parameters.TipoPastaPai_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_pst, Parameters.Descr_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pst, Parameters.UsrCad_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pst, Parameters.DataCad_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_pst, Parameters.IntExt_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtPastaPai_pst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtPastaPai_pst, Parameters.IntExtPastaPai_pst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region	' TearOff's class

        ''' <summary>
        ''' Created once and reused. Each of its properties still adds a new aggregate on every
        ''' read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Resets the cached aggregates and flushes the Query's aggregate list together, so the
        ''' next property read registers a new aggregate on a clean list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_pst_W = Nothing
            _Tipo_pst_W = Nothing
            _NumPastaPai_pst_W = Nothing
            _TipoPastaPai_pst_W = Nothing
            _Descr_pst_W = Nothing
            _UsrCad_pst_W = Nothing
            _DataCad_pst_W = Nothing
            _IntExt_pst_W = Nothing
            _IntExtPastaPai_pst_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Registers the Num_pst aggregate only on the first read after construction or reset, and
        ''' returns the cached object on later reads.
        ''' </summary>
        Public ReadOnly Property Num_pst() As AggregateParameter
            Get
                If _Num_pst_W Is Nothing Then
                    _Num_pst_W = TearOff.Num_pst
                End If
                Return _Num_pst_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pst() As AggregateParameter
            Get
                If _Tipo_pst_W Is Nothing Then
                    _Tipo_pst_W = TearOff.Tipo_pst
                End If
                Return _Tipo_pst_W
            End Get
        End Property

        Public ReadOnly Property NumPastaPai_pst() As AggregateParameter
            Get
                If _NumPastaPai_pst_W Is Nothing Then
                    _NumPastaPai_pst_W = TearOff.NumPastaPai_pst
                End If
                Return _NumPastaPai_pst_W
            End Get
        End Property

        Public ReadOnly Property TipoPastaPai_pst() As AggregateParameter
            Get
                If _TipoPastaPai_pst_W Is Nothing Then
                    _TipoPastaPai_pst_W = TearOff.TipoPastaPai_pst
                End If
                Return _TipoPastaPai_pst_W
            End Get
        End Property

        Public ReadOnly Property Descr_pst() As AggregateParameter
            Get
                If _Descr_pst_W Is Nothing Then
                    _Descr_pst_W = TearOff.Descr_pst
                End If
                Return _Descr_pst_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pst() As AggregateParameter
            Get
                If _UsrCad_pst_W Is Nothing Then
                    _UsrCad_pst_W = TearOff.UsrCad_pst
                End If
                Return _UsrCad_pst_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pst() As AggregateParameter
            Get
                If _DataCad_pst_W Is Nothing Then
                    _DataCad_pst_W = TearOff.DataCad_pst
                End If
                Return _DataCad_pst_W
            End Get
        End Property

        Public ReadOnly Property IntExt_pst() As AggregateParameter
            Get
                If _IntExt_pst_W Is Nothing Then
                    _IntExt_pst_W = TearOff.IntExt_pst
                End If
                Return _IntExt_pst_W
            End Get
        End Property

        Public ReadOnly Property IntExtPastaPai_pst() As AggregateParameter
            Get
                If _IntExtPastaPai_pst_W Is Nothing Then
                    _IntExtPastaPai_pst_W = TearOff.IntExtPastaPai_pst
                End If
                Return _IntExtPastaPai_pst_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregates per column. Nothing means the column has not been aggregated since the
        ''' last reset.
        ''' </summary>
        Private _Num_pst_W As AggregateParameter = Nothing
        Private _Tipo_pst_W As AggregateParameter = Nothing
        Private _NumPastaPai_pst_W As AggregateParameter = Nothing
        Private _TipoPastaPai_pst_W As AggregateParameter = Nothing
        Private _Descr_pst_W As AggregateParameter = Nothing
        Private _UsrCad_pst_W As AggregateParameter = Nothing
        Private _DataCad_pst_W As AggregateParameter = Nothing
        Private _IntExt_pst_W As AggregateParameter = Nothing
        Private _IntExtPastaPai_pst_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Entity whose Query collects the aggregates. It is supplied by the Aggregate property on
        ''' the outer class.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter, meaning one joined occurrence of PastasConsulta, and exposes typed
    ''' join conditions for its columns. Instances are made by JoinsProxy.Item, which hands the
    ''' wrapped JoinParameter to the constructor.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
#Region "TearOff's class"
        ''' <summary>
        ''' Wraps the JoinParameter itself rather than the JoinClause. Its properties look the
        ''' condition up by column name first, so repeated reads never add a duplicate condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' JoinConditions is keyed by the bare column name, so an existing condition
                    ' for this column is returned as it is. This keeps reads idempotent even when
                    ' the JoinClause wrapper is recreated.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Num_pst)
                    Else
                        ' A new condition uses the Equal operand and an empty third argument, with
                        ' "PastasConsulta" as the last argument. The other arguments are fixed
                        ' literals whose meaning is defined by JoinCondition.
                        where = New JoinCondition(ColumnNames.Num_pst, Parameters.Num_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Tipo_pst)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_pst, Parameters.Tipo_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPastaPai_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPastaPai_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumPastaPai_pst)
                    Else
                        where = New JoinCondition(ColumnNames.NumPastaPai_pst, Parameters.NumPastaPai_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPastaPai_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPastaPai_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.TipoPastaPai_pst)
                    Else
                        where = New JoinCondition(ColumnNames.TipoPastaPai_pst, Parameters.TipoPastaPai_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Descr_pst)
                    Else
                        where = New JoinCondition(ColumnNames.Descr_pst, Parameters.Descr_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsrCad_pst)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_pst, Parameters.UsrCad_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataCad_pst)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_pst, Parameters.DataCad_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExt_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.IntExt_pst)
                    Else
                        where = New JoinCondition(ColumnNames.IntExt_pst, Parameters.IntExt_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtPastaPai_pst() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtPastaPai_pst) Then
                        where = _clause.JoinConditions.Item(ColumnNames.IntExtPastaPai_pst)
                    Else
                        where = New JoinCondition(ColumnNames.IntExtPastaPai_pst, Parameters.IntExtPastaPai_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsulta")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The joined-table parameter whose JoinConditions dictionary stores the conditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region	' TearOff's class

        ''' <summary>
        ''' Built from the wrapped JoinParameter on first use and reused after that. The condition
        ''' lookup against JoinConditions happens in the tear-off's properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set by passing its name unchanged to
        ''' the join parameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column previously added for this joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the nine cached conditions together. If the cache kept its old
        ''' objects, the column properties would return conditions that no longer belong to the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_pst_J = Nothing
            _Tipo_pst_J = Nothing
            _NumPastaPai_pst_J = Nothing
            _TipoPastaPai_pst_J = Nothing
            _Descr_pst_J = Nothing
            _UsrCad_pst_J = Nothing
            _DataCad_pst_J = Nothing
            _IntExt_pst_J = Nothing
            _IntExtPastaPai_pst_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of this joined table to a column of another join, or of the main table
        ''' when FromJoinClause is Nothing. If a condition with the computed name already exists, it
        ''' is returned and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim cond As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' Main-table case: the key is the parameter name without "@". For example,
                ' "@Num_pst" becomes "Num_pst", which is the same key the typed properties use.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Joined case: the name is qualified with the other clause's alias. With alias P2
                ' and "@Tipo_pst" it becomes "[P2].[Tipo_pst]", so it never collides with the bare
                ' key.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A lookup by the computed name makes repeated calls with the same column and source
            ' return one condition instead of stacking duplicates.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                cond = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' Unlike the typed properties, no table name is passed here, and the caller's
                ' Operand is used instead of a fixed Equal.
                cond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(cond)
            End If

            Return cond
        End Function

        ''' <summary>
        ''' The cache lives on this wrapper. JoinsProxy.Item builds a new wrapper on each call, but
        ''' the tear-off lookup still finds the existing condition by column name.
        ''' </summary>
        Public ReadOnly Property Num_pst() As JoinCondition
            Get
                If _Num_pst_J Is Nothing Then
                    _Num_pst_J = TearOff.Num_pst
                End If
                Return _Num_pst_J
            End Get
        End Property

        Public ReadOnly Property Tipo_pst() As JoinCondition
            Get
                If _Tipo_pst_J Is Nothing Then
                    _Tipo_pst_J = TearOff.Tipo_pst
                End If
                Return _Tipo_pst_J
            End Get
        End Property

        Public ReadOnly Property NumPastaPai_pst() As JoinCondition
            Get
                If _NumPastaPai_pst_J Is Nothing Then
                    _NumPastaPai_pst_J = TearOff.NumPastaPai_pst
                End If
                Return _NumPastaPai_pst_J
            End Get
        End Property

        Public ReadOnly Property TipoPastaPai_pst() As JoinCondition
            Get
                If _TipoPastaPai_pst_J Is Nothing Then
                    _TipoPastaPai_pst_J = TearOff.TipoPastaPai_pst
                End If
                Return _TipoPastaPai_pst_J
            End Get
        End Property

        Public ReadOnly Property Descr_pst() As JoinCondition
            Get
                If _Descr_pst_J Is Nothing Then
                    _Descr_pst_J = TearOff.Descr_pst
                End If
                Return _Descr_pst_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pst() As JoinCondition
            Get
                If _UsrCad_pst_J Is Nothing Then
                    _UsrCad_pst_J = TearOff.UsrCad_pst
                End If
                Return _UsrCad_pst_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pst() As JoinCondition
            Get
                If _DataCad_pst_J Is Nothing Then
                    _DataCad_pst_J = TearOff.DataCad_pst
                End If
                Return _DataCad_pst_J
            End Get
        End Property

        Public ReadOnly Property IntExt_pst() As JoinCondition
            Get
                If _IntExt_pst_J Is Nothing Then
                    _IntExt_pst_J = TearOff.IntExt_pst
                End If
                Return _IntExt_pst_J
            End Get
        End Property

        Public ReadOnly Property IntExtPastaPai_pst() As JoinCondition
            Get
                If _IntExtPastaPai_pst_J Is Nothing Then
                    _IntExtPastaPai_pst_J = TearOff.IntExtPastaPai_pst
                End If
                Return _IntExtPastaPai_pst_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join conditions per column. They are cleared together with the dictionary in
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Num_pst_J As JoinCondition = Nothing
        Private _Tipo_pst_J As JoinCondition = Nothing
        Private _NumPastaPai_pst_J As JoinCondition = Nothing
        Private _TipoPastaPai_pst_J As JoinCondition = Nothing
        Private _Descr_pst_J As JoinCondition = Nothing
        Private _UsrCad_pst_J As JoinCondition = Nothing
        Private _DataCad_pst_J As JoinCondition = Nothing
        Private _IntExt_pst_J As JoinCondition = Nothing
        Private _IntExtPastaPai_pst_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join parameter for one joined occurrence of the table. All conditions and result
        ''' columns are stored on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
    End Class

    ''' <summary>
    ''' List of joins that the entity hands to its Query once, in the Joins property. The indexer
    ''' presents each stored JoinParameter as a typed JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before using
        ''' the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Builds a new JoinClause on every call. Cached _J fields do not survive
                    ' across indexer calls, but the conditions they refer to do, because they live
                    ' in the JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-exposed counterpart of ColumnNames. COM clients cannot read VB Const members, so each
    ''' name is published as a read-only property returning the same text.
    ''' </summary>
    <ComClass()> _
    Public Class PastasConsultaColumnNames

        Public ReadOnly Property Num_pst() As String
            Get
                Return "Num_pst"
            End Get
        End Property

        Public ReadOnly Property Tipo_pst() As String
            Get
                Return "Tipo_pst"
            End Get
        End Property

        Public ReadOnly Property NumPastaPai_pst() As String
            Get
                Return "NumPastaPai_pst"
            End Get
        End Property

        Public ReadOnly Property TipoPastaPai_pst() As String
            Get
                Return "TipoPastaPai_pst"
            End Get
        End Property

        Public ReadOnly Property Descr_pst() As String
            Get
                Return "Descr_pst"
            End Get
        End Property

        Public ReadOnly Property UsrCad_pst() As String
            Get
                Return "UsrCad_pst"
            End Get
        End Property

        Public ReadOnly Property DataCad_pst() As String
            Get
                Return "DataCad_pst"
            End Get
        End Property

        Public ReadOnly Property IntExt_pst() As String
            Get
                Return "IntExt_pst"
            End Get
        End Property

        Public ReadOnly Property IntExtPastaPai_pst() As String
            Get
                Return "IntExtPastaPai_pst"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The Static local in an instance method is per entity instance in VB. Each entity therefore
    ''' creates its names object once, on the first call, and returns it on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PastasConsultaColumnNames
        Static objColumnNames As PastasConsultaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PastasConsultaColumnNames
        End If
        Return objColumnNames
    End Function
#End Region

#Region "ColumnNames Consts"
    ''' <summary>
    ''' Compile-time column names used by the clause classes and the typed properties. They must
    ''' match both the database columns and the parameter names without "@", because
    ''' AddJoinCondition and GetInsertCommand derive names by stripping "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_pst As String = "Num_pst"
        Public Const Tipo_pst As String = "Tipo_pst"
        Public Const NumPastaPai_pst As String = "NumPastaPai_pst"
        Public Const TipoPastaPai_pst As String = "TipoPastaPai_pst"
        Public Const Descr_pst As String = "Descr_pst"
        Public Const UsrCad_pst As String = "UsrCad_pst"
        Public Const DataCad_pst As String = "DataCad_pst"
        Public Const IntExt_pst As String = "IntExt_pst"
        Public Const IntExtPastaPai_pst As String = "IntExtPastaPai_pst"

    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Typed parameter definitions for every column. The getters call the factory on each access
    ''' instead of holding a stored instance, so every command or dictionary that reads a property
    ''' receives whatever that call returns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_pst As Parameter
            Get
                ' Size 0 is passed for fixed-width types such as Int, TinyInt and DateTime. Only
                ' the two VarChar columns declare a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pst", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pst As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pst", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPastaPai_pst As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPastaPai_pst", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPastaPai_pst As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPastaPai_pst", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_pst As Parameter
            Get
                ' Descr_pst is declared as VarChar with length 50. Its value is assigned from the
                ' caller's info object in AddNew(info) or passed to the base in Insert and Alter.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_pst", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pst As Parameter
            Get
                ' UsrCad_pst is declared as VarChar with length 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pst", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pst As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pst", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExt_pst As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExt_pst", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtPastaPai_pst As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtPastaPai_pst", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and bound to this entity, so all where conditions built through it
    ''' go to this entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazy, like Where. One AggregateClause per entity, and its conditions accumulate in the
    ''' shared Query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first access only, and registered with the Query at that moment.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' SetJoins runs once, when the proxy is created. Replacing _joins anywhere else
                ' would leave the Query holding the old list.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

    Private _joins As JoinsProxy = Nothing

#End Region

    ''' <summary>
    ''' Builds a positional INSERT with one "?" placeholder per parameter. Parameters, column names
    ''' and placeholders all come from one pass over cmd.Parameters, so their orders always agree.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim ColumnNames As StringBuilder = New StringBuilder
        Dim ColumnValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters always appends nine parameters, so both builders are non-empty by the
        ' time the trailing comma is trimmed below.
        CreateParameters(cmd)

        Dim param As Parameter
        For Each param In cmd.Parameters
            ColumnNames.Append("[")
            ' Column names come from the parameter names with "@" removed, for example
            ' "@DataCad_pst" becomes "[DataCad_pst]". Renaming a parameter therefore renames the
            ' inserted column.
            ColumnNames.Append(param.Name.Replace("@", ""))
            ColumnNames.Append("],")
            ' Each placeholder is bound by position, so the Nth "?" takes the Nth parameter that
            ' CreateParameters appended.
            ColumnValues.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the final comma. For nine parameters the result is
        ' "INSERT INTO [PastasConsulta] ([Num_pst],...,[IntExtPastaPai_pst]) VALUES
        ' (?,?,?,?,?,?,?,?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ColumnNames.ToString(0, ColumnNames.Length - 1), ColumnValues.ToString(0, ColumnValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert. The SET and WHERE text is produced by the base
    ''' GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. The DELETE statement depends on
    ''' GetWherePrimaryKey alone, and the other six columns play no part in it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim ColumnNames As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The key parameters are appended in Num, Tipo, IntExt order, the same order
        ' LoadByPrimaryKey uses in its dictionary.
        cmd.Parameters.Append(Parameters.Num_pst)
        cmd.Parameters.Append(Parameters.Tipo_pst)
        cmd.Parameters.Append(Parameters.IntExt_pst)

        ' The command text starts as the declaration prefix built from the three appended
        ' parameters. The DELETE statement is then appended, not assigned, so the prefix is kept.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd

            ' The base supplies the key condition, giving the declarations followed by "DELETE
            ' FROM [PastasConsulta] WHERE " and the key comparison.
            .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & _
                                Me.GetWherePrimaryKey()

        End With

        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the column order of the INSERT and the parameter order given to
    ''' GetSQLUpdate. Adding a column means appending its parameter here as well as in Parameters
    ''' and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_pst)
        cmd.Parameters.Append(Parameters.Tipo_pst)
        cmd.Parameters.Append(Parameters.NumPastaPai_pst)
        cmd.Parameters.Append(Parameters.TipoPastaPai_pst)
        cmd.Parameters.Append(Parameters.Descr_pst)
        cmd.Parameters.Append(Parameters.UsrCad_pst)
        cmd.Parameters.Append(Parameters.DataCad_pst)
        cmd.Parameters.Append(Parameters.IntExt_pst)
        cmd.Parameters.Append(Parameters.IntExtPastaPai_pst)
    End Sub

    ''' <summary>
    ''' Lists the three key columns that together identify a row. The base key lookups and the key
    ''' condition text depend on this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"IntExt_pst", "Num_pst", "Tipo_pst"}
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, e.g.
    ''' Index 2 means two MoveNext calls. Index &lt;= 0 lands on the first row. Index &gt;=
    ''' RowCount steps to the last row.
    ''' </summary>
    Public Sub Item(Index As Int32)

        ' Also covers an empty recordset. With RowCount 0 and Index 0, this branch rewinds and the
        ' loop below runs no iterations.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 moves. With RowCount 5
            ' that is four MoveNext calls, ending on row index 4, the last row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes are treated as 0 and land on the first row instead of raising an
            ' error.
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs the not-null checks only. Any exception is rethrown unchanged, so callers see
    ''' ExceptionValoresInvalidos directly.
    ''' </summary>
    Private Sub ValidaDados(objPastasConsultaInfo As PastasConsultaInfo)
        Try
            ValidaDadosNotNull(objPastasConsultaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Called by both Delete overloads before anything is removed. It receives the key in IntExt,
    ''' Num, Tipo order and has an empty body.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal IntExt_pst As Byte, ByVal Num_pst As Integer, ByVal Tipo_pst As Byte)

    End Sub
    ''' <summary>
    ''' Gathers every missing field before throwing, so one exception reports them all instead of
    ''' stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPastasConsultaInfo As PastasConsultaInfo)
        Dim strCamposNotNull As String = ""
        ' Validação de dados que não podem ser vazios
        Try

            ' Only Nothing counts as missing here. An empty string passes this check.
            If objPastasConsultaInfo.Descr_pst Is Nothing Then
                strCamposNotNull &= "Descr_pst,"
            End If
            If objPastasConsultaInfo.UsrCad_pst Is Nothing Then
                strCamposNotNull &= "UsrCad_pst,"
            End If
            ' DataCad_pst is compared with a fixed literal instead of Nothing. An info whose date
            ' equals that literal is reported as missing.
            If objPastasConsultaInfo.DataCad_pst = "#12:00:00 AM#" Then
                strCamposNotNull &= "DataCad_pst,"
            End If
            If strCamposNotNull <> "" Then
                ' The message list keeps its trailing comma. For example, when both strings are
                ' Nothing it reads "Descr_pst,UsrCad_pst,".
                Throw New ExceptionValoresInvalidos("", strCamposNotNull)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the in-memory recordset. If a loaded row has the same key, that row is
    ''' overwritten. Otherwise a new row is added. Nothing is written to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(objPastasConsultaInfo As PastasConsultaInfo)

        Try

            ValidaDados(objPastasConsultaInfo)

            ' Obtendo o registro se ele já existe
            If Me.RowCount <> 0 Then
                ' With rows loaded, this positions the cursor on the matching key. EOF afterwards
                ' means no row matched.
                MyBase.FindByPrimaryKey(objPastasConsultaInfo)

                ' Only a miss adds a row. On a hit the cursor stays on the existing row, and the
                ' assignments below overwrite it in place.
                If DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If
            ' All key and required fields are copied unconditionally. They have already passed
            ' ValidaDados, so Descr_pst and UsrCad_pst are not Nothing here.
            Num_pst = objPastasConsultaInfo.Num_pst
            Tipo_pst = objPastasConsultaInfo.Tipo_pst
            ' The three parent-folder columns may be null. A null in the info becomes
            ' SetColumnNull on the row instead of copying the info's default value.
            If objPastasConsultaInfo.IsColumnNull(objPastasConsultaInfo.ColumnNames.NumPastaPai_pst) Then
                SetColumnNull(objPastasConsultaInfo.ColumnNames.NumPastaPai_pst)
            Else
                NumPastaPai_pst = objPastasConsultaInfo.NumPastaPai_pst
            End If
            If objPastasConsultaInfo.IsColumnNull(objPastasConsultaInfo.ColumnNames.TipoPastaPai_pst) Then
                SetColumnNull(objPastasConsultaInfo.ColumnNames.TipoPastaPai_pst)
            Else
                TipoPastaPai_pst = objPastasConsultaInfo.TipoPastaPai_pst
            End If
            Descr_pst = objPastasConsultaInfo.Descr_pst
            UsrCad_pst = objPastasConsultaInfo.UsrCad_pst
            DataCad_pst = objPastasConsultaInfo.DataCad_pst
            IntExt_pst = objPastasConsultaInfo.IntExt_pst
            If objPastasConsultaInfo.IsColumnNull(objPastasConsultaInfo.ColumnNames.IntExtPastaPai_pst) Then
                SetColumnNull(objPastasConsultaInfo.ColumnNames.IntExtPastaPai_pst)
            Else
                IntExtPastaPai_pst = objPastasConsultaInfo.IntExtPastaPai_pst
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an info with missing required fields never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(objPastasConsultaInfo As PastasConsultaInfo)
        Try
            ValidaDados(objPastasConsultaInfo)

            MyBase.Insert(objPastasConsultaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates with the same rules as Insert, then lets the base Alter apply the info.
    ''' </summary>
    Public Sub Alter(objPastasConsultaInfo As PastasConsultaInfo)
        Try
            ValidaDados(objPastasConsultaInfo)

            MyBase.Alter(objPastasConsultaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info holding only the three key values and routes it through the info overload, so
    ''' both overloads share one delete path.
    ''' </summary>
    Public Sub Delete(ByVal IntExt_pst As Byte, ByVal Num_pst As Integer, ByVal Tipo_pst As Byte)
        Try
            ValidaDELETE(IntExt_pst, Num_pst, Tipo_pst)
            Dim objPastasConsultaInfo As New PastasConsultaInfo

            objPastasConsultaInfo.Num_pst = Num_pst
            objPastasConsultaInfo.Tipo_pst = Tipo_pst
            objPastasConsultaInfo.IntExt_pst = IntExt_pst
            ' Calls the info overload, which runs ValidaDELETE again with the same key.
            Delete(objPastasConsultaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row in the database through the base, then removes the matching row from the
    ''' loaded recordset so the in-memory data stays consistent with the delete.
    ''' </summary>
    Public Sub Delete(objPastasConsultaInfo As PastasConsultaInfo)
        Dim objPastasConsulta As New PastasConsulta
        Try
            ValidaDELETE(objPastasConsultaInfo.IntExt_pst, objPastasConsultaInfo.Num_pst, objPastasConsultaInfo.Tipo_pst)

            ' The database delete happens before the in-memory search, so it runs even when no
            ' rows are loaded.
            MyBase.Delete(objPastasConsultaInfo)

            ' With nothing loaded there is no local copy to remove, and the cursor save/restore is
            ' skipped.
            If Me.RowCount <> 0 Then
                ' The key search below moves the cursor, so position and filter are saved first
                ' and put back at the end.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info with only the key set gives FindByPrimaryKey a lookup object that
                ' carries no non-key values.
                Dim objPastasConsultaInfoWHERE As New PastasConsultaInfo

                objPastasConsultaInfoWHERE.Num_pst = objPastasConsultaInfo.Num_pst
                objPastasConsultaInfoWHERE.Tipo_pst = objPastasConsultaInfo.Tipo_pst
                objPastasConsultaInfoWHERE.IntExt_pst = objPastasConsultaInfo.IntExt_pst
                FindByPrimaryKey(objPastasConsultaInfoWHERE)
                If DefaultView.EOF = False Then
                    ' Removes only the current row. AcceptChanges on that row alone keeps other
                    ' pending edits in the recordset untouched.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a matching row was found, returning the caller's cursor and
                ' filter to their saved state.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PastasConsultaInfo
        Dim info As PastasConsultaInfo = New PastasConsultaInfo
        ' The block is skipped when the view is at BOF or EOF, that is, when there is no
        ' current row. In that case a new info object with default values is returned.
        If (DefaultView.EOF = False) AndAlso (DefaultView.BOF = False) Then
            info.Num_pst = Me.Num_pst
            info.Tipo_pst = Me.Tipo_pst
            ' Null parent-folder columns are skipped, so the info keeps its own default for them
            ' instead of receiving a converted null.
            If Not MyBase.IsColumnNull("NumPastaPai_pst") Then
                info.NumPastaPai_pst = Me.NumPastaPai_pst
            End If
            If Not MyBase.IsColumnNull("TipoPastaPai_pst") Then
                info.TipoPastaPai_pst = Me.TipoPastaPai_pst
            End If
            info.Descr_pst = Me.Descr_pst
            info.UsrCad_pst = Me.UsrCad_pst
            info.DataCad_pst = Me.DataCad_pst
            info.IntExt_pst = Me.IntExt_pst
            If Not MyBase.IsColumnNull("IntExtPastaPai_pst") Then
                info.IntExtPastaPai_pst = Me.IntExtPastaPai_pst
            End If
        End If

        Return info

    End Function

#Region "MyFields"
    ''' <summary>
    ''' Reads and writes the current row only. Reading with no current row depends on how the base
    ''' GetInteger handles that case.
    ''' </summary>
    Public Overridable Property Num_pst As Int32
        Get
            ' GetField receives this column's MyFields slot together with the column name.
            Return Me.GetInteger(Me.GetField(fields.Num_pst, ColumnNames.Num_pst))
        End Get
        Set
            Me.SetInteger(Me.GetField(fields.Num_pst, ColumnNames.Num_pst), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed, like the other TinyInt columns. Values above 255 cannot reach the column through
    ''' this property.
    ''' </summary>
    Public Overridable Property Tipo_pst As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Tipo_pst, ColumnNames.Tipo_pst))
        End Get
        Set
            Me.SetByte(Me.GetField(fields.Tipo_pst, ColumnNames.Tipo_pst), value)
        End Set
    End Property

    Public Overridable Property NumPastaPai_pst As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.NumPastaPai_pst, ColumnNames.NumPastaPai_pst))
        End Get
        Set
            Me.SetInteger(Me.GetField(fields.NumPastaPai_pst, ColumnNames.NumPastaPai_pst), value)
        End Set
    End Property

    Public Overridable Property TipoPastaPai_pst As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.TipoPastaPai_pst, ColumnNames.TipoPastaPai_pst))
        End Get
        Set
            Me.SetByte(Me.GetField(fields.TipoPastaPai_pst, ColumnNames.TipoPastaPai_pst), value)
        End Set
    End Property

    Public Overridable Property Descr_pst As String
        Get
            Return Me.GetString(Me.GetField(fields.Descr_pst, ColumnNames.Descr_pst))
        End Get
        Set
            Me.SetString(Me.GetField(fields.Descr_pst, ColumnNames.Descr_pst), value)
        End Set
    End Property

    Public Overridable Property UsrCad_pst As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_pst, ColumnNames.UsrCad_pst))
        End Get
        Set
            Me.SetString(Me.GetField(fields.UsrCad_pst, ColumnNames.UsrCad_pst), value)
        End Set
    End Property

    ''' <summary>
    ''' Holds a DateTime. ValidaDadosNotNull compares the info's value of this column with a fixed
    ''' literal.
    ''' </summary>
    Public Overridable Property DataCad_pst As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_pst, ColumnNames.DataCad_pst))
        End Get
        Set
            Me.SetDateTime(Me.GetField(fields.DataCad_pst, ColumnNames.DataCad_pst), value)
        End Set
    End Property

    Public Overridable Property IntExt_pst As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.IntExt_pst, ColumnNames.IntExt_pst))
        End Get
        Set
            Me.SetByte(Me.GetField(fields.IntExt_pst, ColumnNames.IntExt_pst), value)
        End Set
    End Property

    Public Overridable Property IntExtPastaPai_pst As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.IntExtPastaPai_pst, ColumnNames.IntExtPastaPai_pst))
        End Get
        Set
            Me.SetByte(Me.GetField(fields.IntExtPastaPai_pst, ColumnNames.IntExtPastaPai_pst), value)
        End Set
    End Property


    ''' <summary>
    ''' String facade over Num_pst. An empty string maps to database null in both directions, and
    ''' any other text is converted and assigned through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_pst As String
        Get
            ' A null column returns String.Empty before any conversion is attempted, so null and
            ' the number zero stay distinguishable: "" versus "0".
            If Me.IsColumnNull("Num_pst") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.Num_pst, ColumnNames.Num_pst))
        End Get
        Set
            ' Assigning "" sets the column to null instead of converting, so s_Num_pst = "" clears
            ' the value, while "42" stores 42 through Num_pst.
            If String.Empty = value Then
                Me.SetColumnNull("Num_pst")
            Else
                ' Conversion failures on text such as "abc" come from the base SetIntegerAsString,
                ' and the typed setter is not reached in that case.
                Me.Num_pst = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_pst As String
        Get
            If Me.IsColumnNull("Tipo_pst") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(fields.Tipo_pst, ColumnNames.Tipo_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("Tipo_pst")
            Else
                ' Text is converted to a byte and stored through Tipo_pst. Whether a value outside
                ' 0 to 255 is rejected depends on SetByteAsString.
                Me.Tipo_pst = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPastaPai_pst As String
        Get
            If Me.IsColumnNull("NumPastaPai_pst") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.NumPastaPai_pst, ColumnNames.NumPastaPai_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("NumPastaPai_pst")
            Else
                Me.NumPastaPai_pst = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPastaPai_pst As String
        Get
            If Me.IsColumnNull("TipoPastaPai_pst") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(fields.TipoPastaPai_pst, ColumnNames.TipoPastaPai_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("TipoPastaPai_pst")
            Else
                Me.TipoPastaPai_pst = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_pst As String
        Get
            If Me.IsColumnNull("Descr_pst") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Descr_pst, ColumnNames.Descr_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("Descr_pst")
            Else
                ' An empty string sets null rather than storing "". Because of this, s_Descr_pst =
                ' "" produces a value that ValidaDadosNotNull would report as missing if it were
                ' copied back to an info as Nothing.
                Me.Descr_pst = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pst As String
        Get
            If Me.IsColumnNull("UsrCad_pst") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.UsrCad_pst, ColumnNames.UsrCad_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_pst")
            Else
                Me.UsrCad_pst = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pst As String
        Get
            If Me.IsColumnNull("DataCad_pst") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_pst, ColumnNames.DataCad_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_pst")
            Else
                ' Date text is parsed by the base SetDateTimeAsString. Any culture or format rules
                ' are the ones that method applies.
                Me.DataCad_pst = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IntExt_pst As String
        Get
            If Me.IsColumnNull("IntExt_pst") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(fields.IntExt_pst, ColumnNames.IntExt_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("IntExt_pst")
            Else
                Me.IntExt_pst = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IntExtPastaPai_pst As String
        Get
            If Me.IsColumnNull("IntExtPastaPai_pst") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(fields.IntExtPastaPai_pst, ColumnNames.IntExtPastaPai_pst))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("IntExtPastaPai_pst")
            Else
                Me.IntExtPastaPai_pst = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain holder of one Field reference per column, with no logic of its own. The entity keeps a
    ''' single instance in its fields member.
    ''' </summary>
    Private Class MyFields

        Private _Num_pst As UAUADODB.Field
        Private _Tipo_pst As UAUADODB.Field
        Private _NumPastaPai_pst As UAUADODB.Field
        Private _TipoPastaPai_pst As UAUADODB.Field
        Private _Descr_pst As UAUADODB.Field
        Private _UsrCad_pst As UAUADODB.Field
        Private _DataCad_pst As UAUADODB.Field
        Private _IntExt_pst As UAUADODB.Field
        Private _IntExtPastaPai_pst As UAUADODB.Field

        Public Property Num_pst() As UAUADODB.Field
            Get
                Return _Num_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_pst = value
            End Set
        End Property

        Public Property Tipo_pst() As UAUADODB.Field
            Get
                Return _Tipo_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_pst = value
            End Set
        End Property

        Public Property NumPastaPai_pst() As UAUADODB.Field
            Get
                Return _NumPastaPai_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPastaPai_pst = value
            End Set
        End Property

        Public Property TipoPastaPai_pst() As UAUADODB.Field
            Get
                Return _TipoPastaPai_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoPastaPai_pst = value
            End Set
        End Property

        Public Property Descr_pst() As UAUADODB.Field
            Get
                Return _Descr_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Descr_pst = value
            End Set
        End Property

        Public Property UsrCad_pst() As UAUADODB.Field
            Get
                Return _UsrCad_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_pst = value
            End Set
        End Property

        Public Property DataCad_pst() As UAUADODB.Field
            Get
                Return _DataCad_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_pst = value
            End Set
        End Property

        Public Property IntExt_pst() As UAUADODB.Field
            Get
                Return _IntExt_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IntExt_pst = value
            End Set
        End Property

        Public Property IntExtPastaPai_pst() As UAUADODB.Field
            Get
                Return _IntExtPastaPai_pst
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IntExtPastaPai_pst = value
            End Set
        End Property

    End Class

#End Region

End Class
