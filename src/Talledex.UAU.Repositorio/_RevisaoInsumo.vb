' Maps the RevisaoInsumo table, keyed by the integer CodRevGer_RevIns and the varchar(10)
' CodIns_RevIns, onto an SqlClientEntity row set. It loads rows, builds the ADODB insert, update
' and delete commands, and exposes typed and string accessors for both columns. The Where,
' Aggregate and Joins builders are each created lazily, once per entity. Their column properties
' register a parameter on the entity's Query on first read and cache it until the matching reset
' runs. The Info-based AddNew, Insert and Alter run the not-null check before acting, and Delete
' removes the row through the base class and then drops the matching loaded row from the view.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB

Public MustInherit Class _RevisaoInsumo
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name that every SQL string here is built from: LoadAll,
        ' LoadByPrimaryKey, INSERT and DELETE. Where registration and the join tear-offs also use
        ' it.
        Me.QuerySource = "RevisaoInsumo"
    End Sub

#Region "AddNew"
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

#Region "PrimaryKey"
    Public Function LoadAll() As Boolean
        Dim lstParams As ListDictionary = Nothing
        ' No parameters are needed, so Nothing is passed as the list; unlike the other queries,
        ' the table name here is not bracketed.
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, lstParams)
    End Function
    ''' <summary>
    ''' The two key values go into the parameter list in the same order as GetPrimaryKeyFields. For
    ''' (12, "A01") the list holds CodRevGer_RevIns=12 and CodIns_RevIns="A01". The result is
    ''' whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodRevGer_RevIns As Integer, ByVal CodIns_RevIns As String) As Boolean


        Dim lstParams As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        lstParams.Add(_RevisaoInsumo.Parameters.CodRevGer_RevIns, CodRevGer_RevIns)
        lstParams.Add(_RevisaoInsumo.Parameters.CodIns_RevIns, CodIns_RevIns)
        ' strSQL starts with the text CriaDeclaracaoParametros returns for this list, and the
        ' SELECT is appended after it.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParams)

        Dim strAux As String
        strAux = "SELECT * FROM [" + QuerySource + "] WHERE " + strWhere
        ' strWhere stays empty, so everything after WHERE comes from GetWherePrimaryKey.
        strSQL = strSQL & strAux & Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL, lstParams)

    End Function

#End Region

    ''' <summary>
    ''' Holds the column-name object handed out by ColumnNamesCOM; it is only assigned there.
    ''' </summary>
    Private aqc As _RevisaoInsumo.RevisaoInsumoColumnNames
    ''' <summary>
    ''' Creates the holder on the first call and returns that same instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As _RevisaoInsumo.RevisaoInsumoColumnNames
        If aqc Is Nothing Then
            aqc = New _RevisaoInsumo.RevisaoInsumoColumnNames
        End If
        Return aqc
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the single source of column names for the where, aggregate and join
    ''' parameters, GetPrimaryKeyFields and the null checks in the string accessors.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const CodRevGer_RevIns As String = "CodRevGer_RevIns"
        Public Const CodIns_RevIns As String = "CodIns_RevIns"
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One Field handle per column; each accessor passes it to GetField together with the column
    ''' name.
    ''' </summary>
    Private Class MyFields
        Public Property CodRevGer_RevIns As Field
        Public Property CodIns_RevIns As Field
    End Class

    Private fields As New MyFields()
    ''' <summary>
    ''' Condition builder bound to one entity; the parameters it produces are added to that entity's
    ''' Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first use and reused afterwards.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read here creates a new WhereParameter and adds it to the Query under
        ''' QuerySource, so reading the same property twice registers two conditions.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodRevGer_RevIns() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRevGer_RevIns, Parameters.CodRevGer_RevIns)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIns_RevIns() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_RevIns, Parameters.CodIns_RevIns)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off parameter, so repeated reads return one object and register it
        ''' once. For example, reading Where.CodIns_RevIns three times adds a single condition.
        ''' </summary>
        Public ReadOnly Property CodRevGer_RevIns() As WhereParameter
            Get
                If _CodRevGer_RevIns_W Is Nothing Then
                     _CodRevGer_RevIns_W = TearOff.CodRevGer_RevIns
                End If
                Return _CodRevGer_RevIns_W
            End Get
        End Property
        Public ReadOnly Property CodIns_RevIns() As WhereParameter
            Get
                If _CodIns_RevIns_W Is Nothing Then
                     _CodIns_RevIns_W = TearOff.CodIns_RevIns
                End If
                Return _CodIns_RevIns_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old conditions in Query.
        ''' Flushing only Query would keep cached parameters that are no longer registered, so the
        ''' next read would not add them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodRevGer_RevIns_W = Nothing
            _CodIns_RevIns_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _CodRevGer_RevIns_W As WhereParameter = Nothing
        Private _CodIns_RevIns_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created lazily, with Me passed in as the BusinessEntity, and one instance is kept per
    ''' entity.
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
    ''' Same caching scheme as WhereClause, but AddAggregateParameter is called without the table
    ''' name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property CodRevGer_RevIns() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRevGer_RevIns, Parameters.CodRevGer_RevIns)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Like the where tear-off, every read of a property here adds another aggregate
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property CodIns_RevIns() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_RevIns, Parameters.CodIns_RevIns)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The cache makes repeated reads register the aggregate parameter once until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property CodRevGer_RevIns() As AggregateParameter
            Get
                If _CodRevGer_RevIns_W Is Nothing Then
                    _CodRevGer_RevIns_W = TearOff.CodRevGer_RevIns
                End If
                Return _CodRevGer_RevIns_W
            End Get
        End Property

        Public ReadOnly Property CodIns_RevIns() As AggregateParameter
            Get
                If _CodIns_RevIns_W Is Nothing Then
                    _CodIns_RevIns_W = TearOff.CodIns_RevIns
                End If
                Return _CodIns_RevIns_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes Query's aggregate list, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodRevGer_RevIns_W = Nothing
        _CodIns_RevIns_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _CodRevGer_RevIns_W As AggregateParameter = Nothing
        Private _CodIns_RevIns_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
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

#Region "InsertCommand"

    ''' <summary>
    ''' The column list and the placeholders are built in one loop over the parameters
    ''' CreateParameters appends. Because they come from the same loop, the positional "?" marks
    ''' line up with the columns. The result is INSERT INTO [RevisaoInsumo]
    ''' ([CodRevGer_RevIns],[CodIns_RevIns]) VALUES (?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        Dim params As New StringBuilder()
        Dim values As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        Dim param As Parameter

        For Each param In cmd.Parameters
            params.Append("[")
            ' The column name is the parameter name with "@" stripped, so parameter names must
            ' equal column names.
            params.Append(param.Name.Replace("@", ""))
            params.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma; with the two parameters
        ' CreateParameters appends, neither builder is empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, params.ToString(0, params.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function

#End Region

#Region "UpdateCommand"
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives the parameters in CreateParameters order.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
#End Region

#Region "DeleteCommand"

    ''' <summary>
    ''' The key parameters are appended directly, and the command text starts with the declaration
    ''' text for them. DELETE ... WHERE with the key condition from GetWherePrimaryKey is then
    ''' appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The command is created as CommandClass, and the parameters and text are set through the
        ' _Command interface.
        CType(cmd, _Command).Parameters.Append(Parameters.CodRevGer_RevIns)
        CType(cmd, _Command).Parameters.Append(Parameters.CodIns_RevIns)
        CType(cmd, _Command).CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            .CommandText = .CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        End With
        Return cmd
    End Function

#End Region

#Region "CreateParameters"

    ''' <summary>
    ''' Puts the integer key first and the string key second. The insert column list, the
    ''' placeholders and the update text all follow this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodRevGer_RevIns)
        cmd.Parameters.Append(Parameters.CodIns_RevIns)
    End Sub

    ''' <summary>
    ''' Same order as CreateParameters and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodRevGer_RevIns, ColumnNames.CodIns_RevIns}
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again, and a command uses the result as its own
    ''' parameter. The size is 0 for the Int and 10 for the VarChar.
    ''' </summary>
    <ComVisibleAttribute(false)>
    Public Class Parameters

        Public Shared ReadOnly Property CodRevGer_RevIns() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRevGer_RevIns", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodIns_RevIns() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_RevIns", SqlDbType.VarChar, 10)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames Collection"
    ''' <summary>
    ''' Exposes the column names to COM as instance properties, since the ColumnNames constants are
    ''' marked not COM-visible.
    ''' </summary>
    <ComClass()>
    Public Class RevisaoInsumoColumnNames
        
        Public ReadOnly Property CodRevGer_RevIns As String
            Get
                Return ColumnNames.CodRevGer_RevIns
            End Get
        End Property
        Public ReadOnly Property CodIns_RevIns As String
            Get
                Return ColumnNames.CodIns_RevIns
            End Get
        End Property

    End Class
    
#End Region

#Region "Properties"	
    ''' <summary>
    ''' The typed accessors read and write through GetField with the cached Field handle and the
    ''' column name.
    ''' </summary>
    Public Overridable Property CodRevGer_RevIns As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.CodRevGer_RevIns, "CodRevGer_RevIns"))
        End Get
        Set
            MyBase.SetInteger(Me.GetField(fields.CodRevGer_RevIns, "CodRevGer_RevIns"), Value)      
        End Set
    End Property
    Public Overridable Property CodIns_RevIns As String
        Get
            Return MyBase.GetString(Me.GetField(fields.CodIns_RevIns, "CodIns_RevIns"))
        End Get
        Set
            MyBase.SetString(Me.GetField(fields.CodIns_RevIns, "CodIns_RevIns"), Value)      
        End Set
    End Property

    ''' <summary>
    ''' The string form maps NULL to the empty string and back. Reading a NULL column returns "",
    ''' and assigning "" sets the column NULL. Any other text, such as "42", goes through
    ''' SetIntegerAsString into the typed setter.
    ''' </summary>
    Public Overridable Property s_CodRevGer_RevIns As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodRevGer_RevIns) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.CodRevGer_RevIns, "CodRevGer_RevIns"))
            End If
        End Get
        Set
            ' VB string = treats Nothing as equal to "", so assigning Nothing also sets the column
            ' NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodRevGer_RevIns)
            Else
                Me.CodRevGer_RevIns = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same NULL-to-empty mapping for the string key. A non-empty value passes through
    ''' SetStringAsString before the typed setter.
    ''' </summary>
    Public Overridable Property s_CodIns_RevIns As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIns_RevIns) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodIns_RevIns, "CodIns_RevIns"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodIns_RevIns)
            Else
                Me.CodIns_RevIns = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "GetItem"
		
        ''' <summary>
        ''' Positions the cursor by rewinding and then moving forward Index times.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            Dim i As Integer

            ' An index at or past the end moves RowCount - 1 times from the first row, ending on
            ' the last row. For example, RowCount 5 and Index 7 give 4 moves.
            If Index >= Me.RowCount Then
                Me.Rewind()
                For i = 0 To Me.RowCount - 2
                    Me.MoveNext()
                Next i
                Exit Sub
            End If

            ' Negative indexes land on the first row, the same as 0.
            If Index <= 0 Then
                Me.Rewind()
                Exit Sub
            End If

            ' For example, Index 2 rewinds and moves twice, ending on the third row. With RowCount
            ' 0, any Index of 0 or more takes the first branch, and its loop runs zero times.
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next i
        End Sub
#End Region
#Region "Joins"

        ''' <summary>
        ''' The proxy is created on first access and passed to Query.SetJoins once; later reads
        ''' return the same proxy.
        ''' </summary>
        Private _joins As JoinsProxy = Nothing

        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = New JoinsProxy
                    Me.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property

        ''' <summary>
        ''' Wraps one JoinParameter. JoinsProxy.Item builds a new wrapper on every lookup, so the
        ''' cached conditions below belong to that wrapper and are not shared between lookups.
        ''' </summary>
        <ComVisible(False)>
        Public Class JoinClause

            Public Sub New(ByVal JParameter As JoinParameter)
                Me._joinparameter = JParameter
            End Sub

            Private _tearOff As TearOffJoinParameter
            Public ReadOnly Property TearOff() As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                        _tearOff = New TearOffJoinParameter(_joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property

            Public Sub AddResultColumn(ByVal ColumnName As String)
                _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            Public Sub ClearResultColumn()
                _joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            ''' <summary>
            ''' Empties the parameter's condition dictionary and both caches, so the next property
            ''' read builds and adds fresh conditions.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                _joinparameter.JoinConditions.Clear()
                _CodRevGer_RevIns_J = Nothing
                _CodIns_RevIns_J = Nothing
            End Sub

            ''' <summary>
            ''' The key is the bare column name when FromJoinClause is Nothing, and [alias].[column]
            ''' from the other join's JoinedAlias otherwise. For alias "R" and CodIns_RevIns that
            ''' gives "[R].[CodIns_RevIns]". An existing key returns the stored condition unchanged,
            ''' ignoring Operand.
            ''' </summary>
            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
                Dim columnName As String
                If FromJoinClause Is Nothing Then
                    columnName = ColumnParameter.Name.Replace("@", "")
                Else
                    columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
                End If

                Dim Cond As JoinCondition
                If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                    Cond = DirectCast(_joinparameter.JoinConditions.Item(columnName), DAL.JoinCondition)
                Else
                    Cond = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    _joinparameter.AddJoinCondition(Cond)
                End If
                Return Cond
            End Function

            ''' <summary>
            ''' Caches the tear-off condition per wrapper, so reads through this wrapper return one
            ''' object.
            ''' </summary>
            Public ReadOnly Property CodRevGer_RevIns() As JoinCondition
                Get
                    If _CodRevGer_RevIns_J Is Nothing Then
                         _CodRevGer_RevIns_J = TearOff.CodRevGer_RevIns
                    End If
                    Return _CodRevGer_RevIns_J
                End Get
            End Property
            Public ReadOnly Property CodIns_RevIns() As JoinCondition
                Get
                    If _CodIns_RevIns_J Is Nothing Then
                         _CodIns_RevIns_J = TearOff.CodIns_RevIns
                    End If
                    Return _CodIns_RevIns_J
                End Get
            End Property

            ''' <summary>
            ''' Looks up conditions by the bare column name. When a condition is absent it is
            ''' created with Equal and the table name "RevisaoInsumo" and added, so later reads
            ''' reuse the dictionary entry.
            ''' </summary>
            <ComVisible(False)>
            Public Class TearOffJoinParameter

                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub


                Public ReadOnly Property CodRevGer_RevIns() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey("CodRevGer_RevIns") Then
                            where = _clause.JoinConditions.Item("CodRevGer_RevIns")
                        Else
                            where = New JoinCondition(ColumnNames.CodRevGer_RevIns, Parameters.CodRevGer_RevIns, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "RevisaoInsumo")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property
                Public ReadOnly Property CodIns_RevIns() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey("CodIns_RevIns") Then
                            where = _clause.JoinConditions.Item("CodIns_RevIns")
                        Else
                            where = New JoinCondition(ColumnNames.CodIns_RevIns, Parameters.CodIns_RevIns, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "RevisaoInsumo")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property


                Private _clause As JoinParameter
            End Class

            Private _CodRevGer_RevIns_J As JoinCondition = Nothing
            Private _CodIns_RevIns_J As JoinCondition = Nothing

            Private _joinparameter As JoinParameter
        End Class

		<ComVisible(False)>
        Public Class JoinsProxy
            Inherits DAL.DynamicQuery.ListJoinsParameter


            ''' <summary>
            ''' An unknown alias returns Nothing, so callers must check the result before using it.
            ''' </summary>
            Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    If MyBase.Contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
        End Class

#End Region
#Region "ValidaDados/NotNull"
        ''' <summary>
        ''' With no loaded rows, a new row is started. Otherwise the loaded set is searched by key,
        ''' and a new row is added only when the search ends at EOF. When a match is found, the key
        ''' values are written over the matching current row.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objRevisaoInsumoInfo As RevisaoInsumoInfo)
            Try
                Call ValidaDados(objRevisaoInsumoInfo)

                If Me.RowCount = 0 Then
                    MyBase.AddNew()
                Else
                    Call Me.FindByPrimaryKey(objRevisaoInsumoInfo)

                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                End If

                Me.CodRevGer_RevIns = objRevisaoInsumoInfo.CodRevGer_RevIns

                Me.CodIns_RevIns = objRevisaoInsumoInfo.CodIns_RevIns

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Validation runs first, so a missing CodIns_RevIns stops the insert before the base class
        ''' is reached.
        ''' </summary>
        Public Sub Insert(ByVal objRevisaoInsumoInfo As RevisaoInsumoInfo)
            Try
                Call ValidaDados(objRevisaoInsumoInfo)

                MyBase.Insert(objRevisaoInsumoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same order as Insert: the not-null check, then the base Alter.
        ''' </summary>
        Public Sub Alter(ByVal objRevisaoInsumoInfo As RevisaoInsumoInfo)
            Try
                Call ValidaDados(objRevisaoInsumoInfo)

                MyBase.Alter(objRevisaoInsumoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Validation currently consists only of the not-null check.
        ''' </summary>
        Private Sub ValidaDados(ByVal objRevisaoInsumoInfo As RevisaoInsumoInfo)
            Try
                ' Valida valores not null
                Call ValidaDadosNotNull(objRevisaoInsumoInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub ValidaDELETE(ByVal CodRevGer_RevIns As Integer, ByVal CodIns_RevIns As String)

        End Sub

        ''' <summary>
        ''' Only CodIns_RevIns is checked, since an Integer cannot be Nothing. An empty string is
        ''' not Nothing and passes. Missing names are collected with a trailing comma, for example
        ''' "CodIns_RevIns,", and passed as the second argument of the exception.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objRevisaoInsumoInfo As RevisaoInsumoInfo)
            Dim strCamposException As String = ""

            Try
                If objRevisaoInsumoInfo.CodIns_RevIns Is Nothing Then
                    strCamposException &= "CodIns_RevIns" & ","
                End If
                If strCamposException <> "" Then
                    Throw (New ExceptionValoresInvalidos("", strCamposException))
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub


#End Region
#Region "DELETE"

        ''' <summary>
        ''' Builds an Info object from the two key values and delegates to the Info overload.
        ''' </summary>
        Public Sub Delete(ByVal CodRevGer_RevIns As Integer, ByVal CodIns_RevIns As String)
            Try
                Call ValidaDELETE(CodRevGer_RevIns, CodIns_RevIns)

                Dim linInfo As New RevisaoInsumoInfo()
                linInfo.CodRevGer_RevIns = CodRevGer_RevIns
                linInfo.CodIns_RevIns = CodIns_RevIns
                Delete(linInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The row is deleted through the base class first. If rows are loaded, the matching loaded
        ''' row is then removed from the view and AcceptChanges is called. The position and filter
        ''' are saved before the lookup and restored after it.
        ''' </summary>
        Public Sub Delete(ByVal objRevisaoInsumoInfo As RevisaoInsumoInfo)
            Dim rsRevInsFiltro As New RevisaoInsumo

            Try
                Call ValidaDELETE(objRevisaoInsumoInfo.CodRevGer_RevIns, objRevisaoInsumoInfo.CodIns_RevIns)

                MyBase.Delete(objRevisaoInsumoInfo)

                ' With nothing loaded there is no local row to remove, so the method stops after
                ' the base delete.
                If RowCount = 0 Then
                    Exit Sub
                End If

                Me.ArmazenarPosicaoEFiltro()

                Dim linInfo As New RevisaoInsumoInfo()

                linInfo.CodRevGer_RevIns = objRevisaoInsumoInfo.CodRevGer_RevIns
                linInfo.CodIns_RevIns = objRevisaoInsumoInfo.CodIns_RevIns
                Me.FindByPrimaryKey(linInfo)

                ' At EOF no loaded row matches the key, and the view is left as it was apart from
                ' the restore.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                Me.RestaurarPosicaoFiltro()
            Catch ex As Exception
                Throw
            End Try
        End Sub


#End Region
#Region "GetInfoData"

        Public Function GetInfoData() As RevisaoInsumoInfo
            ' A new Info object is returned on each call.
            Dim objRevisaoInsumoInfo As New RevisaoInsumoInfo

            ' When the view is at EOF or at BOF there is no current row, and the info is
            ' returned without values copied.
            If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
                objRevisaoInsumoInfo.CodRevGer_RevIns = Me.CodRevGer_RevIns
                objRevisaoInsumoInfo.CodIns_RevIns = Me.CodIns_RevIns
            End If

            Return objRevisaoInsumoInfo
        End Function
#End Region

End Class
