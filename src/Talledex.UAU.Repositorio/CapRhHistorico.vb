' Maps the CapRhHistorico table onto an ADO-backed entity with five columns, two of which
' (DataFolha_CapRhHist and NumCapRH_CapRhHist) form the primary key. The Where, Aggregate and
' Joins helpers register query conditions on the base Query object. Their per-column handles are
' cached lazily, so reading the same handle twice does not add a second condition. The command
' builders turn the shared Parameters definitions into INSERT, UPDATE and DELETE text with
' positional placeholders. AddNew, Insert and Alter run the required-field check before reaching
' the base class. Delete removes the row both through the base class and from the locally loaded
' row set.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Every SQL string built here uses QuerySource, which the constructor sets to "CapRhHistorico".
''' Derived classes inherit the typed column properties, the query helpers and the validated write
''' methods.
''' </summary>
Public MustInherit Class _CapRhHistorico
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's columns. Each condition is a WhereParameter
    ''' registered on the entity's Query under QuerySource, so it takes part in the next query the
    ''' entity runs.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept for the life of this WhereClause. The cached column
        ''' properties below all go through this single instance.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds and
        ''' registers a fresh condition. Reading TearOff.CodSind_CapRhHist twice therefore adds two
        ''' separate CodSind filters to the query.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_CapRhHist() As WhereParameter
                Get
                    ' Parameters.NumCapRH_CapRhHist returns a newly created ADO parameter on each
                    ' call, so this condition does not share its parameter object with any other
                    ' condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_CapRhHist, Parameters.NumCapRH_CapRhHist, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned. Setting its value
                    ' afterwards changes a parameter the query already holds, so no second
                    ' registration is needed.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_CapRhHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_CapRhHist, Parameters.DataFolha_CapRhHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSind_CapRhHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSind_CapRhHist, Parameters.CodSind_CapRhHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CapRhHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CapRhHist, Parameters.UsrAlt_CapRhHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_CapRhHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_CapRhHist, Parameters.DataAlt_CapRhHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Only the first read goes through TearOff and registers a condition. Later reads return
        ''' the same object. Example: reading Where.NumCapRH_CapRhHist three times adds one filter,
        ''' and all three references point to it.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CapRhHist() As WhereParameter 
            Get
                If _NumCapRH_CapRhHist_W Is Nothing Then
                    _NumCapRH_CapRhHist_W = TearOff.NumCapRH_CapRhHist
                End If
                Return _NumCapRH_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_CapRhHist() As WhereParameter 
            Get
                If _DataFolha_CapRhHist_W Is Nothing Then
                    _DataFolha_CapRhHist_W = TearOff.DataFolha_CapRhHist
                End If
                Return _DataFolha_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property CodSind_CapRhHist() As WhereParameter 
            Get
                If _CodSind_CapRhHist_W Is Nothing Then
                    _CodSind_CapRhHist_W = TearOff.CodSind_CapRhHist
                End If
                Return _CodSind_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhHist() As WhereParameter 
            Get
                If _UsrAlt_CapRhHist_W Is Nothing Then
                    _UsrAlt_CapRhHist_W = TearOff.UsrAlt_CapRhHist
                End If
                Return _UsrAlt_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhHist() As WhereParameter 
            Get
                If _DataAlt_CapRhHist_W Is Nothing Then
                    _DataAlt_CapRhHist_W = TearOff.DataAlt_CapRhHist
                End If
                Return _DataAlt_CapRhHist_W
            End Get
        End Property

        Private _NumCapRH_CapRhHist_W As WhereParameter = Nothing
        Private _DataFolha_CapRhHist_W As WhereParameter = Nothing
        Private _CodSind_CapRhHist_W As WhereParameter = Nothing
        Private _UsrAlt_CapRhHist_W As WhereParameter = Nothing
        Private _DataAlt_CapRhHist_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached handles must be cleared along with the flush. If they were kept, the next
        ''' read would return an object that is no longer on the query, and the filter would
        ''' silently stop applying.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumCapRH_CapRhHist_W = Nothing
        _DataFolha_CapRhHist_W = Nothing
        _CodSind_CapRhHist_W = Nothing
        _UsrAlt_CapRhHist_W = Nothing
        _DataAlt_CapRhHist_W = Nothing
            ' Called after the caches are cleared, so the next property read creates and registers
            ' a new condition against the empty parameter list.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access. Its cached conditions therefore last
    ''' until WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregate columns. Parameters are added with AddAggregateParameter,
    ''' which, unlike the where case, takes no QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Lazily created once per AggregateClause and reused by every cached aggregate property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read here creates and registers a new AggregateParameter, so repeated
        ''' reads add repeated aggregates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
            

            Public ReadOnly Property NumCapRH_CapRhHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_CapRhHist, Parameters.NumCapRH_CapRhHist)
                    ' The aggregate is attached to the entity's Query at the moment the property
                    ' is read, before the caller can configure it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_CapRhHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_CapRhHist, Parameters.DataFolha_CapRhHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSind_CapRhHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSind_CapRhHist, Parameters.CodSind_CapRhHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CapRhHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CapRhHist, Parameters.UsrAlt_CapRhHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_CapRhHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_CapRhHist, Parameters.DataAlt_CapRhHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate made for this column. Later reads return that same registered
        ''' object instead of adding another one.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CapRhHist() As AggregateParameter 
            Get
                If _NumCapRH_CapRhHist_W Is Nothing Then
                    _NumCapRH_CapRhHist_W = TearOff.NumCapRH_CapRhHist
                End If
                Return _NumCapRH_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_CapRhHist() As AggregateParameter 
            Get
                If _DataFolha_CapRhHist_W Is Nothing Then
                    _DataFolha_CapRhHist_W = TearOff.DataFolha_CapRhHist
                End If
                Return _DataFolha_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property CodSind_CapRhHist() As AggregateParameter 
            Get
                If _CodSind_CapRhHist_W Is Nothing Then
                    _CodSind_CapRhHist_W = TearOff.CodSind_CapRhHist
                End If
                Return _CodSind_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhHist() As AggregateParameter 
            Get
                If _UsrAlt_CapRhHist_W Is Nothing Then
                    _UsrAlt_CapRhHist_W = TearOff.UsrAlt_CapRhHist
                End If
                Return _UsrAlt_CapRhHist_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhHist() As AggregateParameter 
            Get
                If _DataAlt_CapRhHist_W Is Nothing Then
                    _DataAlt_CapRhHist_W = TearOff.DataAlt_CapRhHist
                End If
                Return _DataAlt_CapRhHist_W
            End Get
        End Property

        Private _NumCapRH_CapRhHist_W As AggregateParameter = Nothing
        Private _DataFolha_CapRhHist_W As AggregateParameter = Nothing
        Private _CodSind_CapRhHist_W As AggregateParameter = Nothing
        Private _UsrAlt_CapRhHist_W As AggregateParameter = Nothing
        Private _DataAlt_CapRhHist_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the five cached aggregate handles and flushes the query's aggregate list. Both
        ''' steps are needed so that later reads register new aggregates rather than returning
        ''' detached ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

    _NumCapRH_CapRhHist_W = Nothing
    _DataFolha_CapRhHist_W = Nothing
    _CodSind_CapRhHist_W = Nothing
    _UsrAlt_CapRhHist_W = Nothing
    _DataAlt_CapRhHist_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

    End Sub

    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter    
    End Class

    ''' <summary>
    ''' Lazily creates the single AggregateClause for this entity, passing the entity so aggregates
    ''' land on its Query.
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
    ''' Derives the column list from the names of the parameters CreateParameters appends, stripping
    ''' the "@" and wrapping each name in brackets. It emits one "?" per column, so values bind by
    ''' position. With the five parameters the text becomes INSERT INTO [CapRhHistorico]
    ''' ([NumCapRH_CapRhHist],...,[DataAlt_CapRhHist]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = new CommandClass
        Dim strInsert as StringBuilder = new StringBuilder
        Dim strValues as StringBuilder = new StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As Parameter
        ' Both builders get a trailing comma on each pass. The ToString(0, Length - 1) calls below
        ' cut the final comma, which requires at least one parameter to exist.
        for each p In cmd.Parameters
            strInsert.Append("[")
            strInsert.Append(p.Name.Replace("@", ""))
            strInsert.Append("],")
            strValues.Append("?,")
        next 
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0,strInsert.Length - 1), strValues.ToString(0,strValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all five parameters in the same order as the insert command. The SQL text comes from
    ''' the base GetSQLUpdate, which is handed the populated parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd as Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, in the order NumCapRH then DataFolha. The
    ''' parameter declaration text from CriaDeclaracaoParametros is placed in front of the DELETE
    ''' statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command        
        Dim strSQL as StringBuilder = new StringBuilder

        Dim cmd as Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumCapRH_CapRhHist)
        cmd.Parameters.Append(Parameters.DataFolha_CapRhHist)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        ' The WHERE condition comes from GetWherePrimaryKey, which relies on the key columns
        ' listed by GetPrimaryKeyFields.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
    
        Return cmd
    End Function
    
    ''' <summary>
    ''' The append order here fixes both the column order of the INSERT text and the position each
    ''' value binds to. Reordering these lines changes which value goes to which "?" placeholder.
    ''' </summary>
    Private sub CreateParameters(ByVal cmd as Command)
cmd.Parameters.Append(Parameters.NumCapRH_CapRhHist)
cmd.Parameters.Append(Parameters.DataFolha_CapRhHist)
cmd.Parameters.Append(Parameters.CodSind_CapRhHist)
cmd.Parameters.Append(Parameters.UsrAlt_CapRhHist)
cmd.Parameters.Append(Parameters.DataAlt_CapRhHist)

    End Sub



    ''' <summary>
    ''' Factory for the ADO parameter of each column. Every read builds a new object, so callers
    ''' never share parameter state. The types used are Int and DateTime with size 0, and VarChar
    ''' with size 8 for UsrAlt_CapRhHist.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        
        Public Shared ReadOnly Property NumCapRH_CapRhHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_CapRhHist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_CapRhHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_CapRhHist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodSind_CapRhHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSind_CapRhHist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_CapRhHist() As Parameter
            Get
                ' UsrAlt_CapRhHist is the only variable-length parameter here, and it is declared
                ' with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CapRhHist", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_CapRhHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CapRhHist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

''' <summary>
''' Exposes the ColumnNames constants as instance properties on a COM class. ColumnNames itself is
''' marked ComVisible(False), so COM clients reach the names through this class instead.
''' </summary>
<ComClass()>    
Public class CapRhHistoricoColumnNames
    
        Public ReadOnly Property NumCapRH_CapRhHist() As String 
            Get
                Return ColumnNames.NumCapRH_CapRhHist
            End Get
        End Property

        Public ReadOnly Property DataFolha_CapRhHist() As String 
            Get
                Return ColumnNames.DataFolha_CapRhHist
            End Get
        End Property

        Public ReadOnly Property CodSind_CapRhHist() As String 
            Get
                Return ColumnNames.CodSind_CapRhHist
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhHist() As String 
            Get
                Return ColumnNames.UsrAlt_CapRhHist
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhHist() As String 
            Get
                Return ColumnNames.DataAlt_CapRhHist
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each constant equals both the database column name and the parameter name without its "@".
    ''' The insert and join code depend on that match when they strip "@" from parameter names.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const NumCapRH_CapRhHist As String = "NumCapRH_CapRhHist"
        Public Const DataFolha_CapRhHist As String = "DataFolha_CapRhHist"
        Public Const CodSind_CapRhHist As String = "CodSind_CapRhHist"
        Public Const UsrAlt_CapRhHist As String = "UsrAlt_CapRhHist"
        Public Const DataAlt_CapRhHist As String = "DataAlt_CapRhHist"

    End Class
    

#Region "Chave primária"

  
  ''' <summary>
  ''' Lists the key columns with DataFolha_CapRhHist first, matching the argument order of
  ''' LoadByPrimaryKey, Delete and ValidaDELETE.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
return new String() {"DataFolha_CapRhHist", "NumCapRH_CapRhHist"}
  End Function


#End Region

    Private _columnNames As CapRhHistoricoColumnNames

    ''' <summary>
    ''' Creates one CapRhHistoricoColumnNames per entity on first call and returns that same
    ''' instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As CapRhHistoricoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New CapRhHistoricoColumnNames()
        End If
        Return _columnNames
    End Function    

#Region "JoinClause"

''' <summary>
''' Wraps one JoinParameter that is already in the join list. Conditions are stored in that
''' JoinParameter's JoinConditions dictionary, keyed by column name, so a condition that already
''' exists is reused rather than duplicated.
''' </summary>
<ComVisible(False)>
Public Class JoinClause

    Public Sub New(ByVal JParameter As JoinParameter)

        Me._joinparameter = JParameter
    End Sub
    
''' <summary>
''' Built on first use around the same JoinParameter this clause wraps.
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
''' Each property first looks up the column name in JoinConditions and creates a condition only when
''' none exists. For that reason, unlike the where tear-off, repeated reads return the same
''' condition.
''' </summary>
<ComVisible(False)>
Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
Me._clause = clause
End Sub

Public ReadOnly Property NumCapRH_CapRhHist() As JoinCondition
Get
	Dim where As JoinCondition
                ' Checking the key first is required, not just a speed-up. Adding a second
                ' condition under the same column name is never attempted, so each column keeps at
                ' most one join condition.
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_CapRhHist) Then
                    where = _clause.JoinConditions.Item(ColumnNames.NumCapRH_CapRhHist)
                Else
                    ' Builds an equality condition on this table's column and passes the table
                    ' name "CapRhHistorico" as a literal argument.
                    where = New JoinCondition(ColumnNames.NumCapRH_CapRhHist, Parameters.NumCapRH_CapRhHist, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhHistorico")
                    _clause.AddJoinCondition(where)
                End If
	
	Return where
End Get
End Property

Public ReadOnly Property DataFolha_CapRhHist() As JoinCondition
Get
	Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_CapRhHist) Then
                    where = _clause.JoinConditions.Item(ColumnNames.DataFolha_CapRhHist)
                Else
                    where = New JoinCondition(ColumnNames.DataFolha_CapRhHist, Parameters.DataFolha_CapRhHist, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhHistorico")
                    _clause.AddJoinCondition(where)
                End If
	
	Return where
End Get
End Property

Public ReadOnly Property CodSind_CapRhHist() As JoinCondition
Get
	Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodSind_CapRhHist) Then
                    where = _clause.JoinConditions.Item(ColumnNames.CodSind_CapRhHist)
                Else
                    where = New JoinCondition(ColumnNames.CodSind_CapRhHist, Parameters.CodSind_CapRhHist, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhHistorico")
                    _clause.AddJoinCondition(where)
                End If
	
	Return where
End Get
End Property

Public ReadOnly Property UsrAlt_CapRhHist() As JoinCondition
Get
	Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_CapRhHist) Then
                    where = _clause.JoinConditions.Item(ColumnNames.UsrAlt_CapRhHist)
                Else
                    where = New JoinCondition(ColumnNames.UsrAlt_CapRhHist, Parameters.UsrAlt_CapRhHist, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhHistorico")
                    _clause.AddJoinCondition(where)
                End If
	
	Return where
End Get
End Property

Public ReadOnly Property DataAlt_CapRhHist() As JoinCondition
Get
	Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_CapRhHist) Then
                    where = _clause.JoinConditions.Item(ColumnNames.DataAlt_CapRhHist)
                Else
                    where = New JoinCondition(ColumnNames.DataAlt_CapRhHist, Parameters.DataAlt_CapRhHist, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhHistorico")
                    _clause.AddJoinCondition(where)
                End If
	
	Return where
End Get
End Property


Private _clause as JoinParameter
End Class			

''' <summary>
''' Forwards to the wrapped JoinParameter, so the named column is added to the result columns taken
''' from the joined table.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Clears the join conditions and the per-column cached handles of this JoinClause
''' instance that refer to them.
''' </summary>
Protected Sub ClearJoinConditions()
_joinparameter.JoinConditions.Clear()
_NumCapRH_CapRhHist_J = Nothing
_DataFolha_CapRhHist_J = Nothing
_CodSind_CapRhHist_J = Nothing
_UsrAlt_CapRhHist_J = Nothing
_DataAlt_CapRhHist_J = Nothing
End Sub

Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

Dim strColumnName As String 

If FromJoinClause Is Nothing Then
strColumnName = ColumnParameter.Name.Replace("@","")
Else
strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]" 
End If

        Dim Condition As JoinCondition
        
        If _joinparameter.JoinConditions.ContainsKey(strColumnName) Then                
            Condition = _joinparameter.JoinConditions.Item(strColumnName)               
        Else
            ' The new condition is created with Nothing as its last argument, while the per-column
            ' tear-off properties pass "CapRhHistorico" there.
            Condition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(Condition)
        End If

        Return Condition
    End Function        

''' <summary>
''' Caches the tear-off result for this JoinClause instance. The tear-off already deduplicates
''' through JoinConditions, so this cache only saves the dictionary lookup.
''' </summary>
Public ReadOnly Property NumCapRH_CapRhHist() As JoinCondition
Get
If _NumCapRH_CapRhHist_J Is Nothing Then
	_NumCapRH_CapRhHist_J = TearOff.NumCapRH_CapRhHist
End If
Return _NumCapRH_CapRhHist_J
End Get
End Property

Public ReadOnly Property DataFolha_CapRhHist() As JoinCondition
Get
If _DataFolha_CapRhHist_J Is Nothing Then
	_DataFolha_CapRhHist_J = TearOff.DataFolha_CapRhHist
End If
Return _DataFolha_CapRhHist_J
End Get
End Property

Public ReadOnly Property CodSind_CapRhHist() As JoinCondition
Get
If _CodSind_CapRhHist_J Is Nothing Then
	_CodSind_CapRhHist_J = TearOff.CodSind_CapRhHist
End If
Return _CodSind_CapRhHist_J
End Get
End Property

Public ReadOnly Property UsrAlt_CapRhHist() As JoinCondition
Get
If _UsrAlt_CapRhHist_J Is Nothing Then
	_UsrAlt_CapRhHist_J = TearOff.UsrAlt_CapRhHist
End If
Return _UsrAlt_CapRhHist_J
End Get
End Property

Public ReadOnly Property DataAlt_CapRhHist() As JoinCondition
Get
If _DataAlt_CapRhHist_J Is Nothing Then
	_DataAlt_CapRhHist_J = TearOff.DataAlt_CapRhHist
End If
Return _DataAlt_CapRhHist_J
End Get
End Property


Private _NumCapRH_CapRhHist_J As JoinCondition = Nothing
Private _DataFolha_CapRhHist_J As JoinCondition = Nothing
Private _CodSind_CapRhHist_J As JoinCondition = Nothing
Private _UsrAlt_CapRhHist_J As JoinCondition = Nothing
Private _DataAlt_CapRhHist_J As JoinCondition = Nothing

Private _joinparameter As JoinParameter
Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' A typed view over the base list of joins. Each alias lookup produces a JoinClause wrapper around
''' the stored JoinParameter.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
    Inherits DynamicQuery.ListJoinsParameter        
            
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' Returns a new JoinClause on every lookup, so the cached column handles of one lookup are not
    ''' seen by the next. The conditions themselves are shared, because they live in the
    ''' JoinParameter. An alias that is not present yields Nothing, not an exception.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause            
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
    
''' <summary>
''' This positions the cursor by stepping from the first row. Index 0 or less stays on the first
''' row. An index of RowCount or more steps RowCount - 1 times. With RowCount 3, Item(2) rewinds
''' and then moves twice, landing on the third row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
    if index >= Me.RowCount then
        Me.Rewind()     
        ' When RowCount is 0 the loop range is 0 To -2, so it does not run and only Rewind takes
        ' effect.
        For i As Integer = 0 To Me.RowCount - 2
            Me.MoveNext()
        Next 
    elseif index <= 0 then
        Me.Rewind()         
        return   
    else   
        Me.Rewind()
        For i As Integer = 0 To index - 1
            Me.MoveNext()
        Next 
    End if
End Sub

Private _joins As JoinsProxy = Nothing 
''' <summary>
''' Created once and handed to Query.SetJoins on that first access. Every later read returns the
''' same registered list, so joins added through it reach the query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = New JoinsProxy()
            MyBase.Query.SetJoins(_joins)
        End If
        
        Return _joins
    End Get
End Property

#Region "Validação dos Dados "
''' <summary>
''' Valida os campos obrigatórios.
'''<remarks> &nbsp; </remarks>
''' </summary>
''' <param name="objCapRhHistoricoInfo"> Instância da classe <see cref="CapRhHistoricoInfo"></see></param>
Private Sub ValidaDados(ByVal objCapRhHistoricoInfo As CapRhHistoricoInfo)
    ' Validation is delegated entirely to ValidaDadosNotNull. The Catch block rethrows the
    ' exception unchanged.
    Try
        Me.ValidaDadosNotNull(objCapRhHistoricoInfo)
    Catch Ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Valida DELETE da tabela.
'''<remarks>
''' verifica se os objetos filhos estão sendo utilizados.
'''</remarks>
''' </summary>
''' <param name="DataFolha_CapRhHist"> chave primaria. </param> 
''' <param name="NumCapRH_CapRhHist"> chave primaria. </param> 
Private Sub ValidaDELETE(ByVal DataFolha_CapRhHist As DateTime, ByVal NumCapRH_CapRhHist As Integer)
End Sub


#End Region

#Region "Validação de Not Null"
''' <summary>
''' Collects the name of every failing field, each followed by a comma, and throws one
''' ExceptionValoresInvalidos at the end. Example: with both dates missing, the message list is
''' "DataFolha_CapRhHist,DataAlt_CapRhHist,". The two Integer fields are not checked.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCapRhHistoricoInfo As CapRhHistoricoInfo)
    Dim StrMensagemNotNull As String = ""
    Try

        ' A date equal to the value that CDate produces from "#12:00:00 AM#" is reported as
        ' missing.
        If objCapRhHistoricoInfo.DataFolha_CapRhHist = CDate("#12:00:00 AM#") Then
            StrMensagemNotNull += "DataFolha_CapRhHist,"
        End If
        ' Only Nothing counts as missing here, so an empty string passes this check.
        If objCapRhHistoricoInfo.UsrAlt_CapRhHist Is Nothing Then
            StrMensagemNotNull += "UsrAlt_CapRhHist,"
        End If
        If objCapRhHistoricoInfo.DataAlt_CapRhHist = CDate("#12:00:00 AM#") Then
            StrMensagemNotNull += "DataAlt_CapRhHist,"
        End If

        ' The exception is raised only after all three fields have been checked, so the caller
        ' learns about every missing field at once.
        If StrMensagemNotNull <> "" Then
            Throw New ExceptionValoresInvalidos("", StrMensagemNotNull)
        End If

    Catch Ex As Exception
        Throw
    End Try
End Sub
#End Region

#Region "Funções Públicas"

#Region "LoadAll"

''' <summary>
''' Passes no parameters and leaves QuerySource unbracketed. It returns whatever LoadFromSql reports
''' for the load.
''' </summary>
Public Function LoadAll() As Boolean
    Dim params As ListDictionary = Nothing
    Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
End Function

''' <summary>
''' The key values go into a ListDictionary keyed by parameter objects, with NumCapRH added before
''' DataFolha. The declaration text produced from those parameters is placed in front of the SELECT.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal DataFolha_CapRhHist As DateTime, ByVal NumCapRH_CapRhHist As Integer) As Boolean
    Dim params As ListDictionary = New ListDictionary()
    Dim strWhere As String = ""
    params.Add(Parameters.NumCapRH_CapRhHist, NumCapRH_CapRhHist)
    params.Add(Parameters.DataFolha_CapRhHist, DataFolha_CapRhHist)
    Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
    strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
    ' The key condition is fetched here and appended in the final call. The strWhere joined on the
    ' previous line was still empty, so it added nothing.
    strWhere = MyBase.GetWherePrimaryKey()
    Return MyBase.LoadFromSql(strSQL & strWhere, params, CommandTypeEnum.adCmdText)
End Function

#End Region

#Region "AddNew"

Public Overrides Sub AddNew()
    MyBase.AddNew()
End Sub

''' <summary>
''' Inserts or overwrites in the local row set. If rows are loaded and one matches the key, the
''' cursor stays on that row and its fields are overwritten. Otherwise a new row is added. Example:
''' with the key already loaded, no row is added and CodSind and the other fields are replaced on
''' the existing row.
''' </summary>
Public Overloads Sub AddNew(ByVal objCapRhHistoricoInfo As CapRhHistoricoInfo)

    Try
        ' Valida os campos obrigatórios
        Me.ValidaDados(objCapRhHistoricoInfo)

        If MyBase.RowCount <> 0 Then
            MyBase.FindByPrimaryKey(objCapRhHistoricoInfo)
            ' FindByPrimaryKey leaves the view at EOF when no loaded row matches the key, and only
            ' that case adds a new row.
            If DefaultView.EOF Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If

        ' The assignments apply to whichever row is current, either the one found by key or the
        ' one just added. That makes the search above decide between update and insert.
        Me.NumCapRH_CapRhHist = objCapRhHistoricoInfo.NumCapRH_CapRhHist
        Me.DataFolha_CapRhHist = objCapRhHistoricoInfo.DataFolha_CapRhHist
        Me.CodSind_CapRhHist = objCapRhHistoricoInfo.CodSind_CapRhHist
        Me.UsrAlt_CapRhHist = objCapRhHistoricoInfo.UsrAlt_CapRhHist
        Me.DataAlt_CapRhHist = objCapRhHistoricoInfo.DataAlt_CapRhHist

    Catch Ex As Exception
        Throw
    End Try

End Sub

#End Region

#Region "Insert"
''' <summary>
''' Executa o método <code>Insert</code> na tabela: CapRhHistorico
''' </summary>
''' <param name="objCapRhHistoricoInfo">Uma instância da classe <see cref="CapRhHistoricoInfo">CapRhHistoricoInfo.</see></param>
''' <remarks> <b>
''' Sobrecarrega a função <code>Insert</code>.
''' </b><br></br>
''' </remarks>
Public Sub Insert(ByVal objCapRhHistoricoInfo As CapRhHistoricoInfo)
    ' Validation runs first, so a missing required field throws before the base Insert is called.
    Try
        ' Valida os campos obrigatórios
        Me.ValidaDados(objCapRhHistoricoInfo)

        ' Chama o insert da classe de Controle de Dados ( DAL )
        MyBase.Insert(objCapRhHistoricoInfo)
    Catch Ex As Exception
        Throw
    End Try
End Sub
#End Region

#Region "Alter"
''' <summary>
''' Executa o método <code>Alter</code> na tabela: CapRhHistorico
''' </summary>
''' <param name="objCapRhHistoricoInfo">Uma instância da classe <see cref="CapRhHistoricoInfo">CapRhHistoricoInfo.</see>.</param>
''' <remarks> <b>
''' Sobrecarrega a função <code>Alter</code>. 
''' </b><br></br>
''' </remarks>
Public Sub Alter(ByVal objCapRhHistoricoInfo As CapRhHistoricoInfo)
    ' As with Insert, a failed required-field check stops the call before the base Alter runs.
    Try
        ' Valida os campos obrigatórios
        Me.ValidaDados(objCapRhHistoricoInfo)

        ' Chama o alter da classe de Controle de Dados ( DAL )
        MyBase.Alter(objCapRhHistoricoInfo)

    Catch Ex As Exception
        Throw
    End Try
End Sub
#End Region

#Region "Delete"

''' <summary>
''' Exclui um registro da tabela: CapRhHistorico
''' </summary>
''' <param name="DataFolha_CapRhHist">(PK)</param> 
''' <param name="NumCapRH_CapRhHist">(PK)</param> 
''' <remarks>
''' <b>
''' Sobrecarrega a função <code>Delete</code>.								
''' </b><br></br>
''' </remarks>
Public Sub Delete(ByVal DataFolha_CapRhHist As DateTime, ByVal NumCapRH_CapRhHist As Integer)

' Builds an Info object holding only the two key fields and passes it to the Info overload, so
' both entry points share the same delete path.
Try
        ' Valida
        ValidaDELETE(DataFolha_CapRhHist, NumCapRH_CapRhHist)

        Dim objCapRhHistoricoInfo As New CapRhHistoricoInfo()
        objCapRhHistoricoInfo.NumCapRH_CapRhHist = NumCapRH_CapRhHist
        objCapRhHistoricoInfo.DataFolha_CapRhHist = DataFolha_CapRhHist
        Delete(objCapRhHistoricoInfo)

    Catch Ex As Exception
        Throw
    End Try

End Sub

''' <summary>
''' Exclui um registro da tabela: CapRhHistorico
''' </summary>
''' <param name="objCapRhHistoricoInfo">Uma instância da classe <see cref="CapRhHistoricoInfo">CapRhHistoricoInfo.</see></param> 
''' <remarks>
''' <b>
''' Sobrecarrega a função <code>Delete</code>.								
''' </b><br></br>
''' </remarks>
Public Sub Delete(ByVal objCapRhHistoricoInfo As CapRhHistoricoInfo)
    ' First deletes through the base class. It then removes the matching row from the locally
    ' loaded set, so the cached rows no longer show the deleted record.
    Dim objCapRhHistorico As New CapRhHistorico

    Try
        ' Valida
        ValidaDELETE(objCapRhHistoricoInfo.DataFolha_CapRhHist, objCapRhHistoricoInfo.NumCapRH_CapRhHist)

        ' Chama o DELETE da classe BASE ( DAL )
        MyBase.Delete(objCapRhHistoricoInfo)

        'Deleta Info
        If MyBase.RowCount <> 0 Then

            ' Salva a Posição Atual
            MyBase.ArmazenarPosicaoEFiltro()

            ' Pesquisa para não dar problema de navegação de registro
            Dim objCapRhHistoricoInfoAux As New CapRhHistoricoInfo()
            objCapRhHistoricoInfoAux.NumCapRH_CapRhHist = objCapRhHistoricoInfo.NumCapRH_CapRhHist
            objCapRhHistoricoInfoAux.DataFolha_CapRhHist = objCapRhHistoricoInfo.DataFolha_CapRhHist
            ' The search uses a separate Info object holding only the key fields. EOF afterwards
            ' means the row was not in the local set, and nothing is removed.
            MyBase.FindByPrimaryKey(objCapRhHistoricoInfoAux)

            If Not Me.DefaultView.EOF Then
                ' Removes only the current row found by key. AcceptChanges is then applied to that
                ' current row only.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' Runs whether or not a local row was found, so the cursor and filter always return to
            ' what was saved before the search.
            MyBase.RestaurarPosicaoFiltro()

        End If

    Catch Ex As Exception
        Throw
    End Try

End Sub
#End Region

#Region "GetInfoData"

''' <summary>
''' Carrega uma instância de <see cref="CapRhHistoricoInfo"></see> com o resultado desta instância.
'''<remarks> &nbsp; </remarks>
''' </summary>
Public Function GetInfoData() As CapRhHistoricoInfo
    Dim objCapRhHistoricoInfo As New CapRhHistoricoInfo()
    ' The fields are copied only when a current row exists. With no current row, where EOF or
    ' BOF is true as in an empty row set, the Info comes back with default values.
    If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

        objCapRhHistoricoInfo.NumCapRH_CapRhHist = Me.NumCapRH_CapRhHist
        objCapRhHistoricoInfo.DataFolha_CapRhHist = Me.DataFolha_CapRhHist
        objCapRhHistoricoInfo.CodSind_CapRhHist = Me.CodSind_CapRhHist
        objCapRhHistoricoInfo.UsrAlt_CapRhHist = Me.UsrAlt_CapRhHist
        objCapRhHistoricoInfo.DataAlt_CapRhHist = Me.DataAlt_CapRhHist
End If

    Return objCapRhHistoricoInfo
End Function
#End Region

#End Region

#Region "Propriedades Públicas do Tipo FIELD"
''' <summary>
''' Holds the Field objects for the five columns. Each property accessor passes its holder together
''' with the column name to GetField.
''' </summary>
Private Class MyFields
    Public Property NumCapRH_CapRhHist As Field
    Public Property DataFolha_CapRhHist As Field
    Public Property CodSind_CapRhHist As Field
    Public Property UsrAlt_CapRhHist As Field
    Public Property DataAlt_CapRhHist As Field
End Class
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The typed properties read and write the column on the current row through the base Get/Set
    ''' helpers. The Field is resolved by GetField from the MyFields holder and the ColumnNames
    ''' constant.
    ''' </summary>
    Public Overridable Property NumCapRH_CapRhHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_CapRhHist, ColumnNames.NumCapRH_CapRhHist))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_CapRhHist, ColumnNames.NumCapRH_CapRhHist), Value)
        End Set
    End Property

    Public Overridable Property DataFolha_CapRhHist() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFolha_CapRhHist, ColumnNames.DataFolha_CapRhHist))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFolha_CapRhHist, ColumnNames.DataFolha_CapRhHist), Value)
        End Set
    End Property

    Public Overridable Property CodSind_CapRhHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodSind_CapRhHist, ColumnNames.CodSind_CapRhHist))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodSind_CapRhHist, ColumnNames.CodSind_CapRhHist), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only string column. Its parameter is VarChar with size 8, so longer values may not fit
    ''' when the row is saved.
    ''' </summary>
    Public Overridable Property UsrAlt_CapRhHist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_CapRhHist, ColumnNames.UsrAlt_CapRhHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_CapRhHist, ColumnNames.UsrAlt_CapRhHist), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_CapRhHist() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_CapRhHist, ColumnNames.DataAlt_CapRhHist))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_CapRhHist, ColumnNames.DataAlt_CapRhHist), Value)
        End Set
    End Property


#End Region

#Region "Public Properties as String"

    ''' <summary>
    ''' The string view maps database null to String.Empty in both directions. Example: assigning ""
    ''' calls SetColumnNull. Assigning "42" goes through SetIntegerAsString and then the typed
    ''' setter, and a null column reads back as "".
    ''' </summary>
    Public Overridable Property s_NumCapRH_CapRhHist() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCapRH_CapRhHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_CapRhHist, ColumnNames.NumCapRH_CapRhHist))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string sets the column null. Whitespace is handed to
            ' SetIntegerAsString like any other value.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCapRH_CapRhHist)
            Else
                Me.NumCapRH_CapRhHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFolha_CapRhHist() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataFolha_CapRhHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFolha_CapRhHist, ColumnNames.DataFolha_CapRhHist))
            End If
        End Get
        Set(ByVal Value As String)
            ' The same empty-to-null rule applies to the date columns. A non-empty value is
            ' converted by SetDateTimeAsString before it reaches the typed property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataFolha_CapRhHist)
            Else
                Me.DataFolha_CapRhHist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodSind_CapRhHist() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodSind_CapRhHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodSind_CapRhHist, ColumnNames.CodSind_CapRhHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodSind_CapRhHist)
            Else
                Me.CodSind_CapRhHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_CapRhHist() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_CapRhHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_CapRhHist, ColumnNames.UsrAlt_CapRhHist))
            End If
        End Get
        Set(ByVal Value As String)
            ' For this column an empty string is stored as null, never as a zero-length value.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_CapRhHist)
            Else
                Me.UsrAlt_CapRhHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_CapRhHist() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_CapRhHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_CapRhHist, ColumnNames.DataAlt_CapRhHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_CapRhHist)
            Else
                Me.DataAlt_CapRhHist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Construtores"

    ''' <summary>
    ''' QuerySource must be set before any query or command is built, because LoadAll,
    ''' LoadByPrimaryKey, the where registration and all three command builders read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CapRhHistorico"
    End Sub

#End Region

#Region "Métodos Privados"


    ''' <summary>
    ''' One MyFields per entity instance, shared by all of the typed and string column properties.
    ''' </summary>
    Private fields As New MyFields()


#End Region

End Class
