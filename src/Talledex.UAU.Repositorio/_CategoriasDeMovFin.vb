' Maps the CategoriasDeMovFin table onto the SqlClientEntity base, exposing its four columns as
' typed properties and as string-form properties over the base's current row, and building SQL
' text for load, insert, update and delete keyed on the single column Codigo_cmf. Where, Aggregate
' and Joins lazily create helper objects whose column properties register conditions on the base's
' shared Query object, so reading one of those properties has a side effect on the next query.
' AddNew, Insert and Alter first pass an Info object through ValidaDados. Delete removes the row
' through the base and then drops the matching row from the loaded data, saving and restoring the
' cursor position and filter around that step. The nested Parameters class is the one place the
' column names, SQL types and sizes are fixed; CreateParameters, GetInsertCommand,
' GetDeleteCommand, LoadByPrimaryKey and the clause helpers all read from it.
#Region "Includes"
Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Info = Talledex.UAU.DAL.Info

#End Region

' << Start Class >>
Public MustInherit Class _CategoriasDeMovFin
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name used by every SQL string and every where registration below,
    ''' so it is set here before any load or command can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CategoriasDeMovFin"
    End Sub

    ''' <summary>
    ''' Forwards to the base unchanged; the overload taking a CategoriasDeMovFinInfo further down
    ''' validates and fills the row, while this one only adds an empty row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table into the entity and returns the base's result; no parameters
    ''' are needed, so Nothing is passed instead of an empty dictionary.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' The key value is bound through the parameters dictionary rather than concatenated into the
    ''' SQL, and the WHERE text comes from the base's GetWherePrimaryKey, so the key column name is
    ''' never written here.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cmf As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim sqlDeParameter As String = ""
        parameters.Add(_CategoriasDeMovFin.Parameters.Codigo_cmf, Codigo_cmf)
        ' The text returned by CriaDeclaracaoParametros is placed ahead of the SELECT, so the
        ' statement sent carries the parameter declaration first and the query after it.
        Dim declaracaoParameter As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        sqlDeParameter = declaracaoParameter & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlDeParameter
        sqlDeParameter = sqlDeParameter & MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlDeParameter, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached instance for ColumnNamesCOM; it stays Nothing until the first call and is then reused
    ''' for the life of the entity.
    ''' </summary>
    Private gs As CategoriasDeMovFinColumnNames

    ''' <summary>
    ''' Returns the same CategoriasDeMovFinColumnNames object on every call, giving COM clients the
    ''' column names that the ComVisible(False) ColumnNames class hides from them.
    ''' </summary>
    Public Function ColumnNamesCOM() As CategoriasDeMovFinColumnNames
        If gs Is Nothing Then
            gs = New CategoriasDeMovFinColumnNames()
        End If
        Return gs
    End Function

    ''' <summary>
    ''' Passes the cached Field slot from fields together with the column name to GetField, then
    ''' reads or writes the value through the base's string accessors on the current row.
    ''' </summary>
    Public Overridable Property Codigo_cmf() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Codigo_cmf, "Codigo_cmf"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Codigo_cmf, "Codigo_cmf"), Value)
        End Set
    End Property

    Public Overridable Property Desc_cmf() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Desc_cmf, "Desc_cmf"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Desc_cmf, "Desc_cmf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed column; the string-form counterpart s_AtInat_cmf is the way to read or write a
    ''' null here.
    ''' </summary>
    Public Overridable Property AtInat_cmf() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.AtInat_cmf, "AtInat_cmf"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.AtInat_cmf, "AtInat_cmf"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_cmf() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.Anexos_cmf, "Anexos_cmf"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Anexos_cmf, "Anexos_cmf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the key: a null column reads as String.Empty, and assigning String.Empty sets
    ''' the column to null, so an empty string cannot be stored as a value through this property.
    ''' </summary>
    Public Overridable Property s_Codigo_cmf() As String
        Get
            If Me.IsColumnNull("Codigo_cmf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Codigo_cmf, "Codigo_cmf"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The comparison is against String.Empty only, so any other text, including
            ' whitespace, is converted and stored through the typed property.
            If String.Empty = Value Then
                Me.SetColumnNull("Codigo_cmf")
            Else
                Me.Codigo_cmf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Desc_cmf() As String
        Get
            If Me.IsColumnNull("Desc_cmf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Desc_cmf, "Desc_cmf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Desc_cmf")
            Else
                Me.Desc_cmf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the byte columns the string form converts in both directions: GetByteAsString formats
    ''' the stored byte, and SetByteAsString parses the text before it reaches the typed AtInat_cmf
    ''' setter.
    ''' </summary>
    Public Overridable Property s_AtInat_cmf() As String
        Get
            If Me.IsColumnNull("AtInat_cmf") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_cmf, "AtInat_cmf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("AtInat_cmf")
            Else
                Me.AtInat_cmf = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_cmf() As String
        Get
            If Me.IsColumnNull("Anexos_cmf") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_cmf, "Anexos_cmf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_cmf")
            Else
                Me.Anexos_cmf = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One Field slot per column, all starting as Nothing; every typed getter and setter passes the
    ''' matching slot to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Plain holder of four Field slots with no logic of its own; it is private, so only the column
    ''' properties of this class touch it.
    ''' </summary>
    Private Class MyFields

        Public Property Codigo_cmf() As Field
            Get
                Return Me._Codigo_cmf
            End Get
            Set(ByVal Value As Field)
                Me._Codigo_cmf = Value
            End Set
        End Property
        Private _Codigo_cmf As Field

        Public Property Desc_cmf() As Field
            Get
                Return Me._Desc_cmf
            End Get
            Set(ByVal Value As Field)
                Me._Desc_cmf = Value
            End Set
        End Property
        Private _Desc_cmf As Field

        Public Property AtInat_cmf() As Field
            Get
                Return Me._AtInat_cmf
            End Get
            Set(ByVal Value As Field)
                Me._AtInat_cmf = Value
            End Set
        End Property
        Private _AtInat_cmf As Field

        Public Property Anexos_cmf() As Field
            Get
                Return Me._Anexos_cmf
            End Get
            Set(ByVal Value As Field)
                Me._Anexos_cmf = Value
            End Set
        End Property
        Private _Anexos_cmf As Field

    End Class

    ' Where Clause
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first access with this entity as owner and then reused, so conditions cached in
    ''' it persist until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New _CategoriasDeMovFin.WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity gives access to Query and QuerySource, which every condition built by this
        ''' clause is registered against.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_cmf() As WhereParameter
                Get
                    ' The column name and the matching parameter from Parameters are paired here;
                    ' changing one without the other would compare a column against a parameter of
                    ' another name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cmf, Parameters.Codigo_cmf, WhereParameter.Operand.Equal)
                    ' Registration is keyed by QuerySource, which ties the condition to this table
                    ' when the query also has joins.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cmf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cmf, Parameters.Desc_cmf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cmf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cmf, Parameters.AtInat_cmf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cmf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cmf, Parameters.Anexos_cmf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The tear-off object is created once and reused; the condition-creating behaviour lives
        ''' in its properties, not in the object itself.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Caches the first condition taken from TearOff, so repeated reads of Where.Codigo_cmf
        ''' return the same object and register it only once, unlike reading TearOff.Codigo_cmf
        ''' directly.
        ''' </summary>
        Public ReadOnly Property Codigo_cmf() As WhereParameter
            Get
                If _Codigo_cmf_W Is Nothing Then
                    _Codigo_cmf_W = TearOff.Codigo_cmf
                End If
                Return _Codigo_cmf_W
            End Get
        End Property

        Private _Codigo_cmf_W As WhereParameter = Nothing
        Public ReadOnly Property Desc_cmf() As WhereParameter
            Get
                If _Desc_cmf_W Is Nothing Then
                    _Desc_cmf_W = TearOff.Desc_cmf
                End If
                Return _Desc_cmf_W
            End Get
        End Property

        Private _Desc_cmf_W As WhereParameter = Nothing
        Public ReadOnly Property AtInat_cmf() As WhereParameter
            Get
                If _AtInat_cmf_W Is Nothing Then
                    _AtInat_cmf_W = TearOff.AtInat_cmf
                End If
                Return _AtInat_cmf_W
            End Get
        End Property

        Private _AtInat_cmf_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_cmf() As WhereParameter
            Get
                If _Anexos_cmf_W Is Nothing Then
                    _Anexos_cmf_W = TearOff.Anexos_cmf
                End If
                Return _Anexos_cmf_W
            End Get
        End Property

        Private _Anexos_cmf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed: clearing only the caches would leave the old conditions in Query,
        ''' and flushing only would leave cached objects that are no longer registered and that
        ''' later reads would not register again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_cmf_W = Nothing
            _Desc_cmf_W = Nothing
            _AtInat_cmf_W = Nothing
            _Anexos_cmf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ' Aggregate Clause
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Same lazy pattern as Where; the AggregateClause lives as long as the entity unless its reset
    ''' is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New _CategoriasDeMovFin.AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_cmf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cmf, Parameters.Codigo_cmf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cmf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cmf, Parameters.Desc_cmf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cmf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cmf, Parameters.AtInat_cmf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cmf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cmf, Parameters.Anexos_cmf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Caches the first aggregate parameter per column, so reading it again returns the same
        ''' object and does not register a second aggregate.
        ''' </summary>
        Public ReadOnly Property Codigo_cmf() As AggregateParameter
            Get
                If _Codigo_cmf_W Is Nothing Then
                    _Codigo_cmf_W = TearOff.Codigo_cmf
                End If
                Return _Codigo_cmf_W
            End Get
        End Property

        Private _Codigo_cmf_W As AggregateParameter = Nothing
        Public ReadOnly Property Desc_cmf() As AggregateParameter
            Get
                If _Desc_cmf_W Is Nothing Then
                    _Desc_cmf_W = TearOff.Desc_cmf
                End If
                Return _Desc_cmf_W
            End Get
        End Property

        Private _Desc_cmf_W As AggregateParameter = Nothing
        Public ReadOnly Property AtInat_cmf() As AggregateParameter
            Get
                If _AtInat_cmf_W Is Nothing Then
                    _AtInat_cmf_W = TearOff.AtInat_cmf
                End If
                Return _AtInat_cmf_W
            End Get
        End Property

        Private _AtInat_cmf_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_cmf() As AggregateParameter
            Get
                If _Anexos_cmf_W Is Nothing Then
                    _Anexos_cmf_W = TearOff.Anexos_cmf
                End If
                Return _Anexos_cmf_W
            End Get
        End Property

        Private _Anexos_cmf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the four cached aggregate parameters and flushes them from Query together, for
        ''' the same reason given for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_cmf_W = Nothing
            _Desc_cmf_W = Nothing
            _AtInat_cmf_W = Nothing
            _Anexos_cmf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#Region "_CategoriasDeMovFinCollection"
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example,
    ''' with 3 rows, Item(2) calls MoveNext twice. Item(5) calls it 2 times, one time fewer
    ''' than there are rows. Item(0) and negative indexes only rewind. With no rows, no
    ''' MoveNext is called.
    ''' </summary>
    Public Sub Item(Index As Int32)

        ' This branch is tested first, so an index at or past RowCount leaves the cursor on the
        ' last row rather than stepping beyond it.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            ' Rewinding first makes the index absolute from the first row, so the result does not
            ' depend on where the cursor was before the call.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins; unlike Where, its column properties look up an
    ''' existing condition by column name and add one only when none is stored yet.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        <ComVisible(False)>
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' Holds the JoinParameter directly, so conditions created here go straight into that
            ''' parameter's JoinConditions dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_cmf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The dictionary is keyed by the bare column name, so a second read returns
                    ' the stored condition instead of adding a duplicate.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cmf) Then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_cmf)
                    Else
                        ' The new condition compares this column with Equal and carries the
                        ' literal table name CategoriasDeMovFin; the literal would need to change
                        ' alongside QuerySource.
                        where = New JoinCondition(ColumnNames.Codigo_cmf, Parameters.Codigo_cmf, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeMovFin")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property Desc_cmf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_cmf) Then
                        where = Me._clause.JoinConditions(ColumnNames.Desc_cmf)
                    Else
                        where = New JoinCondition(ColumnNames.Desc_cmf, Parameters.Desc_cmf, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeMovFin")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property AtInat_cmf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cmf) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_cmf)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_cmf, Parameters.AtInat_cmf, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeMovFin")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property Anexos_cmf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cmf) Then
                        where = Me._clause.JoinConditions(ColumnNames.Anexos_cmf)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_cmf, Parameters.Anexos_cmf, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeMovFin")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The tear-off is built once per JoinClause over the same JoinParameter that the clause
        ''' wraps.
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
        ''' Result columns are kept on the JoinParameter, not on this wrapper, so they survive when
        ''' Joins returns a fresh JoinClause for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the four cached ones together, so later reads build
        ''' fresh conditions instead of handing back objects no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_cmf_J = Nothing
            _Desc_cmf_J = Nothing
            _AtInat_cmf_J = Nothing
            _Anexos_cmf_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of this join to a parameter, optionally qualified by another join's
        ''' alias, and returns the existing condition when one is already stored under the same key.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim column_name As String

            ' With no source clause the key is the parameter name without its at sign; with one it
            ' is bracketed alias and column, so a clause with alias C and parameter @Desc_cmf
            ' gives the key [C].[Desc_cmf].
            If FromJoinClause Is Nothing Then
                column_name = ColumnParameter.Name.Replace("@", "")
            Else
                column_name = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim item As JoinCondition
            ' When the key already exists the stored condition is returned as it is, and the
            ' Operand passed in is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(column_name) Then
                item = _joinparameter.JoinConditions(column_name)
            Else
                item = New JoinCondition(column_name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(item)
            End If

            Return item
        End Function

        ''' <summary>
        ''' Per-wrapper cache of the Codigo_cmf condition; since the dictionary lookup in TearOff
        ''' already prevents duplicates, this only saves the lookup on later reads.
        ''' </summary>
        Private _Codigo_cmf_J As JoinCondition = Nothing
        Public ReadOnly Property Codigo_cmf() As JoinCondition
            Get
                If _Codigo_cmf_J Is Nothing Then
                    _Codigo_cmf_J = TearOff.Codigo_cmf
                End If
                Return _Codigo_cmf_J
            End Get
        End Property

        Private _Desc_cmf_J As JoinCondition = Nothing
        Public ReadOnly Property Desc_cmf() As JoinCondition
            Get
                If _Desc_cmf_J Is Nothing Then
                    _Desc_cmf_J = TearOff.Desc_cmf
                End If
                Return _Desc_cmf_J
            End Get
        End Property

        Private _AtInat_cmf_J As JoinCondition = Nothing
        Public ReadOnly Property AtInat_cmf() As JoinCondition
            Get
                If _AtInat_cmf_J Is Nothing Then
                    _AtInat_cmf_J = TearOff.AtInat_cmf
                End If
                Return _AtInat_cmf_J
            End Get
        End Property

        Private _Anexos_cmf_J As JoinCondition = Nothing
        Public ReadOnly Property Anexos_cmf() As JoinCondition
            Get
                If _Anexos_cmf_J Is Nothing Then
                    _Anexos_cmf_J = TearOff.Anexos_cmf
                End If
                Return _Anexos_cmf_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing
    End Class

#End Region

#Region "Joins"

    <ComVisible(False)>
    Public Class JoinsProxy

        Inherits ListJoinsParameter
        ''' <summary>
        ''' Shadows the base indexer so callers get a JoinClause wrapper instead of the raw
        ''' JoinParameter; an unknown alias yields Nothing rather than an error.
        ''' </summary>
        Default Public Shadows ReadOnly _
                            Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup, so its cached conditions and
                    ' tear-off are not kept between calls, while the conditions stored in the
                    ' JoinParameter are.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first access the proxy is created and handed to Query through SetJoins, so joins added
    ''' later through this same object are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Runs the null checks for required fields and rethrows any exception unchanged, so the caller
    ''' receives the original exception type, including ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDados(objCategoriasDeMovFinInfo As CategoriasDeMovFinInfo)

        Try
            ' Checa se tem preenchimento em NULL nos Itens not null.
            Me.ValidaDadosNotNull(objCategoriasDeMovFinInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Codigo_cmf As String)

    End Sub

    ' Validação de Nulls
    Private Sub ValidaDadosNotNull(objCategoriasDeMovFinInfo As CategoriasDeMovFinInfo)

        ' Collects the name of each missing required field with a trailing comma; when both are
        ' Nothing the text is Codigo_cmf,Desc_cmf, and that list goes into the exception.
        Dim campos As String = ""
        Try

            ' Only Codigo_cmf and Desc_cmf are treated as required here; AtInat_cmf and Anexos_cmf
            ' are not checked.
            If objCategoriasDeMovFinInfo.Codigo_cmf Is Nothing Then
                campos = campos & "Codigo_cmf,"
            End If

            If objCategoriasDeMovFinInfo.Desc_cmf Is Nothing Then
                campos = campos & "Desc_cmf,"
            End If

            ' All fields are checked before throwing, so one exception names every missing field
            ' instead of stopping at the first one.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upsert into the loaded rows: when a row with the same key is already loaded it is
    ''' overwritten in place, and otherwise a new row is added before the values are copied.
    ''' </summary>
    Public Overloads Sub AddNew(objCategoriasDeMovFinInfo As CategoriasDeMovFinInfo)

        Try
            ' Existe a sobrecarga de Adonew para mandar Info. Porém tem que validar os dados antes
            ValidaDados(objCategoriasDeMovFinInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly and
            ' FindByPrimaryKey is not called.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objCategoriasDeMovFinInfo)

                ' EOF after the search means no loaded row has this key; when it is not EOF the
                ' cursor is left on the found row, and the assignments below overwrite it.
                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Codigo_cmf = objCategoriasDeMovFinInfo.Codigo_cmf
            Desc_cmf = objCategoriasDeMovFinInfo.Desc_cmf
            AtInat_cmf = objCategoriasDeMovFinInfo.AtInat_cmf
            ' A null Anexos_cmf in the Info becomes a null column instead of a copied value, the
            ' reverse of the check GetInfoData makes on this column.
            If (objCategoriasDeMovFinInfo.IsColumnNull(objCategoriasDeMovFinInfo.ColumnNames().Anexos_cmf)) Then
                SetColumnNull(objCategoriasDeMovFinInfo.ColumnNames().Anexos_cmf)
            Else
                Anexos_cmf = objCategoriasDeMovFinInfo.Anexos_cmf
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates before handing the Info to the base insert, so a missing required field raises
    ''' ExceptionValoresInvalidos before any database call.
    ''' </summary>
    Public Sub [Insert](objCategoriasDeMovFinInfo As CategoriasDeMovFinInfo)

        Try
            ValidaDados(objCategoriasDeMovFinInfo)
            MyBase.Insert(objCategoriasDeMovFinInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validation as Insert, applied before the base update.
    ''' </summary>
    Public Sub Alter(objCategoriasDeMovFinInfo As CategoriasDeMovFinInfo)

        Try
            ValidaDados(objCategoriasDeMovFinInfo)
            MyBase.Alter(objCategoriasDeMovFinInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info holding only the key and passes it to the Info overload, so both delete paths
    ''' go through the same base call and in-memory cleanup.
    ''' </summary>
    Public Sub Delete(Codigo_cmf As String)

        Try
            ValidaDELETE(Codigo_cmf)
            Dim entity As New CategoriasDeMovFinInfo()

            entity.Codigo_cmf = Codigo_cmf
            Me.Delete(entity)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(objCategoriasDeMovFinInfo As CategoriasDeMovFinInfo)

        Dim entity As New CategoriasDeMovFin()

        Try
            ' Runs ahead of the base delete, so anything thrown here stops the deletion before the
            ' database is touched.
            ValidaDELETE(objCategoriasDeMovFinInfo.Codigo_cmf)

            ' Salva a Linha para Deletar.
            MyBase.Delete(objCategoriasDeMovFinInfo)

            ' O Metodo de Delete DEVE recarregar todos as linhas da Consulta para evitar de ficar con a linha do where em memoria.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved
                ' here and restored after the loaded row is removed.
                Me.ArmazenarPosicaoEFiltro()

                Dim e As New CategoriasDeMovFinInfo()

                ' Only the key is copied, which is all FindByPrimaryKey needs to locate the row.
                e.Codigo_cmf = objCategoriasDeMovFinInfo.Codigo_cmf
                Me.FindByPrimaryKey(e)

                ' When the deleted key is not among the loaded rows, the view is left as it was
                ' and only the saved position and filter are restored.
                If Not Me.DefaultView.EOF() Then
                    ' Removes just the current row from the view and then accepts that change for
                    ' the same row alone, leaving the other loaded rows untouched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. When the view is at BOF or EOF, with no current
    ''' row, the Info is returned with its defaults.
    ''' </summary>
    Public Function GetInfoData() As CategoriasDeMovFinInfo

        Dim Info As New CategoriasDeMovFinInfo()

        If Not MyBase.DefaultView.EOF() AndAlso Not MyBase.DefaultView.BOF() Then
            Info.Codigo_cmf = Codigo_cmf
            Info.Desc_cmf = Desc_cmf
            Info.AtInat_cmf = AtInat_cmf
            ' Anexos_cmf is copied only when the column is not null, so a null stays unset in the
            ' Info instead of being read through the byte getter.
            If Not IsColumnNull("Anexos_cmf") Then
                Info.Anexos_cmf = Anexos_cmf
            End If
        End If

        Return (Info)

    End Function

    ''' <summary>
    ''' Builds the INSERT from the parameters that CreateParameters appends, so the column list and
    ''' the placeholders always come from the same loop in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim Cmd As Command = New CommandClass()
        Dim csvColumnNames As New StringBuilder()
        Dim csvParameterNames As New StringBuilder()
        Cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(Cmd)

        ' Each parameter adds its name without the at sign as a bracketed column and one
        ' positional placeholder; with four parameters this gives
        ' [Codigo_cmf],[Desc_cmf],[AtInat_cmf],[Anexos_cmf] and ?,?,?,?.
        For Each p As UAUADODB.Parameter In Cmd.Parameters
            csvColumnNames.Append("[")
            csvColumnNames.Append(p.Name.Replace("@", ""))
            csvColumnNames.Append("],")
            csvParameterNames.Append("?,")
        Next

        ' ToString with length minus one drops the trailing comma from each list; the placeholders
        ' are positional, so the values must be bound in the same order CreateParameters uses.
        Cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", MyBase.QuerySource, csvColumnNames.ToString(0, csvColumnNames.Length - 1), csvParameterNames.ToString(0, csvParameterNames.Length - 1))
        Return (Cmd)
    End Function

    ''' <summary>
    ''' Appends all four parameters and lets the base build the UPDATE text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim Cmd As Command = New CommandClass()
        Cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(Cmd)
        Cmd.CommandText = MyBase.GetSQLUpdate(Cmd.Parameters)
        Return (Cmd)
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, matching the single field returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlDeParameter As New StringBuilder()
        Dim Cmd As Command = New CommandClass()


        Cmd.CommandType = CommandTypeEnum.adCmdText

        Cmd.Parameters.Append(Parameters.Codigo_cmf)
        ' The declaration text becomes the start of CommandText, and the DELETE is appended after
        ' it on the next line.
        Cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(Cmd)

        Cmd.CommandText = Cmd.CommandText & "DELETE FROM " & "[" & Me.QuerySource & "]" & " WHERE " & MyBase.GetWherePrimaryKey()

        Return (Cmd)
    End Function

    ''' <summary>
    ''' Fixes the parameter order used by insert and update; adding a column here also adds it to
    ''' the generated INSERT column list and placeholders.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        cmd.Parameters.Append(Parameters.Codigo_cmf)
        cmd.Parameters.Append(Parameters.Desc_cmf)
        cmd.Parameters.Append(Parameters.AtInat_cmf)
        cmd.Parameters.Append(Parameters.Anexos_cmf)
    End Sub

    ''' <summary>
    ''' Codigo_cmf is the sole key column, matching the only parameter bound in LoadByPrimaryKey and
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return (New String() {"Codigo_cmf"})
    End Function

#Region "Columns"

    ''' <summary>
    ''' Constants for the column names, used by the clause helpers as condition keys;
    ''' ComVisible(False) hides them from COM, which uses CategoriasDeMovFinColumnNames instead.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Codigo_cmf As String = "Codigo_cmf"
        Public Const Desc_cmf As String = "Desc_cmf"
        Public Const AtInat_cmf As String = "AtInat_cmf"
        Public Const Anexos_cmf As String = "Anexos_cmf"

    End Class

    ''' <summary>
    ''' Exposes the same names as instance properties for COM clients; each property returns the
    ''' matching ColumnNames constant, so the two cannot drift apart.
    ''' </summary>
    <ComClass()>
    Public Class CategoriasDeMovFinColumnNames

        Public ReadOnly Property Codigo_cmf As String
            Get
                Return ColumnNames.Codigo_cmf
            End Get
        End Property
        Public ReadOnly Property Desc_cmf As String
            Get
                Return ColumnNames.Desc_cmf
            End Get
        End Property
        Public ReadOnly Property AtInat_cmf As String
            Get
                Return ColumnNames.AtInat_cmf
            End Get
        End Property
        Public ReadOnly Property Anexos_cmf As String
            Get
                Return ColumnNames.Anexos_cmf
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again, so every read returns a new Parameter object
    ''' and appending one to a Command never shares it with another Command.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_cmf() As UAUADODB.Parameter
            Get
                ' VarChar with size 5, the declared length of the key parameter used in lookups,
                ' deletes and conditions.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cmf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_cmf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_cmf", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_cmf() As UAUADODB.Parameter
            Get
                ' TinyInt parameters are created with size 0, the same value used for both byte
                ' columns.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cmf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_cmf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cmf", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

#End Region

End Class
' << Class End >>
