' Maps the SPEDPisCofinsProjeto table, whose rows are keyed by the two integer columns
' NumCspc_spcp and NumMpprj_spcp, onto the SqlClientEntity base. QuerySource names the table, and
' the SQL built here reads it. Loading, row positioning and the writes that take an Info object
' (AddNew, Insert, Alter, Delete) go through the base class, while the Get*Command overrides
' supply the ADO commands the base runs for inserts, updates and deletes. The nested WhereClause,
' AggregateClause and JoinClause types add conditions to the entity's shared Query object. Their
' cached properties add each condition once until the matching reset, whereas each TearOff read
' adds another.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Encapsulates the '[dbo].SPEDPisCofinsProjeto' table
''' </summary>
Public MustInherit Class _SPEDPisCofinsProjeto
Inherits SqlClientEntity
Public Sub New()
' LoadAll, LoadByPrimaryKey and the insert and delete command builders read QuerySource as the
' table name, and it is passed to the Query each time a where parameter is added.
Me.QuerySource = "SPEDPisCofinsProjeto"
End Sub

#Region "AddNew Method"
Public Overrides Sub AddNew()
MyBase.AddNew()
    End Sub
#End Region

#Region "LoadAll Method"
Public Function LoadAll() As Boolean
Dim parameters As ListDictionary = Nothing
' With Nothing as the parameter list, the statement carries no placeholders, and the Boolean comes
' straight from LoadFromSql.
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
    End Function
#End Region

#Region "LoadBy... Methods"

    ''' <summary>
    ''' wherePrimaryKey stays empty, so the only text after WHERE is whatever the base
    ''' GetWherePrimaryKey returns; the key values reach LoadFromSql through the parameters
    ''' dictionary, not through the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCspc_spcp As Integer, ByVal NumMpprj_spcp As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""


        parameters.Add(_SPEDPisCofinsProjeto.Parameters.NumMpprj_spcp, NumMpprj_spcp)

        parameters.Add(_SPEDPisCofinsProjeto.Parameters.NumCspc_spcp, NumCspc_spcp)

        ' The text that CriaDeclaracaoParametros builds from the two parameters comes before the
        ' SELECT, so it must be built before the query text is appended.
        Dim sqlDeclare As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        sqlDeclare &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        sqlDeclare &= Me.GetWherePrimaryKey()
Return MyBase.LoadFromSql(sqlDeclare, parameters)
    End Function
#End Region

#Region "Property ColumnNames"
''' <summary>
''' Holds compile-time constants for .NET callers and is hidden from COM; COM clients get the same
''' strings as instance properties of SPEDPisCofinsProjetoColumnNames through ColumnNamesCOM.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ColumnNames

Public Const NumMpprj_spcp As String = "NumMpprj_spcp"

Public Const NumCspc_spcp As String = "NumCspc_spcp"

End Class

#Region "Property ColumnNames COM"
<Microsoft.VisualBasic.ComClass()> _
Public Class SPEDPisCofinsProjetoColumnNames

Public ReadOnly Property NumMpprj_spcp() As String
Get
	Return "NumMpprj_spcp"
End Get
End Property

Public ReadOnly Property NumCspc_spcp() As String
Get
	Return "NumCspc_spcp"
End Get
End Property

End Class

Private _columnNamesCOM As SPEDPisCofinsProjetoColumnNames = Nothing
''' <summary>
''' Creates the COM column-name object on the first call and returns that same instance on every
''' later call.
''' </summary>
Public Function ColumnNamesCOM() As SPEDPisCofinsProjetoColumnNames
If _columnNamesCOM Is Nothing Then
_columnNamesCOM = New SPEDPisCofinsProjetoColumnNames
End If

Return _columnNamesCOM
End Function
#End Region

#End Region

#Region "Property NumMpprj_spcp"
''' <summary>
''' The getter and setter hand the Field holder from fields, together with the column name, to
''' GetField; the s_ property below is the string form of the same column.
''' </summary>
Public Overridable Property NumMpprj_spcp() As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMpprj_spcp, "NumMpprj_spcp"))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.NumMpprj_spcp, "NumMpprj_spcp"), Value)
End Set
End Property
''' <summary>
''' Maps database NULL to an empty string in both directions: reading a null column gives "",
''' assigning "" marks the column null, and any other text is converted by SetIntegerAsString and
''' written through the Integer property.
''' </summary>
Public Overridable Property s_NumMpprj_spcp() As String
Get
If Me.IsColumnNull("NumMpprj_spcp") Then
	Return String.Empty
Else
	Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumMpprj_spcp, "NumMpprj_spcp"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull("NumMpprj_spcp")
Else
	Me.NumMpprj_spcp = Me.SetIntegerAsString(Value)
End If
End Set
End Property
#End Region

#Region "Property NumCspc_spcp"
Public Overridable Property NumCspc_spcp() As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCspc_spcp, "NumCspc_spcp"))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.NumCspc_spcp, "NumCspc_spcp"), Value)
End Set
End Property
''' <summary>
''' Works like s_NumMpprj_spcp: "" means NULL both when reading and when writing, and all other text
''' goes through SetIntegerAsString into NumCspc_spcp.
''' </summary>
Public Overridable Property s_NumCspc_spcp() As String
Get
If Me.IsColumnNull("NumCspc_spcp") Then
	Return String.Empty
Else
	Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumCspc_spcp, "NumCspc_spcp"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull("NumCspc_spcp")
Else
	Me.NumCspc_spcp = Me.SetIntegerAsString(Value)
End If
End Set
End Property
#End Region

#Region "Where Clause"
''' <summary>
''' Created on first access and then kept, so the condition caches inside the WhereClause survive
''' between reads until WhereClauseReset clears them.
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

#Region "Aggregate Clause"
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

#Region "Fields Collection"
''' <summary>
''' One MyFields per entity holds a Field slot for each column, and the property accessors pass
''' these slots to GetField.
''' </summary>
Private fields As MyFields = New MyFields

Private Class MyFields
#Region "NumMpprj_spcp"

Public Property NumMpprj_spcp() As UAUADODB.Field

#End Region

#Region "NumCspc_spcp"

Public Property NumCspc_spcp() As UAUADODB.Field

#End Region

    End Class

#End Region

#Region "Where Clause"
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class WhereClause
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

''' <summary>
''' Created once per WhereClause and reused by the cached column properties below.
''' </summary>
Public ReadOnly Property TearOff() As TearOffWhereParameter
Get
	If Me._tearOff Is Nothing Then
		Me._tearOff = new TearOffWhereParameter(Me)
	End If

	Return Me._tearOff
End Get
End Property

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub

    ''' <summary>
    ''' Each read builds a new Equal WhereParameter and adds it to the entity's Query under
    ''' QuerySource, so reading this property twice adds two conditions on the same column.
    ''' </summary>
    Public ReadOnly Property NumMpprj_spcp() As WhereParameter
        Get
            Dim where As WhereParameter = New WhereParameter(_SPEDPisCofinsProjeto.ColumnNames.NumMpprj_spcp, Parameters.NumMpprj_spcp, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
            Return where
        End Get
    End Property

    Public ReadOnly Property NumCspc_spcp() As WhereParameter
        Get
            Dim where As WhereParameter = New WhereParameter(_SPEDPisCofinsProjeto.ColumnNames.NumCspc_spcp, Parameters.NumCspc_spcp, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
            Return where
        End Get
    End Property


Private _clause as WhereClause
End Class

''' <summary>
''' Keeps the first TearOff result, so repeated reads return the same WhereParameter and add it to
''' the Query only once.
''' </summary>
Public ReadOnly Property NumMpprj_spcp() As WhereParameter
Get
	If _NumMpprj_spcp_W Is Nothing Then
		_NumMpprj_spcp_W = TearOff.NumMpprj_spcp
	End If
	Return _NumMpprj_spcp_W
End Get
End Property

Public ReadOnly Property NumCspc_spcp() As WhereParameter
Get
	If _NumCspc_spcp_W Is Nothing Then
		_NumCspc_spcp_W = TearOff.NumCspc_spcp
	End If
	Return _NumCspc_spcp_W
End Get
End Property

Private _NumMpprj_spcp_W As WhereParameter = Nothing
Private _NumCspc_spcp_W As WhereParameter = Nothing

''' <summary>
''' Both caches must be cleared together with the flush; otherwise the next read would return the
''' old object and add nothing to the Query after the flush.
''' </summary>
Public Sub WhereClauseReset()

_NumMpprj_spcp_W = Nothing
_NumCspc_spcp_W = Nothing
Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffWhereParameter
End Class
#End Region	

#Region "Aggregate Clause"
<System.Runtime.InteropServices.ComVisible(False)> _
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

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub

''' <summary>
''' Each read adds another AggregateParameter for the column to the Query; unlike the where
''' tear-off, no operand or QuerySource is passed.
''' </summary>
Public ReadOnly Property NumMpprj_spcp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(_SPEDPisCofinsProjeto.ColumnNames.NumMpprj_spcp, Parameters.NumMpprj_spcp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property NumCspc_spcp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(_SPEDPisCofinsProjeto.ColumnNames.NumCspc_spcp, Parameters.NumCspc_spcp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property


Private _clause as AggregateClause
End Class

''' <summary>
''' Cached like the where properties, so an aggregate is added to the Query only on the first read
''' after a reset.
''' </summary>
Public ReadOnly Property NumMpprj_spcp() As AggregateParameter
Get
If _NumMpprj_spcp_W Is Nothing Then
	_NumMpprj_spcp_W = TearOff.NumMpprj_spcp
End If
Return _NumMpprj_spcp_W
End Get
End Property

Public ReadOnly Property NumCspc_spcp() As AggregateParameter
Get
If _NumCspc_spcp_W Is Nothing Then
	_NumCspc_spcp_W = TearOff.NumCspc_spcp
End If
Return _NumCspc_spcp_W
End Get
End Property

Private _NumMpprj_spcp_W As AggregateParameter = Nothing
Private _NumCspc_spcp_W As AggregateParameter = Nothing

''' <summary>
''' Clears both caches and flushes the Query's aggregates, so the next property read adds a fresh
''' aggregate.
''' </summary>
Public Sub AggregateClauseReset()

_NumMpprj_spcp_W = Nothing
_NumCspc_spcp_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffAggregateParameter
End Class

#End Region	

#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter. Its conditions live in that JoinParameter's JoinConditions, keyed by
''' column text, so a new JoinClause over the same JoinParameter finds them again, although its own
''' _J caches start empty.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinClause
Public Sub New(ByVal JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff() As TearOffJoinParameter
Get
	If Me._tearOff Is Nothing Then
		Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
	End If

	Return Me._tearOff
End Get
End Property

Public Sub AddResultColumn(ByVal ColumnName As String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Clears the stored conditions and both cached conditions together, so later property reads create
''' new conditions instead of returning ones that are no longer in the collection.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._NumMpprj_spcp_J = Nothing
Me._NumCspc_spcp_J = Nothing
End Sub

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
Dim joinCond As JoinCondition
Dim columnKey As String

If FromJoinClause Is Nothing Then
	' For this table's columns, this unqualified key equals the key TearOffJoinParameter uses, so
	' both paths share one condition per column.
	columnKey = ColumnParameter.Name.Replace("@", "")
Else
	columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
	joinCond = Me._joinparameter.JoinConditions(columnKey)
Else
	joinCond = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
	Me._joinparameter.AddJoinCondition(joinCond)
End If

Return joinCond
End Function

Public ReadOnly Property NumMpprj_spcp() As JoinCondition
Get
	If _NumMpprj_spcp_J Is Nothing Then
		_NumMpprj_spcp_J = TearOff.NumMpprj_spcp
	End If
	Return _NumMpprj_spcp_J
End Get
End Property

Public ReadOnly Property NumCspc_spcp() As JoinCondition
Get
	If _NumCspc_spcp_J Is Nothing Then
		_NumCspc_spcp_J = TearOff.NumCspc_spcp
	End If
	Return _NumCspc_spcp_J
End Get
End Property

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub

Public ReadOnly Property NumMpprj_spcp() As JoinCondition
	Get
		Dim joinCond As JoinCondition
		' Unlike the where and aggregate tear-offs, this one looks up the column key first, so
		' repeated reads return the stored condition instead of adding duplicates; a new condition
		' is tagged with the table name SPEDPisCofinsProjeto.
		If Me._clause.JoinConditions.ContainsKey("NumMpprj_spcp") Then
			joinCond = Me._clause.JoinConditions("NumMpprj_spcp")
		Else
			joinCond = New JoinCondition("NumMpprj_spcp", Parameters.NumMpprj_spcp, "", WhereParameter.Operand.Equal, False, Nothing, "SPEDPisCofinsProjeto")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property NumCspc_spcp() As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey("NumCspc_spcp") Then
			joinCond = Me._clause.JoinConditions("NumCspc_spcp")
		Else
			joinCond = New JoinCondition("NumCspc_spcp", Parameters.NumCspc_spcp, "", WhereParameter.Operand.Equal, False, Nothing, "SPEDPisCofinsProjeto")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Private _clause As JoinParameter
End Class

Private _NumMpprj_spcp_J As JoinCondition = Nothing
Private _NumCspc_spcp_J As JoinCondition = Nothing

Private _joinparameter As JoinParameter
Private _tearOff As TearOffJoinParameter
End Class

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
Inherits ListJoinsParameter

''' <summary>
''' Each lookup wraps the stored JoinParameter in a new JoinClause, so conditions persist across
''' lookups but the wrapper's caches do not; an unknown alias returns Nothing, which callers must
''' check before use.
''' </summary>
Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

#Region "Parameters"
<System.Runtime.InteropServices.ComVisible(False)> _
Public class  Parameters        
                
Public Shared ReadOnly Property NumMpprj_spcp() As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@NumMpprj_spcp", System.Data.SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property NumCspc_spcp() As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@NumCspc_spcp", System.Data.SqlDbType.Int, 0)
End Get
End Property


End Class
#End Region	

#Region "Helper Methods"
#Region "Where/Aggregate Clause Impl"
''' <summary>
''' With the two parameters from CreateParameters, the command text becomes INSERT INTO
''' [SPEDPisCofinsProjeto] ([NumMpprj_spcp],[NumCspc_spcp]) VALUES (?,?).
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
Dim cmd As Command
Dim sqlInsCampos as Text.StringBuilder = new Text.StringBuilder      
        Dim sqlInsValores as Text.StringBuilder = new Text.StringBuilder
        cmd = new CommandClass        

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

CreateParameters(cmd)
for each p as UAUADODB.Parameter in cmd.Parameters
sqlInsCampos.Append("[")  
sqlInsCampos.Append(p.Name.Replace("@",""))  
sqlInsCampos.Append("],")  

sqlInsValores.Append("?,")
next
' ToString(0, length-1) drops the trailing comma. CreateParameters always appends two parameters,
' so neither builder is empty here. The ? placeholders are positional, so values bind in the same
' order as the column list.
cmd.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource, sqlInsCampos.ToString(0, sqlInsCampos.length-1), sqlInsValores.ToString(0, sqlInsValores.length-1))

Return cmd
    End Function
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
Dim cmd As Command
cmd = new CommandClass

cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText			
		
createparameters(cmd)
        ' Uses the same two parameters, in the same order, as the insert command; the statement
        ' text comes from the base GetSQLUpdate.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
return cmd
    End Function
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
Dim cmd As Command
Dim sqlCmdWhere as Text.StringBuilder = new Text.StringBuilder
		
cmd = new CommandClass
		
cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText			

' Appends the parameters in the same order as CreateParameters; the declaration text comes first,
' and the WHERE text comes from GetWherePrimaryKey.
cmd.Parameters.Append(Parameters.NumMpprj_spcp)
        cmd.Parameters.Append(Parameters.NumCspc_spcp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
return cmd
    End Function

    ''' <summary>
    ''' The append order fixes both the column order of the INSERT and the position each value takes
    ''' among the ? placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

cmd.Parameters.Append(Parameters.NumMpprj_spcp)

cmd.Parameters.Append(Parameters.NumCspc_spcp)

    End Sub

    ''' <summary>
    ''' Gives the base class the names of the key columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCspc_spcp", "NumMpprj_spcp"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. If
    ''' Index is at or past RowCount, the cursor steps over every row and ends on the last row:
    ''' with RowCount 3 and Index 5, it makes two moves. An Index of 0 or below stays on the
    ''' first row. Index 2 lands on the third row.
    ''' </summary>
    Sub Item(ByVal Index As Integer)            
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
    End Sub

Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and registered with Query.SetJoins only then; later reads return the
    ''' same proxy, so joins added through it stay attached to the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

''' <summary>
''' Runs before every write in AddNew, Insert and Alter; the bare Throw passes any exception from
''' ValidaDadosNotNull on with its original stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo)
    Try
        ValidaDadosNotNull(objSPEDPisCofinsProjetoInfo)            
    Catch ex As Exception
        Throw
    End Try
End Sub

Private Sub ValidaDELETE(ByVal NumCspc_spcp As Integer, ByVal NumMpprj_spcp As Integer)
End Sub

Private Sub ValidaDadosNotNull(ByVal objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo)
    Dim Msg As String

    Msg = ""

    Try
        If Msg <> "" Then
            Throw New ExceptionValoresInvalidos("", Msg)
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' When rows are loaded, the key is looked up first. A match leaves the cursor on that row and no
''' row is added, so the assignments below rewrite its keys with the same values. A miss, or an
''' empty set, adds a new row that gets both keys.
''' </summary>
Public Overloads Sub AddNew(ByVal objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo)

    Try

        ValidaDados(objSPEDPisCofinsProjetoInfo)

        If Me.RowCount <> 0 Then
            Me.FindByPrimaryKey(objSPEDPisCofinsProjetoInfo)
            ' EOF after FindByPrimaryKey means no loaded row has this key pair.
            If DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If

        Me.NumMpprj_spcp = objSPEDPisCofinsProjetoInfo.NumMpprj_spcp
        Me.NumCspc_spcp = objSPEDPisCofinsProjetoInfo.NumCspc_spcp


    Catch ex As Exception
        Throw
    End Try

End Sub

Public Sub Insert(ByVal objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo)

    Try

        ValidaDados(objSPEDPisCofinsProjetoInfo)
        ' Validation runs first, so an exception from ValidaDados stops the base Insert from
        ' running.
        MyBase.Insert(objSPEDPisCofinsProjetoInfo)

    Catch ex As Exception
        Throw
    End Try

End Sub

Public Sub Alter(ByVal objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo)

    Try

        ValidaDados(objSPEDPisCofinsProjetoInfo)
        ' Validation runs first, as in Insert, before the base Alter is given the Info object.
        MyBase.Alter(objSPEDPisCofinsProjetoInfo)

    Catch ex As Exception
        Throw
    End Try

End Sub

''' <summary>
''' Packs the two keys into a new Info object and forwards it to the Info overload, so both
''' overloads do the same work.
''' </summary>
Public Sub Delete(ByVal NumCspc_spcp As Integer, ByVal NumMpprj_spcp As Integer)

    Try

        ValidaDELETE(NumCspc_spcp, NumMpprj_spcp)

        Dim objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo
        objSPEDPisCofinsProjetoInfo = New SPEDPisCofinsProjetoInfo
        objSPEDPisCofinsProjetoInfo.NumMpprj_spcp = NumMpprj_spcp
        objSPEDPisCofinsProjetoInfo.NumCspc_spcp = NumCspc_spcp

        Delete(objSPEDPisCofinsProjetoInfo)

    Catch ex As Exception
        Throw
    End Try

End Sub
''' <summary>
''' The database delete runs first. If rows are loaded, the matching row is then also removed from
''' the recordset, between saving and restoring the position and filter. For example, if loaded rows
''' include the key pair (3, 9), Delete(3, 9) also drops that row from the loaded set.
''' </summary>
Public Sub Delete(ByVal objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo)
    
    Dim objSPEDPisCofinsProjeto As SPEDPisCofinsProjeto

    objSPEDPisCofinsProjeto = New SPEDPisCofinsProjeto()
    Try

        ValidaDELETE(objSPEDPisCofinsProjetoInfo.NumCspc_spcp, objSPEDPisCofinsProjetoInfo.NumMpprj_spcp)
        MyBase.Delete(objSPEDPisCofinsProjetoInfo)

        ' With nothing loaded, only the base Delete runs, and the cursor state is left alone.
        If Me.RowCount <> 0 Then
            Me.ArmazenarPosicaoEFiltro()

            Dim objSPEDPisCofinsProjetoInfoAux As SPEDPisCofinsProjetoInfo
            objSPEDPisCofinsProjetoInfoAux = New SPEDPisCofinsProjetoInfo
            objSPEDPisCofinsProjetoInfoAux.NumMpprj_spcp = objSPEDPisCofinsProjetoInfo.NumMpprj_spcp
            objSPEDPisCofinsProjetoInfoAux.NumCspc_spcp = objSPEDPisCofinsProjetoInfo.NumCspc_spcp

            Me.FindByPrimaryKey(objSPEDPisCofinsProjetoInfoAux)
            ' EOF here means the deleted key was not among the loaded rows, so nothing is removed
            ' locally, but the position and filter are still restored.
            If Not DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()
        End If

    Catch ex As Exception
        Throw
    End Try

End Sub

''' <summary>
''' Copies the current row's two integer keys into a new Info object, so later changes to that
''' object do not touch the row.
''' </summary>
Public Function GetInfoData() As SPEDPisCofinsProjetoInfo
    Dim objSPEDPisCofinsProjetoInfo As SPEDPisCofinsProjetoInfo

    objSPEDPisCofinsProjetoInfo = New SPEDPisCofinsProjetoInfo

    ' With no current row, where EOF or BOF is set, the returned object keeps its default
    ' key values.
    If Not DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

        objSPEDPisCofinsProjetoInfo.NumMpprj_spcp = Me.NumMpprj_spcp            
        objSPEDPisCofinsProjetoInfo.NumCspc_spcp = Me.NumCspc_spcp            
    End If

    Return objSPEDPisCofinsProjetoInfo
End Function
#End Region

#End Region

End class
