' Maps the ExcedenteMed table onto a SqlClientEntity. It names the table as the query source,
' builds the ADO insert, update and delete commands from the column parameters, and exposes each
' column as a typed property and a string property on the current row. Nested builder classes add
' where, aggregate and join conditions to the entity's Query object, and the where and aggregate
' builders cache one condition per column until their reset call. Parameters supplies the ADO
' parameter for each column and ColumnNames supplies its name, and both feed the commands and
' conditions built here. The composite key is Empresa_exmed, Contrato_exmed and CodMed_exmed,
' Valor_exmed is the remaining column, and AddNew, Insert and Alter run an ExcedenteMedInfo
' through ValidaDados before acting on it.
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports System.Text

Public MustInherit Class _ExcedenteMed
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name that the statements built in this class read, so they take
        ' the name from here rather than from a literal.
        Me.QuerySource = "ExcedenteMed"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds conditions on this table for the entity's Query. A column property of this class adds
    ''' its column once and then keeps returning the same WhereParameter, so callers can set the
    ''' value and operator on it. Reading the same column through TearOff adds a fresh parameter on
    ''' every read, which lets one column carry two conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created on first use and then reused for the life of this
                ' clause.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(false)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_exmed() As WhereParameter
                Get
                    ' Each read builds a new parameter whose starting operand is Equal and adds it
                    ' to the query under QuerySource at once, so simply reading one of these
                    ' tear-off properties adds a condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_exmed, Parameters.Empresa_exmed, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_exmed() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_exmed, Parameters.Contrato_exmed, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMed_exmed() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_exmed, Parameters.CodMed_exmed, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_exmed() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_exmed, Parameters.Valor_exmed, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read fills the cache from TearOff. Later reads return the cached parameter, so
        ''' the column is added to the query only once until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_exmed() As WhereParameter 
            Get
                If _Empresa_exmed_W Is Nothing Then
                    _Empresa_exmed_W = TearOff.Empresa_exmed
                End If
                Return _Empresa_exmed_W
            End Get
        End Property

        Public ReadOnly Property Contrato_exmed() As WhereParameter 
            Get
                If _Contrato_exmed_W Is Nothing Then
                    _Contrato_exmed_W = TearOff.Contrato_exmed
                End If
                Return _Contrato_exmed_W
            End Get
        End Property

        Public ReadOnly Property CodMed_exmed() As WhereParameter 
            Get
                If _CodMed_exmed_W Is Nothing Then
                    _CodMed_exmed_W = TearOff.CodMed_exmed
                End If
                Return _CodMed_exmed_W
            End Get
        End Property

        Public ReadOnly Property Valor_exmed() As WhereParameter 
            Get
                If _Valor_exmed_W Is Nothing Then
                    _Valor_exmed_W = TearOff.Valor_exmed
                End If
                Return _Valor_exmed_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing in a cache field means this clause has not yet added a condition for that
        ''' column.
        ''' </summary>
        Private _Empresa_exmed_W As WhereParameter = Nothing
        Private _Contrato_exmed_W As WhereParameter = Nothing
        Private _CodMed_exmed_W As WhereParameter = Nothing
        Private _Valor_exmed_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches and flushing the query's where parameters belong together. Flushing
        ''' alone would leave cached parameters that the query no longer holds, and clearing alone
        ''' would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_exmed_W = Nothing
            _Contrato_exmed_W = Nothing
            _CodMed_exmed_W = Nothing
            _Valor_exmed_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' There is one WhereClause per entity, created on first use, so its cached conditions stay in
    ''' place across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause for aggregate columns. The cached properties add
    ''' each column once through AddAggregateParameter, TearOff adds a new parameter on each read,
    ''' and AggregateClauseReset clears both. Unlike where conditions, these are added without the
    ''' query source.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(false)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Empresa_exmed() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_exmed, Parameters.Empresa_exmed)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_exmed() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_exmed, Parameters.Contrato_exmed)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMed_exmed() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_exmed, Parameters.CodMed_exmed)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_exmed() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_exmed, Parameters.Valor_exmed)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
    
        Public ReadOnly Property Empresa_exmed() As AggregateParameter 
            Get
                If _Empresa_exmed_W Is Nothing Then
                    _Empresa_exmed_W = TearOff.Empresa_exmed
                End If
                Return _Empresa_exmed_W
            End Get
        End Property

        Public ReadOnly Property Contrato_exmed() As AggregateParameter 
            Get
                If _Contrato_exmed_W Is Nothing Then
                    _Contrato_exmed_W = TearOff.Contrato_exmed
                End If
                Return _Contrato_exmed_W
            End Get
        End Property

        Public ReadOnly Property CodMed_exmed() As AggregateParameter 
            Get
                If _CodMed_exmed_W Is Nothing Then
                    _CodMed_exmed_W = TearOff.CodMed_exmed
                End If
                Return _CodMed_exmed_W
            End Get
        End Property

        Public ReadOnly Property Valor_exmed() As AggregateParameter 
            Get
                If _Valor_exmed_W Is Nothing Then
                    _Valor_exmed_W = TearOff.Valor_exmed
                End If
                Return _Valor_exmed_W
            End Get
        End Property

        Private _Empresa_exmed_W As AggregateParameter = Nothing
        Private _Contrato_exmed_W As AggregateParameter = Nothing
        Private _CodMed_exmed_W As AggregateParameter = Nothing
        Private _Valor_exmed_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the four caches and flushes the query's aggregate parameters together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_exmed_W = Nothing
            _Contrato_exmed_W = Nothing
            _CodMed_exmed_W = Nothing
            _Valor_exmed_W = Nothing
            _entity.Query.FlushAggregateParameters()
    
        End Sub
    
        Private _entity As BusinessEntity
    
        Private _tearOff As TearOffAggregateParameter
        
    End Class

    ''' <summary>
    ''' There is one AggregateClause per entity, created on first use, so its cached parameters stay
    ''' in place until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property
    
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
    ''' name loses its @ and is bracketed as a column, with one ? added per parameter. With the four
    ''' parameters this gives INSERT INTO [ExcedenteMed]
    ''' ([Empresa_exmed],[Contrato_exmed],[CodMed_exmed],[Valor_exmed]) VALUES (?,?,?,?), so the
    ''' placeholders bind in the order the parameters were appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
    
        Dim cmd As Command = New Command()
        
        Dim sParams As StringBuilder = New StringBuilder
        Dim sValues As StringBuilder = New StringBuilder
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim p As UAUADODB.Parameter
        
        For Each p In cmd.Parameters
            sParams.Append("[")
            sParams.Append(p.Name.Replace("@",""))
            sParams.Append("],")
            sValues.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters
        ' appends four parameters, so both builders end in a comma for this cut to remove.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sParams.ToString(0, sParams.Length - 1), sValues.ToString(0, sValues.Length - 1))
        
        Return cmd
        
    End Function

    ''' <summary>
    ''' The base GetSQLUpdate builds the UPDATE text from the same four parameters, in
    ''' CreateParameters order, so key columns and the value column are both in the list it
    ''' receives.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)

        cmd.CommandText =  Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
        
    End Function

    ''' <summary>
    ''' Deletes by the three key columns. Valor_exmed gets no parameter here, since the WHERE text
    ''' comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
    
        Dim sqlEliminarChild As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_exmed)
        cmd.Parameters.Append(Parameters.Contrato_exmed)
        cmd.Parameters.Append(Parameters.CodMed_exmed)
        ' The command text starts with the declaration text that CriaDeclaracaoParametros builds
        ' from the parameters already appended, and the DELETE is added after it. The three key
        ' parameters must therefore be appended before this call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
    
        GetDeleteCommand =  cmd
        
    End Function

    ''' <summary>
    ''' Sets the parameter order shared by the insert and update commands: Empresa, Contrato,
    ''' CodMed, Valor. The INSERT column list and its placeholders follow this order, so reordering
    ''' here reorders them too.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_exmed)
        cmd.Parameters.Append(Parameters.Contrato_exmed)
        cmd.Parameters.Append(Parameters.CodMed_exmed)
        cmd.Parameters.Append(Parameters.Valor_exmed)
    
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(2) declares an upper bound of 2, which gives three elements. The key order
        ' here, CodMed, Contrato, Empresa, differs from the order in CreateParameters and matches
        ' the argument order of LoadByPrimaryKey and Delete.
        Return New String(2) {"CodMed_exmed", "Contrato_exmed", "Empresa_exmed"}
    End Function
''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
''' RowCount = 5, Item(2) makes two MoveNext calls and stops on the third row. Item(0) or
''' any negative index stays on the first row. Item(5) or above makes four moves, which
''' takes the cursor to the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0, every index of 0 or more lands in this branch, and the loop from 0 to
        ' -2 runs no times, so the cursor is only rewound.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If

    End Sub
    
    ''' <summary>
    ''' The proxy is created on first use and handed to Query.SetJoins once. The query and this
    ''' property then share one list object, so joins added to it later need no further SetJoins
    ''' call.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy 
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
            End If
            
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
    
    ''' <summary>
    ''' Wraps one JoinParameter from the joins list. Its column properties and AddJoinCondition look
    ''' up conditions by key in the parameter's JoinConditions and add one only when the key is
    ''' missing, so repeated calls return the same JoinCondition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join conditions and the four cached fields together, so the column properties
        ''' rebuild their conditions instead of returning ones no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_exmed_J = Nothing
            Me._Contrato_exmed_J = Nothing
            Me._CodMed_exmed_J = Nothing
            Me._Valor_exmed_J = Nothing
        End Sub

        ''' <summary>
        ''' Without FromJoinClause the key is the bare column name, such as CodMed_exmed, which is
        ''' the same key the TearOffJoinParameter properties use, so both routes share one entry.
        ''' With a FromJoinClause whose alias is M, the key becomes [M].[CodMed_exmed]. When the key
        ''' already exists, the stored condition is returned and the Operand argument is not
        ''' applied.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, _
             ByVal ColumnParameter as UAUADODB.Parameter, _
             Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim strKey As String
            'if a FromClause is not passed in the source is the parameter to be joined
            If FromJoinClause Is Nothing Then
                strKey = ColumnParameter.Name.Replace("@", "")
            Else
                strKey = FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.replace("@","")
                strKey = "[" & strKey & "]"
            End If

            If Not Me._joinparameter.JoinConditions.ContainsKey(strKey) Then
                ' New conditions made here pass Nothing for both trailing arguments, whereas the
                ' tear-off properties pass the ExcedenteMed table name as the last one.
                jc =  New JoinCondition(strKey, ColumnParameter, "", Operand, false, nothing, nothing)
                Me._joinparameter.AddJoinCondition(jc)
            Else
                jc = Me._joinparameter.JoinConditions(strKey)
            End If

            return jc

        End Function

        ''' <summary>
        ''' A JoinsProxy lookup makes a new JoinClause on each read, so these caches last only as
        ''' long as the wrapper the caller keeps. A fresh wrapper still reaches the same condition
        ''' through JoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_exmed() As JoinCondition
            Get
                If _Empresa_exmed_J Is Nothing Then
                    _Empresa_exmed_J = TearOff.Empresa_exmed
                End If
                Return _Empresa_exmed_J
            End Get
        End Property

        Public ReadOnly Property Contrato_exmed() As JoinCondition
            Get
                If _Contrato_exmed_J Is Nothing Then
                    _Contrato_exmed_J = TearOff.Contrato_exmed
                End If
                Return _Contrato_exmed_J
            End Get
        End Property

        Public ReadOnly Property CodMed_exmed() As JoinCondition
            Get
                If _CodMed_exmed_J Is Nothing Then
                    _CodMed_exmed_J = TearOff.CodMed_exmed
                End If
                Return _CodMed_exmed_J
            End Get
        End Property

        Public ReadOnly Property Valor_exmed() As JoinCondition
            Get
                If _Valor_exmed_J Is Nothing Then
                    _Valor_exmed_J = TearOff.Valor_exmed
                End If
                Return _Valor_exmed_J
            End Get
        End Property

        Private _Empresa_exmed_J As JoinCondition = Nothing
        Private _Contrato_exmed_J As JoinCondition = Nothing
        Private _CodMed_exmed_J As JoinCondition = Nothing
        Private _Valor_exmed_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Keys each condition by the bare column name and tags it with the ExcedenteMed table
        ''' name. Each property adds its condition on the first read and returns the stored one
        ''' after that.
        ''' </summary>
        <ComVisible(false)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_exmed() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_exmed) Then
                        jc =  New JoinCondition(ColumnNames.Empresa_exmed, Parameters.Empresa_exmed,  "", WhereParameter.Operand.Equal, false, nothing, _
                            "ExcedenteMed")
                        Me._clause.AddJoinCondition(jc)
                    Else
                        jc = Me._clause.JoinConditions(ColumnNames.Empresa_exmed)
                    End If

                    return jc

                End Get
            End Property

            Public ReadOnly Property Contrato_exmed() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_exmed) Then
                        jc =  New JoinCondition(ColumnNames.Contrato_exmed, Parameters.Contrato_exmed,  "", WhereParameter.Operand.Equal, false, nothing, _
                            "ExcedenteMed")
                        Me._clause.AddJoinCondition(jc)
                    Else
                        jc = Me._clause.JoinConditions(ColumnNames.Contrato_exmed)
                    End If

                    return jc

                End Get
            End Property

            Public ReadOnly Property CodMed_exmed() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMed_exmed) Then
                        jc =  New JoinCondition(ColumnNames.CodMed_exmed, Parameters.CodMed_exmed,  "", WhereParameter.Operand.Equal, false, nothing, _
                            "ExcedenteMed")
                        Me._clause.AddJoinCondition(jc)
                    Else
                        jc = Me._clause.JoinConditions(ColumnNames.CodMed_exmed)
                    End If

                    return jc

                End Get
            End Property

            Public ReadOnly Property Valor_exmed() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_exmed) Then
                        jc =  New JoinCondition(ColumnNames.Valor_exmed, Parameters.Valor_exmed,  "", WhereParameter.Operand.Equal, false, nothing, _
                            "ExcedenteMed")
                        Me._clause.AddJoinCondition(jc)
                    Else
                        jc = Me._clause.JoinConditions(ColumnNames.Valor_exmed)
                    End If

                    return jc

                End Get
            End Property

            Private _clause as JoinParameter

        End Class

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when the alias is not in the list. Otherwise every read returns a new
        ''' JoinClause around the stored JoinParameter.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                
                return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each property calls the factory on every read instead of keeping a parameter, so each
    ''' command and condition gets whatever that call returns. The names carry the @ prefix, which
    ''' GetInsertCommand and AddJoinCondition strip off to get column names.
    ''' </summary>
    <ComVisible(false)> _
    Public Class Parameters
        
        Public Shared ReadOnly Property Empresa_exmed() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_exmed", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_exmed() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_exmed", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodMed_exmed() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodMed_exmed", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_exmed() As UAUADODB.Parameter
            Get
                ' This parameter uses an ADO DataTypeEnum value and extra size arguments, and
                ' matches the Double type of the Valor_exmed property.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_exmed", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
End Class

    ''' <summary>
    ''' These constants serve as keys for where, aggregate and join conditions. They must equal the
    ''' parameter names without @, so that join keys built from either source land on the same
    ''' entry.
    ''' </summary>
    <ComVisible(false)> _
    Public Class ColumnNames
    
        Public Const Empresa_exmed As String = "Empresa_exmed"
        Public Const Contrato_exmed As String = "Contrato_exmed"
        Public Const CodMed_exmed As String = "CodMed_exmed"
        Public Const Valor_exmed As String = "Valor_exmed"
    End Class
    
    ''' <summary>
    ''' Repeats the column names as instance properties for COM clients, since ColumnNames is marked
    ''' ComVisible(False) and holds only shared constants.
    ''' </summary>
    <ComClass()> _
    Public Class ExcedenteMedColumnNames

        Public ReadOnly Property Empresa_exmed() As String
            Get
                Return ColumnNames.Empresa_exmed
            End Get
        End Property

        Public ReadOnly Property Contrato_exmed() As String
            Get
                Return ColumnNames.Contrato_exmed
            End Get
        End Property

        Public ReadOnly Property CodMed_exmed() As String
            Get
                Return ColumnNames.CodMed_exmed
            End Get
        End Property

        Public ReadOnly Property Valor_exmed() As String
            Get
                Return ColumnNames.Valor_exmed
            End Get
        End Property
        
    End Class 

    ''' <summary>
    ''' Loads every row with no parameters. Here the table name is not wrapped in brackets, unlike
    ''' the other statements.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
    
        Dim paramList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The parameters are added in the order Empresa, Contrato, CodMed, although the arguments
    ''' arrive as CodMed, Contrato, Empresa. The text is built as the declaration, then SELECT ...
    ''' WHERE, and the base GetWherePrimaryKey condition is added last. sqlWherePK is still empty at
    ''' its first concatenation, so the condition appears once, from the final concatenation.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodMed_exmed As Integer, ByVal Contrato_exmed As Integer, ByVal Empresa_exmed As Short) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim sqlWherePK As String = ""

        paramList.Add(Parameters.Empresa_exmed, Empresa_exmed)

        paramList.Add(Parameters.Contrato_exmed, Contrato_exmed)

        paramList.Add(Parameters.CodMed_exmed, CodMed_exmed)
        Dim declaracaoParam As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        declaracaoParam += "SELECT * FROM [" + Me.QuerySource & "] WHERE " + sqlWherePK

        sqlWherePK += MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(declaracaoParam + sqlWherePK, paramList, CommandTypeEnum.adCmdText)

    End Function
    
    ''' <summary>
    ''' Creates one column-name object on first call and returns that same instance on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As ExcedenteMedColumnNames
    
        If (comcols Is Nothing) Then
            comcols = new ExcedenteMedColumnNames()
        End If
        
        return comcols
        
    End Function
    Private comcols As ExcedenteMedColumnNames = Nothing 

    ''' <summary>
    ''' The typed accessors read and write the current row through the base getters and setters.
    ''' Each passes GetField both the field reference held in fields and the column name.
    ''' </summary>
    Public Overridable Property Empresa_exmed() As Short 
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_exmed, "Empresa_exmed"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_exmed,"Empresa_exmed"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_exmed() As Integer 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_exmed, "Contrato_exmed"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_exmed,"Contrato_exmed"), Value)
        End Set
    End Property

    Public Overridable Property CodMed_exmed() As Integer 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodMed_exmed, "CodMed_exmed"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodMed_exmed,"CodMed_exmed"), Value)
        End Set
    End Property

    Public Overridable Property Valor_exmed() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_exmed, "Valor_exmed"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_exmed,"Valor_exmed"),Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps null to the empty string in both directions. A null column reads as
    ''' String.Empty, and assigning String.Empty sets the column to null instead of parsing it. Any
    ''' other text is converted by SetShortAsString and stored through Empresa_exmed.
    ''' </summary>
    Public Overridable Property s_Empresa_exmed() As String
        Get 
            If MyBase.IsColumnNull("Empresa_exmed") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_exmed, "Empresa_exmed"))
        End Get
        Set(ByVal Value As String) 
            If (String.Empty = value) Then
            MyBase.SetColumnNull("Empresa_exmed")
            Else
            Me.Empresa_exmed = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_Empresa_exmed, with the text converted by
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Contrato_exmed() As String
        Get 
            If MyBase.IsColumnNull("Contrato_exmed") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_exmed, "Contrato_exmed"))
        End Get
        Set(ByVal Value As String) 
            If (String.Empty = value) Then
            MyBase.SetColumnNull("Contrato_exmed")
            Else
            Me.Contrato_exmed = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMed_exmed() As String
        Get 
            If MyBase.IsColumnNull("CodMed_exmed") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodMed_exmed, "CodMed_exmed"))
        End Get
        Set(ByVal Value As String) 
            If (String.Empty = value) Then
            MyBase.SetColumnNull("CodMed_exmed")
            Else
            Me.CodMed_exmed = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping, with the text converted by SetDoubleAsString and stored
    ''' through Valor_exmed.
    ''' </summary>
    Public Overridable Property s_Valor_exmed() As String
        Get 
            If MyBase.IsColumnNull("Valor_exmed") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_exmed, "Valor_exmed"))
        End Get
        Set(ByVal Value As String) 
            If (String.Empty = value) Then
            MyBase.SetColumnNull("Valor_exmed")
            Else
            Me.Valor_exmed = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds one ADO Field reference per column for GetField, and the entity keeps a single
    ''' instance of it in fields.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_exmed() As  UAUADODB.Field 
            Get
                Return Me._Empresa_exmed
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Empresa_exmed = Value
            End Set
        End Property

        Public Property Contrato_exmed() As  UAUADODB.Field 
            Get
                Return Me._Contrato_exmed
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Contrato_exmed = Value
            End Set
        End Property

        Public Property CodMed_exmed() As  UAUADODB.Field 
            Get
                Return Me._CodMed_exmed
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._CodMed_exmed = Value
            End Set
        End Property

        Public Property Valor_exmed() As  UAUADODB.Field 
            Get
                Return Me._Valor_exmed
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Valor_exmed = Value
            End Set
        End Property

        Private _Empresa_exmed As UAUADODB.Field
        Private _Contrato_exmed As UAUADODB.Field
        Private _CodMed_exmed As UAUADODB.Field
        Private _Valor_exmed As UAUADODB.Field
    End Class
    Private fields As MyFields = new MyFields()

    ''' <summary>
    ''' Exceptions from ValidaDadosNotNull are rethrown. Throw without an argument keeps the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objExcedenteMedInfo As ExcedenteMedInfo)

        Try
            ValidaDadosNotNull(objExcedenteMedInfo)
        Catch x As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodMed_exmed As Integer, ByVal Contrato_exmed As Integer, ByVal Empresa_exmed As Short) 

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objExcedenteMedInfo As ExcedenteMedInfo)
        
        Dim sMensagem As String = ""
        
        Try
            If sMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", sMensagem)
            End If
        Catch x As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works as an insert-or-update on the loaded rows. When rows are loaded, FindByPrimaryKey
    ''' looks for the info's key, and a new row is added only when the view ends at EOF; otherwise
    ''' the found row stays current. The four values are then written to whichever row is current.
    ''' For example, with a loaded row keyed Empresa 1, Contrato 10, CodMed 5, adding info with that
    ''' key overwrites its Valor_exmed instead of adding a second row. With no rows loaded, a row is
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objExcedenteMedInfo As ExcedenteMedInfo)
        Try
        
            ValidaDados(objExcedenteMedInfo)
        
            If RowCount <> 0 Then
                FindByPrimaryKey(objExcedenteMedInfo)
                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Empresa_exmed = objExcedenteMedInfo.Empresa_exmed
            Me.Contrato_exmed = objExcedenteMedInfo.Contrato_exmed
            Me.CodMed_exmed = objExcedenteMedInfo.CodMed_exmed
            Me.Valor_exmed = objExcedenteMedInfo.Valor_exmed
        Catch x As Exception
            Throw
        End Try
                
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an exception from ValidaDados stops the insert
    ''' before it starts.
    ''' </summary>
    Public Sub Insert(ByVal objExcedenteMedInfo As ExcedenteMedInfo)
        Try
        
            ValidaDados(objExcedenteMedInfo)

            MyBase.Insert(objExcedenteMedInfo)
        Catch x As Exception
            Throw
        End Try
            
    End Sub

    ''' <summary>
    ''' Validation runs before the base Alter, so an exception from ValidaDados stops the change
    ''' before it starts.
    ''' </summary>
    Public Sub Alter(ByVal objExcedenteMedInfo As ExcedenteMedInfo)
        Try
            ValidaDados(objExcedenteMedInfo)
            
            MyBase.Alter(objExcedenteMedInfo)
        Catch x As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that holds only the three key values, leaving Valor_exmed at its default, and
    ''' passes it to the Info overload, which does the removal.
    ''' </summary>
    Public Sub Delete(ByVal CodMed_exmed As Integer, ByVal Contrato_exmed As Integer, ByVal Empresa_exmed As Short)
        
        Try
            
            ValidaDELETE(CodMed_exmed, Contrato_exmed, Empresa_exmed)

            Dim objExcedenteMedInfo As ExcedenteMedInfo = new ExcedenteMedInfo()

            objExcedenteMedInfo.Empresa_exmed = Empresa_exmed

            objExcedenteMedInfo.Contrato_exmed = Contrato_exmed

            objExcedenteMedInfo.CodMed_exmed = CodMed_exmed

            Delete(objExcedenteMedInfo)

        Catch x As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The base Delete runs first. If rows are loaded, the matching row is then also removed from
    ''' DefaultView. The view's position and filter are stored before FindByPrimaryKey moves the
    ''' cursor and restored after it. If no loaded row matches, EOF skips the removal and only the
    ''' restore runs.
    ''' </summary>
    Public Sub Delete(ByVal objExcedenteMedInfo As ExcedenteMedInfo)
        
        Dim objExcedenteMed As ExcedenteMed = new ExcedenteMed()
        
        Try

            ValidaDELETE(objExcedenteMedInfo.CodMed_exmed, objExcedenteMedInfo.Contrato_exmed, objExcedenteMedInfo.Empresa_exmed)

            MyBase.Delete(objExcedenteMedInfo)

            If RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                Dim objCriteria as ExcedenteMedInfo = new ExcedenteMedInfo()

                objCriteria.Empresa_exmed = objExcedenteMedInfo.Empresa_exmed

                objCriteria.Contrato_exmed = objExcedenteMedInfo.Contrato_exmed

                objCriteria.CodMed_exmed = objExcedenteMedInfo.CodMed_exmed

                FindByPrimaryKey(objCriteria)

                If Not Me.DefaultView.EOF() Then
                    Me.DefaultView.Delete()
                    ' AcceptChanges is called with adAffectCurrent, which scopes it to the row
                    ' just deleted from the view, before the saved position is restored.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
            
        Catch x As Exception
            Throw 
        End Try

    End Sub
    
    ''' <summary>
    ''' The values are copied unless the view is at BOF or EOF, which is how ADO reports that
    ''' there is no current row. In that case the returned info keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As ExcedenteMedInfo

        Dim objExcedenteMedInfo As ExcedenteMedInfo = new ExcedenteMedInfo()

        If (Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF()) Then
            objExcedenteMedInfo.Empresa_exmed = Empresa_exmed

            objExcedenteMedInfo.Contrato_exmed = Contrato_exmed

            objExcedenteMedInfo.CodMed_exmed = CodMed_exmed

            objExcedenteMedInfo.Valor_exmed = Valor_exmed

        End If
        
        Return objExcedenteMedInfo

    End Function

End Class
