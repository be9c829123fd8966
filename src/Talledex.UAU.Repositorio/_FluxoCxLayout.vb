' Reads and writes rows of the FluxoCxLayout source through the SqlClientEntity base and exposes
' the current row through typed properties and string properties. LoadAll and LoadByPrimaryKey
' fill the entity. Where, Aggregate and Joins build conditions that register themselves on the
' base Query object as soon as they are read. GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand all build their commands from the shared Parameters factory, so column order
' and names come from one place. The info-object methods (AddNew, Insert, Alter, Delete) validate
' first, then delegate to the base, and move the shared DefaultView cursor that GetInfoData and
' the typed properties read from.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so it is used through a derived class; all row state, the cursor and the Query
''' object live in the SqlClientEntity base.
''' </summary>
Public MustInherit Class _FluxoCxLayout
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, each starting as Nothing; every typed property passes its
    ''' slot together with the column name to the base GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource names the source used by every generated statement and by each
        ' where-parameter registration, so changing it retargets loads, inserts, updates, deletes
        ' and filters together.
        Me.QuerySource = "FluxoCxLayout"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim paramList As ListDictionary = Nothing
        ' No parameters are needed, so paramList stays Nothing and the statement is plain text
        ' with no declaration prefix.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_Fcl As Int32) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        Dim whereText As String = ""
        ' The key value goes into paramList first because CriaDeclaracaoParametros builds its
        ' declaration text from this list, and LoadFromSql receives the same list to bind the
        ' value.
        paramList.Add(Parameters.Num_Fcl, Num_Fcl)
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' whereText is still empty here, so the string ends with the bare WHERE keyword; the key
        ' predicate is appended only at the final LoadFromSql call.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
        whereText = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(query & whereText, paramList, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for one entity. Each column property returns a single cached WhereParameter
    ''' that was registered on the entity's Query under QuerySource when it was first read.
    ''' WhereClauseReset drops both the caches and the registrations.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created once per clause and reused; it keeps no column state of
                ' its own, only a back reference to this clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties on WhereClause, every read of a property here builds and
        ''' registers a new WhereParameter. Reading Num_Fcl twice therefore adds two conditions on
        ''' that column, for example to bound a range with two operands.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Fcl() As WhereParameter
                Get
                    ' The operand starts as Equal; the caller can change it or set a value on the
                    ' returned object, because this same instance is the one held by the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Fcl, Parameters.Num_Fcl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Fcl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Fcl, Parameters.Descricao_Fcl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Fcl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Fcl, Parameters.UsrAlt_Fcl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Fcl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Fcl, Parameters.DataAlt_Fcl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Fcl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Fcl, Parameters.Tipo_Fcl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region	' TearOff's

        ''' <summary>
        ''' The first read registers a condition through the tear-off; later reads return the same
        ''' instance and add nothing, so assigning a value twice changes one condition rather than
        ''' creating two.
        ''' </summary>
        Public ReadOnly Property Num_Fcl() As WhereParameter
            Get
                If _Num_Fcl_W Is Nothing Then
                    _Num_Fcl_W = TearOff.Num_Fcl
                End If
                Return _Num_Fcl_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Fcl() As WhereParameter
            Get
                If _Descricao_Fcl_W Is Nothing Then
                    _Descricao_Fcl_W = TearOff.Descricao_Fcl
                End If
                Return _Descricao_Fcl_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Fcl() As WhereParameter
            Get
                If _UsrAlt_Fcl_W Is Nothing Then
                    _UsrAlt_Fcl_W = TearOff.UsrAlt_Fcl
                End If
                Return _UsrAlt_Fcl_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Fcl() As WhereParameter
            Get
                If _DataAlt_Fcl_W Is Nothing Then
                    _DataAlt_Fcl_W = TearOff.DataAlt_Fcl
                End If
                Return _DataAlt_Fcl_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Fcl() As WhereParameter
            Get
                If _Tipo_Fcl_W Is Nothing Then
                    _Tipo_Fcl_W = TearOff.Tipo_Fcl
                End If
                Return _Tipo_Fcl_W
            End Get
        End Property

        Private _Num_Fcl_W As WhereParameter = Nothing
        Private _Descricao_Fcl_W As WhereParameter = Nothing
        Private _UsrAlt_Fcl_W As WhereParameter = Nothing
        Private _DataAlt_Fcl_W As WhereParameter = Nothing
        Private _Tipo_Fcl_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave the old conditions in the
        ''' Query; flushing only would leave the properties returning parameters the Query no longer
        ''' holds, so values set on them would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_Fcl_W = Nothing
            _Descricao_Fcl_W = Nothing
            _UsrAlt_Fcl_W = Nothing
            _DataAlt_Fcl_W = Nothing
            _Tipo_Fcl_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use; its caches persist until WhereClauseReset
    ''' is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder that mirrors WhereClause: cached per-column AggregateParameter objects,
    ''' added to the Query through AddAggregateParameter, which unlike where registration is not
    ''' given QuerySource.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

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
        ''' Each read here adds a new AggregateParameter, so two reads of one column produce two
        ''' aggregate entries; use the cached properties on AggregateClause to get one.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Fcl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Fcl, Parameters.Num_Fcl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Fcl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Fcl, Parameters.Descricao_Fcl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Fcl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Fcl, Parameters.UsrAlt_Fcl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Fcl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Fcl, Parameters.DataAlt_Fcl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Fcl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Fcl, Parameters.Tipo_Fcl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	' AggregateParameter TearOffs

        ''' <summary>
        ''' The first read registers through the tear-off and the result is cached, so later reads
        ''' return the same aggregate entry.
        ''' </summary>
        Public ReadOnly Property Num_Fcl() As AggregateParameter
            Get
                If _Num_Fcl_W Is Nothing Then
                    _Num_Fcl_W = TearOff.Num_Fcl
                End If
                Return _Num_Fcl_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Fcl() As AggregateParameter
            Get
                If _Descricao_Fcl_W Is Nothing Then
                    _Descricao_Fcl_W = TearOff.Descricao_Fcl
                End If
                Return _Descricao_Fcl_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Fcl() As AggregateParameter
            Get
                If _UsrAlt_Fcl_W Is Nothing Then
                    _UsrAlt_Fcl_W = TearOff.UsrAlt_Fcl
                End If
                Return _UsrAlt_Fcl_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Fcl() As AggregateParameter
            Get
                If _DataAlt_Fcl_W Is Nothing Then
                    _DataAlt_Fcl_W = TearOff.DataAlt_Fcl
                End If
                Return _DataAlt_Fcl_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Fcl() As AggregateParameter
            Get
                If _Tipo_Fcl_W Is Nothing Then
                    _Tipo_Fcl_W = TearOff.Tipo_Fcl
                End If
                Return _Tipo_Fcl_W
            End Get
        End Property

        Private _Num_Fcl_W As AggregateParameter = Nothing
        Private _Descricao_Fcl_W As AggregateParameter = Nothing
        Private _UsrAlt_Fcl_W As AggregateParameter = Nothing
        Private _DataAlt_Fcl_W As AggregateParameter = Nothing
        Private _Tipo_Fcl_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as WhereClauseReset: the caches and the Query's aggregate list must be
        ''' cleared together, or the cached objects and the query drift apart.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_Fcl_W = Nothing
            _Descricao_Fcl_W = Nothing
            _UsrAlt_Fcl_W = Nothing
            _DataAlt_Fcl_W = Nothing
            _Tipo_Fcl_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Column list and positional placeholders are both derived from CreateParameters. For the five
    ''' parameters the text becomes INSERT INTO [FluxoCxLayout]
    ''' ([Num_Fcl],[Descricao_Fcl],[UsrAlt_Fcl],[DataAlt_Fcl],[Tipo_Fcl]) VALUES (?,?,?,?,?), so
    ''' Num_Fcl is inserted explicitly.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim SB As StringBuilder = New StringBuilder()
        Dim SBValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter

        For Each p In cmd.Parameters
            ' Column names come from parameter names with the @ removed, so each parameter name
            ' must equal its column name apart from that prefix.
            SB.Append("[" + p.Name.Replace("@", "") + "],")
            SBValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists; this needs at least
        ' one parameter, which CreateParameters always supplies.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SB.ToString(0, SB.Length - 1), SBValues.ToString(0, SBValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The update receives the same five parameters in the same order; the SET and WHERE text
        ' comes from the base GetSQLUpdate.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim SB As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, and the declaration text built from it must precede
        ' the DELETE so that the predicate from GetWherePrimaryKey can refer to it.
        cmd.Parameters.Append(Parameters.Num_Fcl)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Order is significant: the insert placeholders are positional, so the values bind to columns
    ''' in exactly this sequence.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.Num_Fcl)
        cmd.Parameters.Append(Parameters.Descricao_Fcl)
        cmd.Parameters.Append(Parameters.UsrAlt_Fcl)
        cmd.Parameters.Append(Parameters.DataAlt_Fcl)
        cmd.Parameters.Append(Parameters.Tipo_Fcl)
    End Sub


    ''' <summary>
    ''' Num_Fcl is the only key column reported to the base; LoadByPrimaryKey and GetDeleteCommand
    ''' likewise bind only Parameters.Num_Fcl, so a key change must touch all three.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Fcl"}

    End Function

    '****************
    'MOVER O ponteiro corrente
    '***************
    Public Sub Item(ByVal Index As Integer)
        ' Starting from the first row, this moves RowCount - 1 times and ends on the last
        ' row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0 the range 0 To -2 is empty, so the cursor is only rewound; with
            ' RowCount 4 and Index 10 the loop runs three times and stops on the fourth row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and any negative index both leave the cursor on the first row.
            Me.Rewind()
        Else
            ' Positions are zero based: Index 3 means three MoveNext calls after Rewind, ending on
            ' the fourth row.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Query Logic"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Conditions are stored in that JoinParameter's
    ''' JoinConditions dictionary, keyed by text; the per-column fields here only cache what was
    ''' found or added there.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause

        Private _Num_Fcl_J As JoinCondition = Nothing

        Private _Descricao_Fcl_J As JoinCondition = Nothing

        Private _UsrAlt_Fcl_J As JoinCondition = Nothing

        Private _DataAlt_Fcl_J As JoinCondition = Nothing

        Private _Tipo_Fcl_J As JoinCondition = Nothing


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Covers over the _joinparameter's AddResultColumnFromJoinedTable method
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Covers over the _joinparameter's _.ClearResultColumnFromJoinedTable method
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        Protected Sub ClearJoinConditions()
            ' Clears the conditions on the shared JoinParameter. This JoinClause's cached
            ' conditions are set back to Nothing as well.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_Fcl_J = Nothing
            Me._Descricao_Fcl_J = Nothing
            Me._UsrAlt_Fcl_J = Nothing
            Me._DataAlt_Fcl_J = Nothing
            Me._Tipo_Fcl_J = Nothing
        End Sub


        ''' <summary>
        ''' The key is the bare column name when FromJoinClause is Nothing, for example Num_Fcl, the
        ''' same key the TearOff uses; with a source clause whose alias is A it becomes
        ''' [A].[Num_Fcl]. An existing entry is returned unchanged, so Operand is ignored on a
        ''' repeat call.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JC As JoinCondition
            Dim whereString As String

            If FromJoinClause Is Nothing Then
                whereString = ColumnParameter.Name.Replace("@", "")
            Else
                whereString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(whereString) Then
                JC = Me._joinparameter.JoinConditions(whereString)
            Else
                JC = New JoinCondition(whereString, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JC)
            End If

            Return JC
        End Function

        Private _joinparameter As JoinParameter = Nothing

        ''' <summary>
        ''' Looks a condition up by bare column name before creating one, so unlike the where and
        ''' aggregate tear-offs, repeated reads return the stored condition instead of adding
        ''' duplicates.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Fcl() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Num_Fcl") Then
                        Return Me._clause.JoinConditions("Num_Fcl")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Num_Fcl", Parameters.Num_Fcl, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxLayout")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property Descricao_Fcl() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Descricao_Fcl") Then
                        Return Me._clause.JoinConditions("Descricao_Fcl")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Descricao_Fcl", Parameters.Descricao_Fcl, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxLayout")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property UsrAlt_Fcl() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_Fcl") Then
                        Return Me._clause.JoinConditions("UsrAlt_Fcl")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_Fcl", Parameters.UsrAlt_Fcl, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxLayout")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property DataAlt_Fcl() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("DataAlt_Fcl") Then
                        Return Me._clause.JoinConditions("DataAlt_Fcl")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAlt_Fcl", Parameters.DataAlt_Fcl, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxLayout")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property Tipo_Fcl() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Tipo_Fcl") Then
                        Return Me._clause.JoinConditions("Tipo_Fcl")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Tipo_Fcl", Parameters.Tipo_Fcl, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxLayout")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter = Nothing

        ''' <summary>
        ''' The cache lives only as long as this JoinClause; JoinsProxy builds a new wrapper on
        ''' every indexer read, but the condition itself persists in the shared JoinParameter and is
        ''' found again by key.
        ''' </summary>
        Public ReadOnly Property Num_Fcl() As JoinCondition
            Get
                If _Num_Fcl_J Is Nothing Then
                    _Num_Fcl_J = TearOff.Num_Fcl
                End If
                Return _Num_Fcl_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Fcl() As JoinCondition
            Get
                If _Descricao_Fcl_J Is Nothing Then
                    _Descricao_Fcl_J = TearOff.Descricao_Fcl
                End If
                Return _Descricao_Fcl_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Fcl() As JoinCondition
            Get
                If _UsrAlt_Fcl_J Is Nothing Then
                    _UsrAlt_Fcl_J = TearOff.UsrAlt_Fcl
                End If
                Return _UsrAlt_Fcl_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Fcl() As JoinCondition
            Get
                If _DataAlt_Fcl_J Is Nothing Then
                    _DataAlt_Fcl_J = TearOff.DataAlt_Fcl
                End If
                Return _DataAlt_Fcl_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Fcl() As JoinCondition
            Get
                If _Tipo_Fcl_J Is Nothing Then
                    _Tipo_Fcl_J = TearOff.Tipo_Fcl
                End If
                Return _Tipo_Fcl_J
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created once and handed to Query.SetJoins at that moment, so the joins added through this
    ''' proxy are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Expandable Object"
    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not in the list; otherwise a fresh JoinClause over the
        ''' stored JoinParameter, so clause-level caches are not shared between reads.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Dim _JoinClause As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))

                    Return _JoinClause
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Only the not-null check runs; its exception reaches the caller unchanged through the
    ''' rethrow.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFluxoCxLayoutInfo As FluxoCxLayoutInfo)
        Try
            ValidaDadosNotNull(objFluxoCxLayoutInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Fcl As Int32)
    End Sub

    ''' <summary>
    ''' Collects the name of every failing column before throwing once, so the message lists them
    ''' all: with both strings Nothing, Msg is Descricao_Fcl,UsrAlt_Fcl, with the trailing comma.
    ''' Num_Fcl and Tipo_Fcl are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objFluxoCxLayoutInfo As FluxoCxLayoutInfo)
        Dim Msg As String = ""
        Try
            If objFluxoCxLayoutInfo.Descricao_Fcl Is Nothing Then
                Msg += "Descricao_Fcl,"
            End If
            If objFluxoCxLayoutInfo.UsrAlt_Fcl Is Nothing Then
                Msg += "UsrAlt_Fcl,"
            End If
            If objFluxoCxLayoutInfo.DataAlt_Fcl = "#12:00:00 AM#" Then
                Msg += "DataAlt_Fcl,"
            End If
            If Msg <> "" Then
                Throw New ExceptionValoresInvalidos("", Msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as add-or-overwrite on the loaded rows: when a row with the same key is found, the
    ''' cursor stays on it and its fields are overwritten; otherwise a new row is added. With no
    ''' rows loaded the search is skipped and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFluxoCxLayoutInfo As FluxoCxLayoutInfo)
        Try
            ValidaDados(objFluxoCxLayoutInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objFluxoCxLayoutInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments write to whichever row is current after the branch above, the
            ' found one or the new one.
            Me.Num_Fcl = objFluxoCxLayoutInfo.Num_Fcl
            Me.Descricao_Fcl = objFluxoCxLayoutInfo.Descricao_Fcl
            Me.UsrAlt_Fcl = objFluxoCxLayoutInfo.UsrAlt_Fcl
            Me.DataAlt_Fcl = objFluxoCxLayoutInfo.DataAlt_Fcl
            Me.Tipo_Fcl = objFluxoCxLayoutInfo.Tipo_Fcl
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objFluxoCxLayoutInfo As FluxoCxLayoutInfo)
        Try
            ' Validation runs before the base call, so an info object missing required values
            ' raises ExceptionValoresInvalidos and nothing is passed to MyBase.Insert.
            ValidaDados(objFluxoCxLayoutInfo)
            MyBase.Insert(objFluxoCxLayoutInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objFluxoCxLayoutInfo As FluxoCxLayoutInfo)
        Try
            ValidaDados(objFluxoCxLayoutInfo)
            MyBase.Alter(objFluxoCxLayoutInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and uses the other overload, so both delete paths
    ''' share one implementation.
    ''' </summary>
    Public Sub Delete(ByVal Num_Fcl As Int32)
        Try
            ValidaDELETE(Num_Fcl)
            Dim objInfoObject As FluxoCxLayoutInfo
            objInfoObject = New FluxoCxLayoutInfo
            objInfoObject.Num_Fcl = Num_Fcl
            Me.Delete(objInfoObject)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Delete(ByVal objFluxoCxLayoutInfo As FluxoCxLayoutInfo)
        Dim objFluxoCxLayout As New FluxoCxLayout
        Try
            ValidaDELETE(objFluxoCxLayoutInfo.Num_Fcl)
            ' The base delete comes first; the rest only removes the matching row from the rows
            ' already loaded in this entity and is skipped when none are loaded.
            MyBase.Delete(objFluxoCxLayoutInfo)
            If Me.RowCount <> 0 Then
                ' Saving before FindByPrimaryKey and restoring at the end brackets the search, so
                ' the state the pair covers is put back after the local row is removed.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfoObject As FluxoCxLayoutInfo
                objInfoObject = New FluxoCxLayoutInfo
                objInfoObject.Num_Fcl = objFluxoCxLayoutInfo.Num_Fcl
                Me.FindByPrimaryKey(objInfoObject)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row stops the recordset from holding the
                    ' removal as a pending edit.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of AddNew(info): copies the five columns of the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As FluxoCxLayoutInfo
        Dim objInfoData As FluxoCxLayoutInfo
        objInfoData = New FluxoCxLayoutInfo

        ' Fields are copied unless EOF or BOF is set, which happens with no current row. In
        ' that case a new object with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfoData.Num_Fcl = Me.Num_Fcl
            objInfoData.Descricao_Fcl = Me.Descricao_Fcl
            objInfoData.UsrAlt_Fcl = Me.UsrAlt_Fcl
            objInfoData.DataAlt_Fcl = Me.DataAlt_Fcl
            objInfoData.Tipo_Fcl = Me.Tipo_Fcl
        End If
        Return objInfoData
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again with the @-prefixed name, SQL type and
    ''' size: 150 and 8 for the two VarChar columns, 0 for the fixed-size types.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_Fcl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Fcl", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_Fcl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Fcl", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_Fcl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Fcl", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_Fcl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Fcl", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_Fcl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Fcl", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible copy of the ColumnNames constants, which are hidden from COM; the two lists must
    ''' stay identical.
    ''' </summary>
    <ComClass()> _
    Public Class FluxoCxLayoutColumnNames

        Public ReadOnly Property Num_Fcl() As String
            Get
                Return "Num_Fcl"
            End Get
        End Property
        Public ReadOnly Property Descricao_Fcl() As String
            Get
                Return "Descricao_Fcl"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Fcl() As String
            Get
                Return "UsrAlt_Fcl"
            End Get
        End Property
        Public ReadOnly Property DataAlt_Fcl() As String
            Get
                Return "DataAlt_Fcl"
            End Get
        End Property
        Public ReadOnly Property Tipo_Fcl() As String
            Get
                Return "Tipo_Fcl"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created on the first call and kept in tk, so later calls return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As FluxoCxLayoutColumnNames
        If tk Is Nothing Then
            tk = New FluxoCxLayoutColumnNames
        End If
        Return tk
    End Function

    Private tk As FluxoCxLayoutColumnNames

    ''' <summary>
    ''' These names feed the where, aggregate and field lookups, while the insert command takes its
    ''' columns from the Parameters names; both sets must spell each column the same way.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class ColumnNames
        Public Const Num_Fcl As String = "Num_Fcl"
        Public Const Descricao_Fcl As String = "Descricao_Fcl"
        Public Const UsrAlt_Fcl As String = "UsrAlt_Fcl"
        Public Const DataAlt_Fcl As String = "DataAlt_Fcl"
        Public Const Tipo_Fcl As String = "Tipo_Fcl"
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property resolves its column through GetField with its Field slot and column
    ''' name, then reads or writes through the matching base typed accessor.
    ''' </summary>
    Public Overridable Property Num_Fcl As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Fcl, ColumnNames.Num_Fcl))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Fcl, ColumnNames.Num_Fcl), Value)
        End Set
    End Property

    Public Overridable Property Descricao_Fcl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_Fcl, ColumnNames.Descricao_Fcl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_Fcl, ColumnNames.Descricao_Fcl), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Fcl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Fcl, ColumnNames.UsrAlt_Fcl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Fcl, ColumnNames.UsrAlt_Fcl), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_Fcl As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Fcl, ColumnNames.DataAlt_Fcl))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Fcl, ColumnNames.DataAlt_Fcl), Value)
        End Set
    End Property

    Public Overridable Property Tipo_Fcl As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Fcl, ColumnNames.Tipo_Fcl))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_Fcl, ColumnNames.Tipo_Fcl), Value)
        End Set
    End Property

#End Region

#Region "String Properties"
    ''' <summary>
    ''' An empty string and a null column map to each other: the getter returns String.Empty for
    ''' null and the setter nulls the column on String.Empty. Any other text is converted with
    ''' SetIntegerAsString and assigned through Num_Fcl.
    ''' </summary>
    Public Overridable Property s_Num_Fcl As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_Fcl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Fcl, ColumnNames.Num_Fcl))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_Fcl)
            Else
                Me.Num_Fcl = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_Fcl As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_Fcl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Fcl, ColumnNames.Descricao_Fcl))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_Fcl)
            Else
                Me.Descricao_Fcl = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Fcl As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_Fcl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Fcl, ColumnNames.UsrAlt_Fcl))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_Fcl)
            Else
                Me.UsrAlt_Fcl = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-null rule as s_Num_Fcl; a non-empty value is parsed by SetDateTimeAsString
    ''' before it reaches DataAlt_Fcl.
    ''' </summary>
    Public Overridable Property s_DataAlt_Fcl As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_Fcl) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Fcl, ColumnNames.DataAlt_Fcl))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_Fcl)
            Else
                Me.DataAlt_Fcl = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_Fcl As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_Fcl) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Fcl, ColumnNames.Tipo_Fcl))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_Fcl)
            Else
                Me.Tipo_Fcl = Me.SetByteAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "MyFields"
    ''' <summary>
    ''' Auto-properties start as Nothing; only the base GetField receives them, together with the
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_Fcl As Field
        Public Property Descricao_Fcl As Field
        Public Property UsrAlt_Fcl As Field
        Public Property DataAlt_Fcl As Field
        Public Property Tipo_Fcl As Field
    End Class
#End Region

End Class
