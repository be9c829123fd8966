' Maps the LogQtdeLicencasUso table onto an entity derived from SqlClientEntity, exposing its
' three columns as typed and string properties over the current row. The nested WhereClause,
' AggregateClause and JoinClause builders each push conditions into the entity's shared Query
' object, keyed by the names in ColumnNames and typed by the ADO parameters from Parameters. The
' command builders take their column list from CreateParameters and their table name from
' QuerySource, which the constructor sets before anything else runs. The info-object methods
' (AddNew, Insert, Alter, Delete) validate first, then hand off to the base class and keep the
' local rowset in step.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Encapsulates the 'LogQtdeLicencasUso' table
''' </summary>
Public MustInherit Class _LogQtdeLicencasUso
    Inherits SqlClientEntity

    ''' <summary>
    ''' Every query and command in this class reads QuerySource, so it must be set here before
    ''' LoadAll, the command builders or any where tear-off is used.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "LogQtdeLicencasUso"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query. The properties here cache the
    ''' parameter they first get from TearOff, so repeated reads of the same column reuse one filter
    ''' instead of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each getter below builds a fresh parameter and registers it on the query at once.
        ''' Reading the same property twice therefore adds two filters, which is why WhereClause
        ''' caches the result.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_loglu() As WhereParameter
                Get
                    ' Pairs the column name with its typed ADO parameter and the Equal operand,
                    ' then registers it under the entity's QuerySource. For example, reading
                    ' Where.Num_loglu once yields a single Num_loglu equality filter on
                    ' LogQtdeLicencasUso.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_loglu, Parameters.Num_loglu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLicencaUso_Loglu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLicencaUso_Loglu, Parameters.NumLicencaUso_Loglu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Loglu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Loglu, Parameters.DataCad_Loglu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region	' TearOff's

        ''' <summary>
        ''' The first read goes through TearOff and adds the filter to the query. Later reads return
        ''' the same object, so callers can set its value without adding duplicates.
        ''' </summary>
        Public ReadOnly Property Num_loglu() As WhereParameter
            Get
                If _Num_loglu_W Is Nothing Then
                    _Num_loglu_W = TearOff.Num_loglu
                End If
                Return _Num_loglu_W
            End Get
        End Property

        Public ReadOnly Property NumLicencaUso_Loglu() As WhereParameter
            Get
                If _NumLicencaUso_Loglu_W Is Nothing Then
                    _NumLicencaUso_Loglu_W = TearOff.NumLicencaUso_Loglu
                End If
                Return _NumLicencaUso_Loglu_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Loglu() As WhereParameter
            Get
                If _DataCad_Loglu_W Is Nothing Then
                    _DataCad_Loglu_W = TearOff.DataCad_Loglu
                End If
                Return _DataCad_Loglu_W
            End Get
        End Property

        Private _Num_loglu_W As WhereParameter = Nothing
        Private _NumLicencaUso_Loglu_W As WhereParameter = Nothing
        Private _DataCad_Loglu_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters together with the query's filters. If the caches survived
        ''' the flush, the properties would hand back parameters the query no longer contains.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_loglu_W = Nothing
            _NumLicencaUso_Loglu_W = Nothing
            _DataCad_Loglu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created lazily and kept, so all cached where properties share one tear-off bound to this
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
    End Class

    ''' <summary>
    ''' Same caching pattern as WhereClause, but the parameters are registered as aggregate
    ''' parameters on the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause


        Public ReadOnly Property Num_loglu() As AggregateParameter
            Get
                If _Num_loglu_W Is Nothing Then
                    _Num_loglu_W = TearOff.Num_loglu
                End If
                Return _Num_loglu_W
            End Get
        End Property

        Public ReadOnly Property NumLicencaUso_Loglu() As AggregateParameter
            Get
                If _NumLicencaUso_Loglu_W Is Nothing Then
                    _NumLicencaUso_Loglu_W = TearOff.NumLicencaUso_Loglu
                End If
                Return _NumLicencaUso_Loglu_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Loglu() As AggregateParameter
            Get
                If _DataCad_Loglu_W Is Nothing Then
                    _DataCad_Loglu_W = TearOff.DataCad_Loglu
                End If
                Return _DataCad_Loglu_W
            End Get
        End Property

        Private _Num_loglu_W As AggregateParameter = Nothing
        Private _NumLicencaUso_Loglu_W As AggregateParameter = Nothing
        Private _DataCad_Loglu_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the three caches and flushes the query's aggregate list, so the next read of a
        ''' column property registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_loglu_W = Nothing
            _NumLicencaUso_Loglu_W = Nothing
            _DataCad_Loglu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each getter creates an aggregate parameter and adds it to the query without an operand
        ''' or query source. A repeated read adds another aggregate, so go through the cached
        ''' AggregateClause properties.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_loglu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_loglu, Parameters.Num_loglu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLicencaUso_Loglu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLicencaUso_Loglu, Parameters.NumLicencaUso_Loglu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Loglu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Loglu, Parameters.DataCad_Loglu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	' AggregateParameter TearOffs

    End Class


    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds join conditions on this table's columns
    ''' to it. A new wrapper is built on each Joins lookup, so its cached conditions last only as
    ''' long as the wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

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
        ''' Unlike the where tear-offs, these look in the join's JoinConditions dictionary by column
        ''' name first. Repeated reads, even through different JoinClause wrappers for the same
        ''' alias, return the same condition rather than adding a second.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_loglu() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_loglu) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_loglu)
                    Else
                        ' A new condition uses Equal and carries the table name as its last
                        ' argument; it is stored under ColumnNames.Num_loglu, the key the
                        ' ContainsKey check above tests.
                        where = New JoinCondition(ColumnNames.Num_loglu, Parameters.Num_loglu, "", WhereParameter.Operand.Equal, False, Nothing, "LogQtdeLicencasUso")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLicencaUso_Loglu() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLicencaUso_Loglu) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumLicencaUso_Loglu)
                    Else
                        where = New JoinCondition(ColumnNames.NumLicencaUso_Loglu, Parameters.NumLicencaUso_Loglu, "", WhereParameter.Operand.Equal, False, Nothing, "LogQtdeLicencasUso")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Loglu() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Loglu) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_Loglu)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_Loglu, Parameters.DataCad_Loglu, "", WhereParameter.Operand.Equal, False, Nothing, "LogQtdeLicencasUso")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Names a column of the joined table to be returned in the result set, passed straight to
        ''' the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the join's condition dictionary and the three cached conditions together. If the
        ''' caches were kept, the properties would return conditions no longer attached to the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _Num_loglu_J = Nothing
            _NumLicencaUso_Loglu_J = Nothing
            _DataCad_Loglu_J = Nothing

        End Sub

        ''' <summary>
        ''' Links a condition to a column of another joined table, or to a bare column name when
        ''' FromJoinClause is Nothing. The key is built from the parameter name without "@"; a
        ''' second call with the same key returns the existing condition and ignores the Operand
        ''' passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim strColumnName As String

            If FromJoinClause Is Nothing Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, an alias of L2 and a parameter named @NumLicencaUso_Loglu give the
                ' key [L2].[NumLicencaUso_Loglu].
                strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                where = Me._joinparameter.JoinConditions(strColumnName)
            Else

                ' The condition is built with no table name, unlike the tear-off conditions,
                ' because the column may belong to another joined table.
                where = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)


                Me._joinparameter.AddJoinCondition(where)

            End If
            Return where

        End Function

        ''' <summary>
        ''' Caches the condition from TearOff, which itself reuses any condition already stored in
        ''' the dictionary under this column name.
        ''' </summary>
        Public ReadOnly Property Num_loglu() As JoinCondition
            Get
                If _Num_loglu_J Is Nothing Then
                    _Num_loglu_J = TearOff.Num_loglu
                End If
                Return _Num_loglu_J
            End Get
        End Property

        Public ReadOnly Property NumLicencaUso_Loglu() As JoinCondition
            Get
                If _NumLicencaUso_Loglu_J Is Nothing Then
                    _NumLicencaUso_Loglu_J = TearOff.NumLicencaUso_Loglu
                End If
                Return _NumLicencaUso_Loglu_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Loglu() As JoinCondition
            Get
                If _DataCad_Loglu_J Is Nothing Then
                    _DataCad_Loglu_J = TearOff.DataCad_Loglu
                End If
                Return _DataCad_Loglu_J
            End Get
        End Property

        Private _Num_loglu_J As JoinCondition = Nothing
        Private _NumLicencaUso_Loglu_J As JoinCondition = Nothing
        Private _DataCad_Loglu_J As JoinCondition = Nothing

    End Class

#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one field slot per column. The typed properties pass each slot, together with its
    ''' column name, to the base GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Num_loglu As UAUADODB.Field
        Public Property NumLicencaUso_Loglu As UAUADODB.Field
        Public Property DataCad_Loglu As UAUADODB.Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and kept, so its cached filters stay linked to this entity's Query
    ''' until WhereClauseReset is called.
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
    ''' Created lazily on first use, like Where, and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Properties"

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with a plain SELECT *, leaving the table name unbracketed,
    ''' unlike the other statements built here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
    End Function

    ''' <summary>
    ''' Builds a parameterized query: CriaDeclaracaoParametros turns the parameter list into
    ''' declaration text, then the SELECT is appended with the key condition supplied by the base
    ''' class. The key value travels in listParameters, keyed by the Num_loglu parameter object,
    ''' rather than being written into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_loglu As Integer) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim strWHERE As String = ""
        listParameters.Add(Parameters.Num_loglu, Num_loglu)

        Dim stringParam As String = ""
        stringParam = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        stringParam = stringParam & "SELECT "

        stringParam = stringParam & "* FROM [" & Me.QuerySource & "] WHERE "

        strWHERE = MyBase.GetWherePrimaryKey()

        stringParam = stringParam & strWHERE

        Return MyBase.LoadFromSql(stringParam, listParameters)

    End Function

    ''' <summary>
    ''' Maintains a collection strings that have the table columns names.
    ''' </summary>
    Public Function ColumnNamesCOM() As LogQtdeLicencasUsoColumnNames
        ' A Static local in an instance method belongs to each instance, so each entity builds its
        ' own column-name object on first call and returns it after that.
        Static _ColumnNames As LogQtdeLicencasUsoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New LogQtdeLicencasUsoColumnNames()
        End If
        Return _ColumnNames
    End Function


    ''' <summary>
    ''' Reads and writes the current row's Num_loglu through the base Integer helpers. The
    ''' DataCad_Loglu property below follows the same pattern with the DateTime helpers.
    ''' </summary>
    Public Overridable Property Num_loglu As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_loglu, "Num_loglu"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_loglu, "Num_loglu"), Value)
        End Set
    End Property

    Public Overridable Property NumLicencaUso_Loglu As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLicencaUso_Loglu, "NumLicencaUso_Loglu"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLicencaUso_Loglu, "NumLicencaUso_Loglu"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Loglu As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Loglu, "DataCad_Loglu"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Loglu, "DataCad_Loglu"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Gives a string view in which a null column reads as String.Empty. The setter works the other
    ''' way: an empty string sets the column to null, and any other text is converted by
    ''' SetIntegerAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_loglu As String
        Get
            If Me.IsColumnNull("Num_loglu") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_loglu, "Num_loglu"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_loglu")
            Else
                Me.Num_loglu = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumLicencaUso_Loglu As String
        Get
            If Me.IsColumnNull("NumLicencaUso_Loglu") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLicencaUso_Loglu, "NumLicencaUso_Loglu"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumLicencaUso_Loglu")
            Else
                Me.NumLicencaUso_Loglu = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the integer string properties; non-empty text is converted by
    ''' SetDateTimeAsString before assignment.
    ''' </summary>
    Public Overridable Property s_DataCad_Loglu As String
        Get
            If Me.IsColumnNull("DataCad_Loglu") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Loglu, "DataCad_Loglu"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_Loglu")
            Else
                Me.DataCad_Loglu = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Command Builders"

#Region "CreateInsertBuilder override"
    ''' <summary>
    ''' Builds INSERT INTO [LogQtdeLicencasUso] ([Num_loglu],[NumLicencaUso_Loglu],[DataCad_Loglu])
    ''' VALUES (?,?,?). Each parameter adds one bracketed name and one positional ?, so the values
    ''' must follow the order set in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim sql As UAUADODB.Command = New UAUADODB.Command()
        Dim sqlColumns As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()

        sql.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(sql)
        For Each param As UAUADODB.Parameter In sql.Parameters
            sqlColumns.Append("[")
            sqlColumns.Append(param.Name.Replace("@", ""))
            sqlColumns.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma from each list. CreateParameters
        ' always appends three parameters, so the length to keep is never negative.
        sql.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return sql

    End Function
#End Region	' CreateInsertBuilder override

#Region "CreateUpdateBuilder override"

    ''' <summary>
    ''' Uses the same three parameters as the insert; the base GetSQLUpdate builds the statement
    ''' text from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim sql As UAUADODB.Command = New UAUADODB.Command()

        sql.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(sql)

        sql.CommandText = MyBase.GetSQLUpdate(sql.Parameters)

        Return sql

    End Function

#End Region	' CreateUpdateBuilder override

#Region "CreateDeleteBuilder override"

    ''' <summary>
    ''' Only the key parameter is attached. The command text starts with the declarations built from
    ''' it, followed by the DELETE with the key condition supplied by the base class.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As UAUADODB.Command = New UAUADODB.Command()

        sql.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        sql.Parameters.Append(Parameters.Num_loglu)

        sql.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sql)


        sql.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return sql

    End Function

#End Region	' CreateDeleteBuilder override

    ''' <summary>
    ''' This order, key first, then NumLicencaUso_Loglu, then DataCad_Loglu, sets the order of the
    ''' insert columns and of the positional ? values. Reordering these lines changes which value
    ''' goes to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Num_loglu)
        cmd.Parameters.Append(Parameters.NumLicencaUso_Loglu)
        cmd.Parameters.Append(Parameters.DataCad_Loglu)

    End Sub

    ''' <summary>
    ''' The key is the single column Num_loglu, matching the only parameter that LoadByPrimaryKey
    ''' and the delete command bind.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Num_loglu"}

    End Function


#End Region	' Command Builders

    ''' <summary>
    ''' Positions the cursor at a zero-based row by rewinding and stepping forward, so cost
    ''' grows with Index. For example, Index 2 rewinds and then calls MoveNext twice, landing on
    ''' the third row. Index at or beyond RowCount leaves the cursor on the last row; zero or
    ''' negative lands on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()

            ' Stepping RowCount - 1 times from the first row lands on the last one. For example,
            ' RowCount 5 gives four MoveNext calls, reaching the fifth row. With RowCount 0 the
            ' loop does not run, so only the Rewind happens.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

            Exit Sub
        End If

        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()

        ' Index steps from the first row reach row Index. For example, Index 3 means four
        ' rewinds-and-steps are not needed: one Rewind, then three MoveNext calls, reaching the
        ' fourth row.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

#Region "Join Clause"
    ''' <summary>
    ''' A list of joins looked up by alias. An unknown alias returns Nothing instead of throwing,
    ''' and each known alias is wrapped in a new JoinClause on every lookup.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get

                If MyBase.Contains(JoinedAlias) Then

                    Return New JoinClause(MyBase.Item(JoinedAlias))

                Else

                    Return Nothing

                End If

            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created once and registered with the Query through SetJoins, so joins added through this
    ''' proxy become part of the entity's query.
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

#Region "Table Column Names"

    ''' <summary>
    ''' Contains strings that map to the database columns names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These constants are the keys used for join conditions and the names paired with the
        ''' where and aggregate parameters. They must match the names in Parameters with the "@"
        ''' removed.
        ''' </summary>
        Public Const Num_loglu As String = "Num_loglu"
        Public Const NumLicencaUso_Loglu As String = "NumLicencaUso_Loglu"
        Public Const DataCad_Loglu As String = "DataCad_Loglu"

    End Class

    ''' <summary>
    ''' Contains strings that map to the database columns names, visible to COM.
    ''' </summary>
    <ComClass()>
    Public Class LogQtdeLicencasUsoColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_loglu() As String
            Get
                Return "Num_loglu"
            End Get
        End Property
        Public ReadOnly Property NumLicencaUso_Loglu() As String
            Get
                Return "NumLicencaUso_Loglu"
            End Get
        End Property
        Public ReadOnly Property DataCad_Loglu() As String
            Get
                Return "DataCad_Loglu"
            End Get
        End Property
    End Class

#End Region

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again rather than returning a stored field, with the
        ''' "@" name and SQL type of the column.
        ''' </summary>
        Public Shared ReadOnly Property Num_loglu As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_loglu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLicencaUso_Loglu As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLicencaUso_Loglu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Loglu As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Loglu", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Runs only the not-null check; the exception is rethrown unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo)
        Try
            ValidaDadosNotNull(objLogQtdeLicencasUsoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_loglu As Integer)
    End Sub

    ''' <summary>
    ''' Only DataCad_Loglu is checked: when it equals the CDate literal, its name goes into a
    ''' comma-separated list, and a non-empty list raises ExceptionValoresInvalidos with it. The two
    ''' integer columns are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo)
        Dim strValoresInvalidos As String = ""
        Try
            If objLogQtdeLicencasUsoInfo.DataCad_Loglu = CDate("#12:00:00 AM#") Then strValoresInvalidos &= "DataCad_Loglu,"
            If strValoresInvalidos <> "" Then Throw New ExceptionValoresInvalidos(String.Empty, strValoresInvalidos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When rows are already loaded, the key is looked up first; a new row is added only if the
    ''' lookup ends at EOF. Otherwise the three assignments below overwrite the row that was found,
    ''' so a repeated key updates that row in place instead of adding a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo)

        Try

            ValidaDados(objLogQtdeLicencasUsoInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objLogQtdeLicencasUsoInfo)
                If DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            Num_loglu = objLogQtdeLicencasUsoInfo.Num_loglu
            NumLicencaUso_Loglu = objLogQtdeLicencasUsoInfo.NumLicencaUso_Loglu
            DataCad_Loglu = objLogQtdeLicencasUsoInfo.DataCad_Loglu

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an info object that fails the date check never
    ''' reaches the database.
    ''' </summary>
    Public Sub Insert(objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo)

        Try
            ValidaDados(objLogQtdeLicencasUsoInfo)
            MyBase.Insert(objLogQtdeLicencasUsoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validated the same way as Insert before the base Alter runs.
    ''' </summary>
    Public Sub Alter(objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo)

        Try
            ValidaDados(objLogQtdeLicencasUsoInfo)
            MyBase.Alter(objLogQtdeLicencasUsoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in an otherwise empty info object and delegates to the other overload, which
    ''' reads only Num_loglu.
    ''' </summary>
    Public Sub Delete(Num_loglu As Integer)

        Try
            ValidaDELETE(Num_loglu)
            Dim objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo = New LogQtdeLicencasUsoInfo()
            objLogQtdeLicencasUsoInfo.Num_loglu = Num_loglu
            Delete(objLogQtdeLicencasUsoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(objLogQtdeLicencasUsoInfo As LogQtdeLicencasUsoInfo)

        Try
            ValidaDELETE(objLogQtdeLicencasUsoInfo.Num_loglu)
            ' After the base delete, a loaded rowset may still hold the row. The steps below save
            ' the cursor position and filter, find the row by key, delete it from the view, accept
            ' that change on the current row, and restore position and filter.
            MyBase.Delete(objLogQtdeLicencasUsoInfo)
            If Me.RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                Dim objLogQtdeLicencasUsoPKInfo As LogQtdeLicencasUsoInfo = New LogQtdeLicencasUsoInfo()
                objLogQtdeLicencasUsoPKInfo.Num_loglu = objLogQtdeLicencasUsoInfo.Num_loglu
                FindByPrimaryKey(objLogQtdeLicencasUsoPKInfo)
                ' At EOF the key was not in the loaded rows, so only the position and filter are
                ' restored.
                If (DefaultView.EOF = False) Then
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As LogQtdeLicencasUsoInfo

        Dim objLogQtdeLicencasUsoInfo As New LogQtdeLicencasUsoInfo()
        ' With no current row, where BOF or EOF is true, an object with default field
        ' values is returned.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
            ' Copies the row under the cursor, so call Item or another cursor move first to pick
            ' which row is read.
            objLogQtdeLicencasUsoInfo.Num_loglu = Me.Num_loglu
            objLogQtdeLicencasUsoInfo.NumLicencaUso_Loglu = Me.NumLicencaUso_Loglu
            objLogQtdeLicencasUsoInfo.DataCad_Loglu = Me.DataCad_Loglu

        End If
        Return objLogQtdeLicencasUsoInfo

    End Function

    ''' <summary>
    ''' One MyFields instance per entity, read by every typed column property.
    ''' </summary>
    Private fields As MyFields = New MyFields()
End Class
