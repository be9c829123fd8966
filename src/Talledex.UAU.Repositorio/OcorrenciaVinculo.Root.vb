' Maps the OcorrenciaVinculo table onto a recordset-backed entity. Typed properties read and write
' columns through base-class field helpers, and matching s_ properties turn an empty string into a
' column null and back. The Where, Aggregate and Joins builders all register their conditions on
' the one shared Query object of the entity. Insert, update and delete commands are built from the
' fixed parameter list in CreateParameters and the composite key NumDoc_ocv plus Num_ocv. The
' info-object methods AddNew, Insert, Alter and Delete run the not-null validation where it
' applies and then hand off to the base class, keeping the loaded recordset in step with each
' change.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the entity. Everything here works through SqlClientEntity members such as
''' LoadFromSql, GetField, IsColumnNull, DefaultView and Query, with QuerySource naming the table.
''' </summary>
Public MustInherit Class _OcorrenciaVinculo
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields holder per entity instance. Each property getter and setter passes its matching
    ''' Field slot, together with the column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Table name used by LoadAll, LoadByPrimaryKey, the insert and delete command text, and as
        ' the table argument when where parameters are registered.
        Me.QuerySource = "OcorrenciaVinculo"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The info overload further down calls MyBase.AddNew
    ''' directly rather than this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every column of every row. No parameters are sent, so Nothing is passed as the
    ''' parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' The result is whatever LoadFromSql reports, so an empty table gives the base class's
        ' answer for no rows.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row for the composite key (NumDoc_ocv, Num_ocv). The statement is made of
    ''' three parts: a parameter declaration prefix, then SELECT ... WHERE, then the key condition
    ''' text from the base class.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumDoc_ocv As String, ByVal Num_ocv As Int32) As Boolean
        Dim parametros As ListDictionary = New ListDictionary
        Dim wherePk As String = ""

        ' Num_ocv is added to the dictionary before NumDoc_ocv. That insertion order is the order
        ' in which CriaDeclaracaoParametros receives them.
        parametros.Add(Parameters.Num_ocv, Num_ocv)
        parametros.Add(Parameters.NumDoc_ocv, NumDoc_ocv)

        Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point wherePk is still empty, so the text ends at "WHERE ". The key condition is
        ' appended only in the LoadFromSql call below, after GetWherePrimaryKey has filled
        ' wherePk.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        wherePk = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & wherePk, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one OcorrenciaVinculoColumnNames object per entity instance. A VB Static local in an
    ''' instance method lives per instance, so the object is created on the first call and reused
    ''' after that.
    ''' </summary>
    Public Function ColumnNamesCOM() As OcorrenciaVinculoColumnNames
        Static columnNamesInstance As OcorrenciaVinculoColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New OcorrenciaVinculoColumnNames
        End If
        Return columnNamesInstance
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builder for equality conditions on this table. Each property returns a WhereParameter that
    ''' has already been registered on the entity's Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each read of a tear-off property creates a new WhereParameter and registers it again.
        ''' For example, reading TearOff.Num_ocv twice adds two conditions on Num_ocv, while reading
        ''' Where.Num_ocv twice adds only one.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so the properties can reach its private _entity and,
            ''' through it, Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ocv() As WhereParameter
                Get
                    ' The condition starts with the Equal operand and is registered under the
                    ' table name in QuerySource. Every other tear-off property below follows the
                    ' same pattern for its own column and parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ocv, Parameters.Num_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDoc_ocv, Parameters.NumDoc_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ocv, Parameters.Obs_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ocv, Parameters.UsrCad_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ocv, Parameters.DataCad_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_ocv, Parameters.Status_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVtwf_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVtwf_ocv, Parameters.NumVtwf_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOco_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOco_ocv, Parameters.NumOco_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ocv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ocv, Parameters.Empresa_ocv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The WhereClause that created this tear-off, passed in by the TearOff property of
            ''' that clause.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Created through the tear-off on the first read and cached after that. Repeated reads
        ''' return the same registered parameter until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_ocv() As WhereParameter
            Get
                If _Num_ocv_W Is Nothing Then
                    _Num_ocv_W = TearOff.Num_ocv
                End If
                Return _Num_ocv_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_ocv() As WhereParameter
            Get
                If _NumDoc_ocv_W Is Nothing Then
                    _NumDoc_ocv_W = TearOff.NumDoc_ocv
                End If
                Return _NumDoc_ocv_W
            End Get
        End Property

        Public ReadOnly Property Obs_ocv() As WhereParameter
            Get
                If _Obs_ocv_W Is Nothing Then
                    _Obs_ocv_W = TearOff.Obs_ocv
                End If
                Return _Obs_ocv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocv() As WhereParameter
            Get
                If _UsrCad_ocv_W Is Nothing Then
                    _UsrCad_ocv_W = TearOff.UsrCad_ocv
                End If
                Return _UsrCad_ocv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocv() As WhereParameter
            Get
                If _DataCad_ocv_W Is Nothing Then
                    _DataCad_ocv_W = TearOff.DataCad_ocv
                End If
                Return _DataCad_ocv_W
            End Get
        End Property

        Public ReadOnly Property Status_ocv() As WhereParameter
            Get
                If _Status_ocv_W Is Nothing Then
                    _Status_ocv_W = TearOff.Status_ocv
                End If
                Return _Status_ocv_W
            End Get
        End Property

        Public ReadOnly Property NumVtwf_ocv() As WhereParameter
            Get
                If _NumVtwf_ocv_W Is Nothing Then
                    _NumVtwf_ocv_W = TearOff.NumVtwf_ocv
                End If
                Return _NumVtwf_ocv_W
            End Get
        End Property

        Public ReadOnly Property NumOco_ocv() As WhereParameter
            Get
                If _NumOco_ocv_W Is Nothing Then
                    _NumOco_ocv_W = TearOff.NumOco_ocv
                End If
                Return _NumOco_ocv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ocv() As WhereParameter
            Get
                If _Empresa_ocv_W Is Nothing Then
                    _Empresa_ocv_W = TearOff.Empresa_ocv
                End If
                Return _Empresa_ocv_W
            End Get
        End Property

        ''' <summary>
        ''' Cache fields for the properties above. Each stays Nothing until its first read and goes
        ''' back to Nothing on WhereClauseReset.
        ''' </summary>
        Private _Num_ocv_W As WhereParameter = Nothing
        Private _NumDoc_ocv_W As WhereParameter = Nothing
        Private _Obs_ocv_W As WhereParameter = Nothing
        Private _UsrCad_ocv_W As WhereParameter = Nothing
        Private _DataCad_ocv_W As WhereParameter = Nothing
        Private _Status_ocv_W As WhereParameter = Nothing
        Private _NumVtwf_ocv_W As WhereParameter = Nothing
        Private _NumOco_ocv_W As WhereParameter = Nothing
        Private _Empresa_ocv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Nulling the caches alone would let a later read return a
        ''' parameter that Query no longer holds, while flushing alone would leave the properties
        ''' handing out flushed parameters instead of registering new ones.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ocv_W = Nothing
            _NumDoc_ocv_W = Nothing
            _Obs_ocv_W = Nothing
            _UsrCad_ocv_W = Nothing
            _DataCad_ocv_W = Nothing
            _Status_ocv_W = Nothing
            _NumVtwf_ocv_W = Nothing
            _NumOco_ocv_W = Nothing
            _Empresa_ocv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the parameters. The Where property of the entity passes
        ''' Me, so it is the owning entity.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Receives the owning entity, which the Where property passes in as Me on first use.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on the first read of TearOff and then reused, so a clause has at most one
        ''' tear-off object.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builder for aggregate columns. It works like WhereClause, except that parameters go to
    ''' AddAggregateParameter without a table name and no operand is set.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where tear-off, every read builds and registers a new AggregateParameter.
        ''' Reading the same property twice here registers that column twice.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ocv() As AggregateParameter
                Get
                    ' Pairs the column name with its typed parameter definition. Every sibling
                    ' property below does the same for its own column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ocv, Parameters.Num_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDoc_ocv, Parameters.NumDoc_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ocv, Parameters.Obs_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ocv, Parameters.UsrCad_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ocv, Parameters.DataCad_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_ocv, Parameters.Status_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVtwf_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVtwf_ocv, Parameters.NumVtwf_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOco_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOco_ocv, Parameters.NumOco_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ocv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ocv, Parameters.Empresa_ocv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The AggregateClause that owns this tear-off, which gives access to its entity's
            ''' Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached on the first read through the tear-off, so repeated reads do not register
        ''' duplicates until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_ocv() As AggregateParameter
            Get
                If _Num_ocv_W Is Nothing Then
                    _Num_ocv_W = TearOff.Num_ocv
                End If
                Return _Num_ocv_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_ocv() As AggregateParameter
            Get
                If _NumDoc_ocv_W Is Nothing Then
                    _NumDoc_ocv_W = TearOff.NumDoc_ocv
                End If
                Return _NumDoc_ocv_W
            End Get
        End Property

        Public ReadOnly Property Obs_ocv() As AggregateParameter
            Get
                If _Obs_ocv_W Is Nothing Then
                    _Obs_ocv_W = TearOff.Obs_ocv
                End If
                Return _Obs_ocv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocv() As AggregateParameter
            Get
                If _UsrCad_ocv_W Is Nothing Then
                    _UsrCad_ocv_W = TearOff.UsrCad_ocv
                End If
                Return _UsrCad_ocv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocv() As AggregateParameter
            Get
                If _DataCad_ocv_W Is Nothing Then
                    _DataCad_ocv_W = TearOff.DataCad_ocv
                End If
                Return _DataCad_ocv_W
            End Get
        End Property

        Public ReadOnly Property Status_ocv() As AggregateParameter
            Get
                If _Status_ocv_W Is Nothing Then
                    _Status_ocv_W = TearOff.Status_ocv
                End If
                Return _Status_ocv_W
            End Get
        End Property

        Public ReadOnly Property NumVtwf_ocv() As AggregateParameter
            Get
                If _NumVtwf_ocv_W Is Nothing Then
                    _NumVtwf_ocv_W = TearOff.NumVtwf_ocv
                End If
                Return _NumVtwf_ocv_W
            End Get
        End Property

        Public ReadOnly Property NumOco_ocv() As AggregateParameter
            Get
                If _NumOco_ocv_W Is Nothing Then
                    _NumOco_ocv_W = TearOff.NumOco_ocv
                End If
                Return _NumOco_ocv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ocv() As AggregateParameter
            Get
                If _Empresa_ocv_W Is Nothing Then
                    _Empresa_ocv_W = TearOff.Empresa_ocv
                End If
                Return _Empresa_ocv_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, each Nothing until the first read of its property.
        ''' </summary>
        Private _Num_ocv_W As AggregateParameter = Nothing
        Private _NumDoc_ocv_W As AggregateParameter = Nothing
        Private _Obs_ocv_W As AggregateParameter = Nothing
        Private _UsrCad_ocv_W As AggregateParameter = Nothing
        Private _DataCad_ocv_W As AggregateParameter = Nothing
        Private _Status_ocv_W As AggregateParameter = Nothing
        Private _NumVtwf_ocv_W As AggregateParameter = Nothing
        Private _NumOco_ocv_W As AggregateParameter = Nothing
        Private _Empresa_ocv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and then flushes them from Query, for the same reason given
        ''' for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_ocv_W = Nothing
            _NumDoc_ocv_W = Nothing
            _Obs_ocv_W = Nothing
            _UsrCad_ocv_W = Nothing
            _DataCad_ocv_W = Nothing
            _Status_ocv_W = Nothing
            _NumVtwf_ocv_W = Nothing
            _NumOco_ocv_W = Nothing
            _Empresa_ocv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Owning entity, supplied by the Aggregate property as Me.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created single tear-off, built with this clause so it can reach _entity.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Join conditions live in the JoinConditions
    ''' dictionary of the JoinParameter, keyed by column text, so they outlive any particular
    ''' JoinClause wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Per-wrapper caches for the column properties. JoinsProxy builds a new JoinClause on each
        ''' indexer read, so these caches last only as long as the wrapper the caller holds.
        ''' </summary>
        Private _Num_ocv_J As JoinCondition = Nothing
        Private _NumDoc_ocv_J As JoinCondition = Nothing
        Private _Obs_ocv_J As JoinCondition = Nothing
        Private _UsrCad_ocv_J As JoinCondition = Nothing
        Private _DataCad_ocv_J As JoinCondition = Nothing
        Private _Status_ocv_J As JoinCondition = Nothing
        Private _NumVtwf_ocv_J As JoinCondition = Nothing
        Private _NumOco_ocv_J As JoinCondition = Nothing
        Private _Empresa_ocv_J As JoinCondition = Nothing

        ''' <summary>
        ''' The underlying join definition. The tear-off, result columns and condition dictionary
        ''' all act on this one object.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Stores the JoinParameter the JoinsProxy indexer found for an alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one receives the JoinParameter itself
        ''' rather than the clause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set by handing it to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the list of result columns taken from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears every condition of this join, including those added through the tear-off.
        ''' Their cached fields are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            ' Nulling the caches matters: otherwise the properties would keep returning conditions
            ' that are no longer in JoinConditions.
            _Num_ocv_J = Nothing
            _NumDoc_ocv_J = Nothing
            _Obs_ocv_J = Nothing
            _UsrCad_ocv_J = Nothing
            _DataCad_ocv_J = Nothing
            _Status_ocv_J = Nothing
            _NumVtwf_ocv_J = Nothing
            _NumOco_ocv_J = Nothing
            _Empresa_ocv_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Lookup before adding keeps one condition per key. A second call with the same column
            ' returns the first condition, and its Operand argument is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' Built with an empty string and Nothing where the tear-off passes "" and the
                ' literal table name. Other arguments are the key, the parameter and the operand.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' The first read goes through the tear-off, which finds or adds the condition keyed
        ''' "Num_ocv". The result is then cached in this wrapper.
        ''' </summary>
        Public ReadOnly Property Num_ocv() As JoinCondition
            Get
                If _Num_ocv_J Is Nothing Then
                    _Num_ocv_J = TearOff.Num_ocv
                End If
                Return _Num_ocv_J
            End Get
        End Property

        Public ReadOnly Property NumDoc_ocv() As JoinCondition
            Get
                If _NumDoc_ocv_J Is Nothing Then
                    _NumDoc_ocv_J = TearOff.NumDoc_ocv
                End If
                Return _NumDoc_ocv_J
            End Get
        End Property

        Public ReadOnly Property Obs_ocv() As JoinCondition
            Get
                If _Obs_ocv_J Is Nothing Then
                    _Obs_ocv_J = TearOff.Obs_ocv
                End If
                Return _Obs_ocv_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocv() As JoinCondition
            Get
                If _UsrCad_ocv_J Is Nothing Then
                    _UsrCad_ocv_J = TearOff.UsrCad_ocv
                End If
                Return _UsrCad_ocv_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ocv() As JoinCondition
            Get
                If _DataCad_ocv_J Is Nothing Then
                    _DataCad_ocv_J = TearOff.DataCad_ocv
                End If
                Return _DataCad_ocv_J
            End Get
        End Property

        Public ReadOnly Property Status_ocv() As JoinCondition
            Get
                If _Status_ocv_J Is Nothing Then
                    _Status_ocv_J = TearOff.Status_ocv
                End If
                Return _Status_ocv_J
            End Get
        End Property

        Public ReadOnly Property NumVtwf_ocv() As JoinCondition
            Get
                If _NumVtwf_ocv_J Is Nothing Then
                    _NumVtwf_ocv_J = TearOff.NumVtwf_ocv
                End If
                Return _NumVtwf_ocv_J
            End Get
        End Property

        Public ReadOnly Property NumOco_ocv() As JoinCondition
            Get
                If _NumOco_ocv_J Is Nothing Then
                    _NumOco_ocv_J = TearOff.NumOco_ocv
                End If
                Return _NumOco_ocv_J
            End Get
        End Property

        Public ReadOnly Property Empresa_ocv() As JoinCondition
            Get
                If _Empresa_ocv_J Is Nothing Then
                    _Empresa_ocv_J = TearOff.Empresa_ocv
                End If
                Return _Empresa_ocv_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary is searched and extended.
            ''' </summary>
            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' An existing entry for the key is reused, so the operand or other settings
                    ' already on it are kept.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_ocv)
                    Else
                        ' A new condition with the Equal operand, tagged with the table name
                        ' string, and stored so that later reads find it.
                        condition = New JoinCondition(ColumnNames.Num_ocv, Parameters.Num_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumDoc_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumDoc_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.NumDoc_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.NumDoc_ocv, Parameters.NumDoc_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obs_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.Obs_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.Obs_ocv, Parameters.Obs_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.UsrCad_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrCad_ocv, Parameters.UsrCad_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.DataCad_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.DataCad_ocv, Parameters.DataCad_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Status_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.Status_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.Status_ocv, Parameters.Status_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumVtwf_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVtwf_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.NumVtwf_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.NumVtwf_ocv, Parameters.NumVtwf_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumOco_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumOco_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.NumOco_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.NumOco_ocv, Parameters.NumOco_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Empresa_ocv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ocv) Then
                        condition = _clause.JoinConditions(ColumnNames.Empresa_ocv)
                    Else
                        condition = New JoinCondition(ColumnNames.Empresa_ocv, Parameters.Empresa_ocv, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaVinculo")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' List of join parameters keyed by alias. It is handed to Query once by the Joins property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not present, so callers must check before using the
        ''' result. A present alias gets a fresh JoinClause wrapper on every read.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property

    End Class
#End Region

#Region "Itens(Int32)"
    Public Sub Item(Index As Int32)
        Dim I As Int32

        ' Positions the cursor by zero-based index by rewinding and stepping forward. For
        ' example, with RowCount 5, Index 2 makes two MoveNext calls and lands on the third
        ' row. Index 7 makes four calls and ends on the last row. Zero or a negative index
        ' stays on the first row.
        If Index >= Me.RowCount Then
            ' With RowCount 0, any non-negative Index takes this branch. The loop then runs no
            ' times, leaving only the Rewind.
            Me.Rewind()
            For I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For I = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first use with this entity as owner and kept, so its cached parameters persist
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Lazily creates the single WhereClause for this entity, passing Me so the clause registers on
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the WhereClause once created. It stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Holds the AggregateClause once created. It stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Insert Command"
    ''' <summary>
    ''' Builds a positional INSERT. The column list and the "?" placeholders both follow the
    ''' parameter order set by CreateParameters, so values bind by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim cols As New System.Text.StringBuilder
        Dim vals As New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Fills the nine parameters. Because this always appends at least one, the Length - 1
        ' trims below never go negative.
        Me.CreateParameters(cmd)

        Dim parm As Parameter
        ' For each parameter, adds "[name]," with the "@" stripped, and one "?,". With nine
        ' parameters this yields "[Num_ocv],[NumDoc_ocv],...,[Empresa_ocv]," and nine "?,"
        ' entries.
        For Each parm In cmd.Parameters
            cols.Append("[")
            cols.Append(parm.Name.Replace("@", ""))
            cols.Append("],")
            vals.Append("?" + ",")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list before they are placed
        ' into the statement.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))

        Return cmd
    End Function
#End Region

#Region "Update Command"
    ''' <summary>
    ''' Uses the same parameter set as the insert. The SET and WHERE text come from the base
    ''' GetSQLUpdate, which is given that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Same fixed order as the insert, so GetSQLUpdate receives the columns in CreateParameters
        ' order.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
#End Region

#Region "Delete Command"
    ''' <summary>
    ''' Deletes by composite key only, so just the two key parameters are appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim where As New System.Text.StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Num_ocv is appended before NumDoc_ocv. The declaration text built next is derived from
        ' the command in that order.
        cmd.Parameters.Append(Parameters.Num_ocv)

        cmd.Parameters.Append(Parameters.NumDoc_ocv)

        ' The command text starts with the parameter declarations, and the DELETE statement is
        ' appended after them.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The key condition comes from the base GetWherePrimaryKey, the same source
        ' LoadByPrimaryKey uses.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function
#End Region

    ''' <summary>
    ''' Defines the single column order shared by insert and update. Adding a column here also adds
    ''' it to both statements, and reordering shifts the positional "?" placeholders along with it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_ocv)
        cmd.Parameters.Append(Parameters.NumDoc_ocv)
        cmd.Parameters.Append(Parameters.Obs_ocv)
        cmd.Parameters.Append(Parameters.UsrCad_ocv)
        cmd.Parameters.Append(Parameters.DataCad_ocv)
        cmd.Parameters.Append(Parameters.Status_ocv)
        cmd.Parameters.Append(Parameters.NumVtwf_ocv)
        cmd.Parameters.Append(Parameters.NumOco_ocv)
        cmd.Parameters.Append(Parameters.Empresa_ocv)
    End Sub

    ''' <summary>
    ''' Composite key, NumDoc_ocv first and Num_ocv second. Delete, LoadByPrimaryKey and the info
    ''' Delete all identify a row by this pair.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.NumDoc_ocv, ColumnNames.Num_ocv}
    End Function

#Region "Parameters"

    ''' <summary>
    ''' Typed parameter definitions, one per column. Every property calls CriaADODBAParameter anew
    ''' on each read, passing the "@"-prefixed name, the SQL type and a size.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_ocv As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ocv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumDoc_ocv As UAUADODB.Parameter
            Get
                ' VarChar of size 100, the key text column.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumDoc_ocv", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_ocv As UAUADODB.Parameter
            Get
                ' NText with size 1073741823, which is 2^30 - 1.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obs_ocv", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ocv As UAUADODB.Parameter
            Get
                ' VarChar of size 8.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_ocv", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ocv As UAUADODB.Parameter
            Get
                ' Fixed-width types such as DateTime, Int, TinyInt and SmallInt pass size 0.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ocv", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_ocv As UAUADODB.Parameter
            Get
                ' TinyInt backs the Byte-typed Status_ocv property.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_ocv", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVtwf_ocv As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVtwf_ocv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumOco_ocv As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumOco_ocv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_ocv As UAUADODB.Parameter
            Get
                ' SmallInt backs the Int16-typed Empresa_ocv property.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ocv", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. Its instance properties return the same strings as
    ''' the constants there, one for one.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class OcorrenciaVinculoColumnNames

        Public ReadOnly Property Num_ocv() As String
            Get
                Return "Num_ocv"
            End Get
        End Property

        Public ReadOnly Property NumDoc_ocv() As String
            Get
                Return "NumDoc_ocv"
            End Get
        End Property

        Public ReadOnly Property Obs_ocv() As String
            Get
                Return "Obs_ocv"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocv() As String
            Get
                Return "UsrCad_ocv"
            End Get
        End Property

        Public ReadOnly Property DataCad_ocv() As String
            Get
                Return "DataCad_ocv"
            End Get
        End Property

        Public ReadOnly Property Status_ocv() As String
            Get
                Return "Status_ocv"
            End Get
        End Property

        Public ReadOnly Property NumVtwf_ocv() As String
            Get
                Return "NumVtwf_ocv"
            End Get
        End Property

        Public ReadOnly Property NumOco_ocv() As String
            Get
                Return "NumOco_ocv"
            End Get
        End Property

        Public ReadOnly Property Empresa_ocv() As String
            Get
                Return "Empresa_ocv"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used as keys by GetField, IsColumnNull, SetColumnNull and the where,
    ''' aggregate and join builders.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_ocv As String = "Num_ocv"
        Public Const NumDoc_ocv As String = "NumDoc_ocv"
        Public Const Obs_ocv As String = "Obs_ocv"
        Public Const UsrCad_ocv As String = "UsrCad_ocv"
        Public Const DataCad_ocv As String = "DataCad_ocv"
        Public Const Status_ocv As String = "Status_ocv"
        Public Const NumVtwf_ocv As String = "NumVtwf_ocv"
        Public Const NumOco_ocv As String = "NumOco_ocv"
        Public Const Empresa_ocv As String = "Empresa_ocv"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Field slots, one per column, passed with the column name to GetField by every typed and
    ''' string property.
    ''' </summary>
    Private Class MyFields

        Private _Num_ocv As Field
        Private _NumDoc_ocv As Field
        Private _Obs_ocv As Field
        Private _UsrCad_ocv As Field
        Private _DataCad_ocv As Field
        Private _Status_ocv As Field
        Private _NumVtwf_ocv As Field
        Private _NumOco_ocv As Field
        Private _Empresa_ocv As Field

        Public Property Num_ocv() As Field
            Get
                Return _Num_ocv
            End Get
            Set(ByVal Value As Field)
                _Num_ocv = Value
            End Set
        End Property

        Public Property NumDoc_ocv() As Field
            Get
                Return _NumDoc_ocv
            End Get
            Set(ByVal Value As Field)
                _NumDoc_ocv = Value
            End Set
        End Property

        Public Property Obs_ocv() As Field
            Get
                Return _Obs_ocv
            End Get
            Set(ByVal Value As Field)
                _Obs_ocv = Value
            End Set
        End Property

        Public Property UsrCad_ocv() As Field
            Get
                Return _UsrCad_ocv
            End Get
            Set(ByVal Value As Field)
                _UsrCad_ocv = Value
            End Set
        End Property

        Public Property DataCad_ocv() As Field
            Get
                Return _DataCad_ocv
            End Get
            Set(ByVal Value As Field)
                _DataCad_ocv = Value
            End Set
        End Property

        Public Property Status_ocv() As Field
            Get
                Return _Status_ocv
            End Get
            Set(ByVal Value As Field)
                _Status_ocv = Value
            End Set
        End Property

        Public Property NumVtwf_ocv() As Field
            Get
                Return _NumVtwf_ocv
            End Get
            Set(ByVal Value As Field)
                _NumVtwf_ocv = Value
            End Set
        End Property

        Public Property NumOco_ocv() As Field
            Get
                Return _NumOco_ocv
            End Get
            Set(ByVal Value As Field)
                _NumOco_ocv = Value
            End Set
        End Property

        Public Property Empresa_ocv() As Field
            Get
                Return _Empresa_ocv
            End Get
            Set(ByVal Value As Field)
                _Empresa_ocv = Value
            End Set
        End Property

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed accessors pair the CLR type with the parameter's SQL type: Int32 for Int, String for
    ''' VarChar and NText, DateTime, Byte for TinyInt and Int16 for SmallInt.
    ''' </summary>
    Public Overridable Property Num_ocv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ocv, ColumnNames.Num_ocv))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ocv, ColumnNames.Num_ocv), Value)
        End Set
    End Property

    Public Overridable Property NumDoc_ocv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumDoc_ocv, ColumnNames.NumDoc_ocv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumDoc_ocv, ColumnNames.NumDoc_ocv), Value)
        End Set
    End Property

    Public Overridable Property Obs_ocv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_ocv, ColumnNames.Obs_ocv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_ocv, ColumnNames.Obs_ocv), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ocv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ocv, ColumnNames.UsrCad_ocv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ocv, ColumnNames.UsrCad_ocv), Value)
        End Set
    End Property

    Public Overridable Property DataCad_ocv As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ocv, ColumnNames.DataCad_ocv))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ocv, ColumnNames.DataCad_ocv), Value)
        End Set
    End Property

    Public Overridable Property Status_ocv As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_ocv, ColumnNames.Status_ocv))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_ocv, ColumnNames.Status_ocv), Value)
        End Set
    End Property

    Public Overridable Property NumVtwf_ocv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVtwf_ocv, ColumnNames.NumVtwf_ocv))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVtwf_ocv, ColumnNames.NumVtwf_ocv), Value)
        End Set
    End Property

    Public Overridable Property NumOco_ocv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOco_ocv, ColumnNames.NumOco_ocv))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumOco_ocv, ColumnNames.NumOco_ocv), Value)
        End Set
    End Property

    Public Overridable Property Empresa_ocv As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ocv, ColumnNames.Empresa_ocv))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ocv, ColumnNames.Empresa_ocv), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String views of the columns. A null column reads as String.Empty, and assigning String.Empty
    ''' stores a null. In VB, String.Empty = Nothing is True, so assigning Nothing also stores a
    ''' null.
    ''' </summary>
    Public Overridable Property s_Num_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ocv, ColumnNames.Num_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ocv)
            Else
                ' A non-empty value is converted by SetIntegerAsString and written through the
                ' typed Num_ocv setter. For example, "42" sets Num_ocv to the converted value, and
                ' "" makes the column null.
                Me.Num_ocv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumDoc_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumDoc_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.NumDoc_ocv, ColumnNames.NumDoc_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumDoc_ocv)
            Else
                ' NumDoc_ocv is part of the key, yet an empty string here still sets it to null
                ' rather than to an empty string.
                Me.NumDoc_ocv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_ocv, ColumnNames.Obs_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_ocv)
            Else
                Me.Obs_ocv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ocv, ColumnNames.UsrCad_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ocv)
            Else
                Me.UsrCad_ocv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ocv, ColumnNames.DataCad_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ocv)
            Else
                ' The text is converted by SetDateTimeAsString before going through the typed
                ' DataCad_ocv setter.
                Me.DataCad_ocv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ocv, ColumnNames.Status_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_ocv)
            Else
                ' The converted value must fit in a Byte, the type of Status_ocv.
                Me.Status_ocv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVtwf_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVtwf_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVtwf_ocv, ColumnNames.NumVtwf_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVtwf_ocv)
            Else
                Me.NumVtwf_ocv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOco_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumOco_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOco_ocv, ColumnNames.NumOco_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumOco_ocv)
            Else
                Me.NumOco_ocv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_ocv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_ocv) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ocv, ColumnNames.Empresa_ocv))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ocv)
            Else
                ' The converted value must fit in an Int16, the type of Empresa_ocv.
                Me.Empresa_ocv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Declarações"

    ''' <summary>
    ''' Runs the not-null checks. Catch followed by a bare Throw rethrows the same exception with
    ''' its stack trace kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objOcorrenciaVinculoInfo As OcorrenciaVinculoInfo)
        Try
            ValidaDadosNotNull(objOcorrenciaVinculoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumDoc_ocv As String, ByVal Num_ocv As Int32)


    End Sub

    ''' <summary>
    ''' Collects the name of each failing field into one comma-terminated list and throws once. For
    ''' example, a missing NumDoc_ocv and UsrCad_ocv give "NumDoc_ocv,UsrCad_ocv,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objOcorrenciaVinculoInfo As OcorrenciaVinculoInfo)
        Dim camposInvalidos As String = ""

        Try

            ' Only Nothing fails this check. An empty string passes.
            If objOcorrenciaVinculoInfo.NumDoc_ocv Is Nothing Then
                camposInvalidos += "NumDoc_ocv,"
            End If

            If objOcorrenciaVinculoInfo.UsrCad_ocv Is Nothing Then
                camposInvalidos += "UsrCad_ocv,"
            End If

            If objOcorrenciaVinculoInfo.DataCad_ocv = "#12:00:00 AM#" Then
                camposInvalidos += "DataCad_ocv,"
            End If

            ' Throws only if at least one field failed. The list, with its trailing comma, is the
            ' second argument.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info and then works as an upsert on the loaded recordset. If the key is found,
    ''' that row is overwritten; otherwise a new row is added. For example, with key ("D1", 3)
    ''' already loaded, its values are replaced, while a key that is not loaded appends a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objOcorrenciaVinculoInfo As OcorrenciaVinculoInfo)

        Try
            ValidaDados(objOcorrenciaVinculoInfo)
            ' With no rows loaded there is nothing to search, so a row is added straight away. An
            ' EOF view after FindByPrimaryKey is taken to mean that the key is not present.
            If RowCount <> 0 Then
                FindByPrimaryKey(objOcorrenciaVinculoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is written first. On a found row this rewrites it with the same values.
            Me.Num_ocv = objOcorrenciaVinculoInfo.Num_ocv
            Me.NumDoc_ocv = objOcorrenciaVinculoInfo.NumDoc_ocv
            ' Obs_ocv, NumVtwf_ocv and Empresa_ocv carry a null over from the info object. The
            ' other columns are always copied.
            If objOcorrenciaVinculoInfo.IsColumnNull(objOcorrenciaVinculoInfo.ColumnNames().Obs_ocv) Then
                MyBase.SetColumnNull(objOcorrenciaVinculoInfo.ColumnNames().Obs_ocv)
            Else
                Me.Obs_ocv = objOcorrenciaVinculoInfo.Obs_ocv
            End If
            Me.UsrCad_ocv = objOcorrenciaVinculoInfo.UsrCad_ocv
            Me.DataCad_ocv = objOcorrenciaVinculoInfo.DataCad_ocv
            Me.Status_ocv = objOcorrenciaVinculoInfo.Status_ocv
            If objOcorrenciaVinculoInfo.IsColumnNull(objOcorrenciaVinculoInfo.ColumnNames().NumVtwf_ocv) Then
                MyBase.SetColumnNull(objOcorrenciaVinculoInfo.ColumnNames().NumVtwf_ocv)
            Else
                Me.NumVtwf_ocv = objOcorrenciaVinculoInfo.NumVtwf_ocv
            End If
            Me.NumOco_ocv = objOcorrenciaVinculoInfo.NumOco_ocv
            If objOcorrenciaVinculoInfo.IsColumnNull(objOcorrenciaVinculoInfo.ColumnNames().Empresa_ocv) Then
                MyBase.SetColumnNull(objOcorrenciaVinculoInfo.ColumnNames().Empresa_ocv)
            Else
                Me.Empresa_ocv = objOcorrenciaVinculoInfo.Empresa_ocv
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info, then passes the whole info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objOcorrenciaVinculoInfo As OcorrenciaVinculoInfo)

        Try
            ValidaDados(objOcorrenciaVinculoInfo)

            MyBase.Insert(objOcorrenciaVinculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Same validation as Insert, then the base Alter receives the info object.
    ''' </summary>
    Public Sub Alter(ByVal objOcorrenciaVinculoInfo As OcorrenciaVinculoInfo)

        Try
            ValidaDados(objOcorrenciaVinculoInfo)

            MyBase.Alter(objOcorrenciaVinculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key pair and delegates to the info overload.
    ''' </summary>
    Public Sub Delete(ByVal NumDoc_ocv As String, ByVal Num_ocv As Int32)

        Try

            ValidaDELETE(NumDoc_ocv, Num_ocv)

            Dim objOcorrenciaVinculoInfo As New OcorrenciaVinculoInfo

            objOcorrenciaVinculoInfo.Num_ocv = Num_ocv
            objOcorrenciaVinculoInfo.NumDoc_ocv = NumDoc_ocv

            Delete(objOcorrenciaVinculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then also removes the matching row from the loaded recordset
    ''' so the local data stays in step.
    ''' </summary>
    Public Sub Delete(ByVal objOcorrenciaVinculoInfo As OcorrenciaVinculoInfo)
        Dim objOcorrenciaVinculo As New OcorrenciaVinculo

        Dim objOcorrenciaVinculoInfoTemp As OcorrenciaVinculoInfo

        Try

            ValidaDELETE(objOcorrenciaVinculoInfo.NumDoc_ocv, objOcorrenciaVinculoInfo.Num_ocv)
            MyBase.Delete(objOcorrenciaVinculoInfo)

            'estas 3 linhas foram inseridas para que o recordset não ficasse fora de linha
            ' porque os datacolumn ficavam sem valor
            If RowCount <> 0 Then
                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor,
                ' so they can be put back afterwards.
                ArmazenarPosicaoEFiltro()

                ' A fresh info object carrying only the two key values, so FindByPrimaryKey
                ' searches by key alone.
                objOcorrenciaVinculoInfoTemp = New OcorrenciaVinculoInfo

                objOcorrenciaVinculoInfoTemp.Num_ocv = objOcorrenciaVinculoInfo.Num_ocv
                objOcorrenciaVinculoInfoTemp.NumDoc_ocv = objOcorrenciaVinculoInfo.NumDoc_ocv
                FindByPrimaryKey(objOcorrenciaVinculoInfoTemp)

                ' If the row is not among the loaded rows, the view is at EOF and nothing is
                ' removed locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts the deletion for the current row only, leaving pending changes on
                    ' other rows untouched.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Pairs with ArmazenarPosicaoEFiltro. It sits outside any Finally block, so an
                ' exception raised after the position is stored leaves it unrun.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As OcorrenciaVinculoInfo

        Dim objOcorrenciaVinculoInfo As New OcorrenciaVinculoInfo

        ' The block runs only when the cursor is on a row, neither EOF nor BOF. Otherwise a
        ' blank info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objOcorrenciaVinculoInfo.Num_ocv = Me.Num_ocv
            objOcorrenciaVinculoInfo.NumDoc_ocv = Me.NumDoc_ocv
            ' Obs_ocv, NumVtwf_ocv and Empresa_ocv are copied only when not null, so they keep the
            ' info object's defaults. This matches the set of columns that AddNew turns back into
            ' nulls.
            If Not IsColumnNull("Obs_ocv") Then
                objOcorrenciaVinculoInfo.Obs_ocv = Me.Obs_ocv
            End If
            objOcorrenciaVinculoInfo.UsrCad_ocv = Me.UsrCad_ocv
            objOcorrenciaVinculoInfo.DataCad_ocv = Me.DataCad_ocv
            objOcorrenciaVinculoInfo.Status_ocv = Me.Status_ocv
            If Not IsColumnNull("NumVtwf_ocv") Then
                objOcorrenciaVinculoInfo.NumVtwf_ocv = Me.NumVtwf_ocv
            End If
            objOcorrenciaVinculoInfo.NumOco_ocv = Me.NumOco_ocv
            If Not IsColumnNull("Empresa_ocv") Then
                objOcorrenciaVinculoInfo.Empresa_ocv = Me.Empresa_ocv
            End If
        End If

        Return objOcorrenciaVinculoInfo

    End Function


#Region "Query Dinâmica"

    'Usar somente quando necessario utilizar joins e subquery
    'no maximo dois relacionamentos

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created on first access and handed to Query through SetJoins once. Later reads return the
    ''' same proxy, so joins added to it belong to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If IsNothing(_joins) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


#End Region


#End Region

End Class
