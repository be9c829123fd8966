' Maps the MovFuncLic table, whose four integer columns together form the primary key, onto the
' ADO-style SqlClientEntity base class. The constructor sets QuerySource to the table name, and
' loading, command building and the join conditions all depend on that value. Typed and string
' properties read and write the current row through MyFields slots. Where, Aggregate and Joins are
' lazily created builders that register their parameters on the base class Query before a query
' runs. The DML methods take a MovFuncLicInfo, act on the database through the base class, and
' then keep the rows already loaded in step.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Each column appears in Parameters, ColumnNames, MyFields, the typed and string properties, and
''' the tear-off builders, so adding or renaming a column means changing all of them together.
''' GetPrimaryKeyFields lists every column, so here each column is also part of the key.
''' </summary>
Public MustInherit Class _MovFuncLic
	Inherits UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields

	Public Sub New()
		' Every SQL text built below reads QuerySource, so it must be set before any load or
		' command is built.
		Me.QuerySource = "MovFuncLic"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim lstParametros As ListDictionary = Nothing
		' Passes Nothing as the parameter list because the text has no placeholders, and returns
		' whatever boolean LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The signature takes the keys in GetPrimaryKeyFields order (CapRH, LF, Mot, MovF), but the
	''' dictionary below is filled in CreateParameters order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_Mfl As Integer, ByVal NumLF_Mfl As Short, ByVal NumMot_Mfl As Integer, ByVal NumMovF_Mfl As Integer) As Boolean
		Dim lstParametros As ListDictionary = New ListDictionary
		Dim strWhere As String = ""

		' The insertion order here (CapRH, MovF, LF, Mot) matches CreateParameters and
		' GetDeleteCommand, so all parameter sets passed to the helpers come in the same sequence.
		lstParametros.Add(Parameters.NumCapRH_Mfl, NumCapRH_Mfl)
		lstParametros.Add(Parameters.NumMovF_Mfl, NumMovF_Mfl)
		lstParametros.Add(Parameters.NumLF_Mfl, NumLF_Mfl)
		lstParametros.Add(Parameters.NumMot_Mfl, NumMot_Mfl)

		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
		' strWhere is still empty at this point, so strSQL ends with "WHERE ". The key predicate
		' from GetWherePrimaryKey is appended only in the Return.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
    ''' <summary>
    ''' Both builders are created on first read and then kept for the life of the entity, so their
    ''' cached parameters persist across queries until the matching Reset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Where() As WhereClause
	Get
		If _whereClause Is Nothing Then
			' The builder receives this entity so that its parameters land on this entity's Query.
			_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
	End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
	End Get
    End Property

    ''' <summary>
    ''' Offers one equality WhereParameter per column. Properties read here are cached, while reads
    ''' through TearOff add a new parameter on each read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
	End Sub
	
	''' <summary>
	''' Created once per WhereClause and shared by the four cached properties below.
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

	<ComVisible(False)>
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property NumCapRH_Mfl() As WhereParameter
			Get
				' Each read builds a new WhereParameter and adds it to the entity's Query under
				' QuerySource. Reading this property twice therefore adds two conditions for
				' NumCapRH_Mfl.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_Mfl, Parameters.NumCapRH_Mfl, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMovF_Mfl() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMovF_Mfl, Parameters.NumMovF_Mfl, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLF_Mfl() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLF_Mfl, Parameters.NumLF_Mfl, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMot_Mfl() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMot_Mfl, Parameters.NumMot_Mfl, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class

	''' <summary>
	''' Caches the first TearOff result, so repeated reads of Where.NumCapRH_Mfl return the same
	''' parameter and add it to the Query only once.
	''' </summary>
	Public ReadOnly Property NumCapRH_Mfl() As WhereParameter 
		Get
			If _NumCapRH_Mfl_W Is Nothing Then
				_NumCapRH_Mfl_W = TearOff.NumCapRH_Mfl
			End If
			Return _NumCapRH_Mfl_W
		End Get
	End Property

	Public ReadOnly Property NumMovF_Mfl() As WhereParameter 
		Get
			If _NumMovF_Mfl_W Is Nothing Then
				_NumMovF_Mfl_W = TearOff.NumMovF_Mfl
			End If
			Return _NumMovF_Mfl_W
		End Get
	End Property

	Public ReadOnly Property NumLF_Mfl() As WhereParameter 
		Get
			If _NumLF_Mfl_W Is Nothing Then
				_NumLF_Mfl_W = TearOff.NumLF_Mfl
			End If
			Return _NumLF_Mfl_W
		End Get
	End Property

	Public ReadOnly Property NumMot_Mfl() As WhereParameter 
		Get
			If _NumMot_Mfl_W Is Nothing Then
				_NumMot_Mfl_W = TearOff.NumMot_Mfl
			End If
			Return _NumMot_Mfl_W
		End Get
	End Property

	Private _NumCapRH_Mfl_W As WhereParameter = Nothing
	Private _NumMovF_Mfl_W As WhereParameter = Nothing
	Private _NumLF_Mfl_W As WhereParameter = Nothing
	Private _NumMot_Mfl_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the four cached parameters and then flushes the Query's where list. Without clearing
	''' the cache, the next read would return a parameter that is no longer registered.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumCapRH_Mfl_W = Nothing
		_NumMovF_Mfl_W = Nothing
		_NumLF_Mfl_W = Nothing
		_NumMot_Mfl_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub
	
	Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Works like WhereClause, but its parameters go to the Query's aggregate list instead of the
    ''' where list.
    ''' </summary>
    <ComVisible(False)>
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

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumCapRH_Mfl() As AggregateParameter
			Get
				' AddAggregateParameter, unlike AddWhereParemeter, takes no QuerySource argument.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_Mfl, Parameters.NumCapRH_Mfl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMovF_Mfl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMovF_Mfl, Parameters.NumMovF_Mfl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLF_Mfl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLF_Mfl, Parameters.NumLF_Mfl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMot_Mfl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMot_Mfl, Parameters.NumMot_Mfl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The first read registers the parameter and later reads reuse it, so one aggregate is
		''' kept per column until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property NumCapRH_Mfl() As AggregateParameter 
			Get
				If _NumCapRH_Mfl_W Is Nothing Then
					_NumCapRH_Mfl_W = TearOff.NumCapRH_Mfl
				End If
				Return _NumCapRH_Mfl_W
			End Get
		End Property

		Public ReadOnly Property NumMovF_Mfl() As AggregateParameter 
			Get
				If _NumMovF_Mfl_W Is Nothing Then
					_NumMovF_Mfl_W = TearOff.NumMovF_Mfl
				End If
				Return _NumMovF_Mfl_W
			End Get
		End Property

		Public ReadOnly Property NumLF_Mfl() As AggregateParameter 
			Get
				If _NumLF_Mfl_W Is Nothing Then
					_NumLF_Mfl_W = TearOff.NumLF_Mfl
				End If
				Return _NumLF_Mfl_W
			End Get
		End Property

		Public ReadOnly Property NumMot_Mfl() As AggregateParameter 
			Get
				If _NumMot_Mfl_W Is Nothing Then
					_NumMot_Mfl_W = TearOff.NumMot_Mfl
				End If
				Return _NumMot_Mfl_W
			End Get
		End Property

		Private _NumCapRH_Mfl_W As AggregateParameter = Nothing
		Private _NumMovF_Mfl_W As AggregateParameter = Nothing
		Private _NumLF_Mfl_W As AggregateParameter = Nothing
		Private _NumMot_Mfl_W As AggregateParameter = Nothing

		''' <summary>
		''' The cache must be cleared together with the Query flush, or later reads would return
		''' parameters that are no longer registered.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_Mfl_W = Nothing
		_NumMovF_Mfl_W = Nothing
		_NumLF_Mfl_W = Nothing
		_NumMot_Mfl_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class


#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the helper again on every read; the class stores no parameter instance
    ''' of its own.
    ''' </summary>
    <ComVisible(False)>
	Public Class Parameters 
	
		Public Shared ReadOnly Property NumCapRH_Mfl As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Mfl", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMovF_Mfl As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMovF_Mfl", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumLF_Mfl As UAUADODB.Parameter
			Get
				' SmallInt matches the Short type used by the NumLF_Mfl property and by the key
				' arguments, while the other three columns are Int.
				Return UAUADODBUtil.CriaADODBAParameter("@NumLF_Mfl", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMot_Mfl As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMot_Mfl", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
    
#End Region	

#Region "ColumnNames"
    <ComVisible(False)>
	Public Class ColumnNames
        
		''' <summary>
		''' These constants are also passed as column names to GetField, IsColumnNull and
		''' SetColumnNull, and they serve as JoinConditions keys.
		''' </summary>
		Public Const NumCapRH_Mfl As String = "NumCapRH_Mfl"
		Public Const NumMovF_Mfl As String = "NumMovF_Mfl"
		Public Const NumLF_Mfl As String = "NumLF_Mfl"
		Public Const NumMot_Mfl As String = "NumMot_Mfl"

	End Class
    ''' <summary>
    ''' Auto-properties that start as Nothing; only the GetField calls below read or fill them.
    ''' </summary>
    Private Class MyFields
		Public Property NumCapRH_Mfl() As UAUADODB.Field
		Public Property NumMovF_Mfl() As UAUADODB.Field
		Public Property NumLF_Mfl() As UAUADODB.Field
		Public Property NumMot_Mfl() As UAUADODB.Field
    End Class
#End Region	

#Region "COM ColumnNames"

    Private adq As MovFuncLicColumnNames
    ''' <summary>
    ''' Creates the wrapper on the first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As MovFuncLicColumnNames
            If adq Is Nothing Then
                adq = New MovFuncLicColumnNames
            End If
            Return adq
    End Function

    ''' <summary>
    ''' Wraps each ColumnNames constant in a read-only property, the member form that ComClass
    ''' exposes to COM clients.
    ''' </summary>
    <ComClass()>
		Public Class MovFuncLicColumnNames
        
		Public ReadOnly Property NumCapRH_Mfl() As String
			Get
				Return ColumnNames.NumCapRH_Mfl
			End Get
		End Property

		Public ReadOnly Property NumMovF_Mfl() As String
			Get
				Return ColumnNames.NumMovF_Mfl
			End Get
		End Property

		Public ReadOnly Property NumLF_Mfl() As String
			Get
				Return ColumnNames.NumLF_Mfl
			End Get
		End Property

		Public ReadOnly Property NumMot_Mfl() As String
			Get
				Return ColumnNames.NumMot_Mfl
			End Get
		End Property

	End Class
#End Region	

#Region "Properties" 
	Public Overridable Property NumCapRH_Mfl() As Integer 
		Get
				' The column value for the current row is converted to Integer by the base class
				' GetInteger.
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_Mfl, "NumCapRH_Mfl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_Mfl, "NumCapRH_Mfl"), Value)
		End Set
	End Property

	Public Overridable Property NumMovF_Mfl() As Integer 
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMovF_Mfl, "NumMovF_Mfl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMovF_Mfl, "NumMovF_Mfl"), Value)
		End Set
	End Property

	Public Overridable Property NumLF_Mfl() As Short 
		Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumLF_Mfl, "NumLF_Mfl"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumLF_Mfl, "NumLF_Mfl"), Value)
		End Set
	End Property

	Public Overridable Property NumMot_Mfl() As Integer 
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMot_Mfl, "NumMot_Mfl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMot_Mfl, "NumMot_Mfl"), Value)
		End Set
	End Property

	''' <summary>
	''' The string form maps a null column to String.Empty, so a null value and an empty string look
	''' the same to callers.
	''' </summary>
	Public Overridable Property s_NumCapRH_Mfl() As String
		Get
				If (Me.IsColumnNull("NumCapRH_Mfl")) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_Mfl, "NumCapRH_Mfl"))
				End If
		End Get
		Set(ByVal Value As String)
			' An empty string sets the column to null rather than trying to parse it.
			If String.Empty = value Then
					Me.SetColumnNull("NumCapRH_Mfl")
			Else
					' A non-empty text is converted by SetIntegerAsString and then stored through
					' the typed setter, so "42" stores 42 just as NumCapRH_Mfl = 42 would.
					Me.NumCapRH_Mfl = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMovF_Mfl() As String
		Get
				If (Me.IsColumnNull("NumMovF_Mfl")) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMovF_Mfl, "NumMovF_Mfl"))
				End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
					Me.SetColumnNull("NumMovF_Mfl")
			Else
					Me.NumMovF_Mfl = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLF_Mfl() As String
		Get
				If (Me.IsColumnNull("NumLF_Mfl")) Then
					Return String.Empty
				Else
					' Same pattern as the Integer columns, but it goes through the Short helpers
					' to match the SmallInt parameter.
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumLF_Mfl, "NumLF_Mfl"))
				End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
					Me.SetColumnNull("NumLF_Mfl")
			Else
					Me.NumLF_Mfl = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMot_Mfl() As String
		Get
				If (Me.IsColumnNull("NumMot_Mfl")) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMot_Mfl, "NumMot_Mfl"))
				End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
					Me.SetColumnNull("NumMot_Mfl")
			Else
					Me.NumMot_Mfl = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

#End Region  	

#Region "Insert Command"
	''' <summary>
	''' Builds the column list and placeholders from the parameters themselves, so the INSERT always
	''' names exactly the columns that CreateParameters adds.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
    	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim strColumnBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim strValuesBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
        	
		cmd.CommandType = CommandTypeEnum.adCmdText
        	
		Me.CreateParameters(cmd)

		Dim parameter As UAUADODB.Parameter 
		' Each parameter name has its "@" removed to become a bracketed column, and each parameter
		' adds one positional "?" placeholder.
		For Each parameter In cmd.Parameters
			strColumnBuilder.Append("[")
			strColumnBuilder.Append(parameter.Name.Replace("@",""))
			strColumnBuilder.Append("],")
			strValuesBuilder.Append("?,")
		Next

		' Dropping the last character removes the trailing comma. With the four parameters this
		' gives INSERT INTO [MovFuncLic] ([NumCapRH_Mfl],[NumMovF_Mfl],[NumLF_Mfl],[NumMot_Mfl])
		' VALUES (?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumnBuilder.ToString(0, strColumnBuilder.Length - 1), strValuesBuilder.ToString(0,strValuesBuilder.Length - 1))

		Return cmd
		
	End Function


#End Region

#Region "Update Command"
	''' <summary>
	''' Uses the same four parameters as the insert, and lets the base class GetSQLUpdate turn that
	''' collection into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        	
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function
#End Region	

#Region "Delete Command"		
	''' <summary>
	''' Appends the four key parameters directly, in the same order as CreateParameters, so the
	''' WHERE built from GetWherePrimaryKey sees the same parameter set as the other commands.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.NumCapRH_Mfl)
		cmd.Parameters.Append(Parameters.NumMovF_Mfl)
		cmd.Parameters.Append(Parameters.NumLF_Mfl)
		cmd.Parameters.Append(Parameters.NumMot_Mfl)
		' The command text starts with the helper's output for these parameters, and the DELETE
		' statement is appended after it on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
		
	End Function	
#End Region	

	''' <summary>
	''' Sets the parameter order for insert and update (CapRH, MovF, LF, Mot). The INSERT column
	''' list and its "?" placeholders follow this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.NumCapRH_Mfl)
		cmd.Parameters.Append(Parameters.NumMovF_Mfl)
		cmd.Parameters.Append(Parameters.NumLF_Mfl)
		cmd.Parameters.Append(Parameters.NumMot_Mfl)
    End Sub
	
	''' <summary>
	''' Key order here is CapRH, LF, Mot, MovF, which differs from the parameter order; it is the
	''' order used by the key-taking methods' signatures.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"NumCapRH_Mfl", "NumLF_Mfl", "NumMot_Mfl", "NumMovF_Mfl"}

    End Function

	''' <summary>
	''' Index 0 or less selects the first row. Index at or beyond RowCount moves to the last row.
	''' Otherwise the cursor steps from the start, so Index 2 gives Rewind plus two MoveNext, which
	''' is the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0, Index 0 enters this branch, and the loop from 0 to -2 runs no steps, so
        ' only Rewind happens.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()
            ' MoveNext runs RowCount - 1 times from the start, leaving the cursor on the last
            ' row.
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
        ' Index 1 gives one MoveNext, which leaves the cursor on the second row.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

	''' <summary>
	''' The proxy is created on first read and handed to Query.SetJoins only then, so the Query
	''' keeps this same instance for later reads.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registering the proxy once means joins added through it later are seen by the
                ' Query without calling SetJoins again.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter and offers equality conditions on this table's columns plus custom
    ''' conditions against other joined aliases.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property    

        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter    

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_Mfl() As JoinCondition
            Get

                ' Existing conditions are looked up by column name first, so separate JoinClause
                ' wrappers over the same JoinParameter never add the same column twice.
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_Mfl) Then
                    Return _clause.JoinConditions(ColumnNames.NumCapRH_Mfl)
                End If

                ' The table is given as the literal "MovFuncLic", which is the same value the
                ' constructor puts in QuerySource.
                Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.NumCapRH_Mfl, Parameters.NumCapRH_Mfl, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncLic")
                _clause.AddJoinCondition(joincondition)

                Return joincondition
            End Get
            End Property
            Public ReadOnly Property NumMovF_Mfl() As JoinCondition
            Get

                If _clause.JoinConditions.ContainsKey(ColumnNames.NumMovF_Mfl) Then
                    Return _clause.JoinConditions(ColumnNames.NumMovF_Mfl)
                End If

                Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.NumMovF_Mfl, Parameters.NumMovF_Mfl, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncLic")
                _clause.AddJoinCondition(joincondition)

                Return joincondition
            End Get
            End Property
            Public ReadOnly Property NumLF_Mfl() As JoinCondition
            Get

                If _clause.JoinConditions.ContainsKey(ColumnNames.NumLF_Mfl) Then
                    Return _clause.JoinConditions(ColumnNames.NumLF_Mfl)
                End If

                Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.NumLF_Mfl, Parameters.NumLF_Mfl, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncLic")
                _clause.AddJoinCondition(joincondition)

                Return joincondition
            End Get
            End Property
            Public ReadOnly Property NumMot_Mfl() As JoinCondition
            Get

                If _clause.JoinConditions.ContainsKey(ColumnNames.NumMot_Mfl) Then
                    Return _clause.JoinConditions(ColumnNames.NumMot_Mfl)
                End If

                Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.NumMot_Mfl, Parameters.NumMot_Mfl, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncLic")
                _clause.AddJoinCondition(joincondition)

                Return joincondition
            End Get
            End Property


            Private _clause As JoinParameter
        End Class
        
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the four cached properties together, so later
        ''' reads rebuild and re-register each condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_Mfl_J = Nothing
            _NumMovF_Mfl_J = Nothing
            _NumLF_Mfl_J = Nothing
            _NumMot_Mfl_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim name As String = String.Empty
            If (FromJoinClause Is Nothing) Then
                name = ColumnParameter.Name.Replace("@", "")
            Else
                name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim joincondition As JoinCondition
            ' If a condition with that key already exists it is returned unchanged, and the
            ' Operand argument is then ignored.
            If (_joinparameter.JoinConditions.ContainsKey(name)) Then 
                joincondition = _joinparameter.JoinConditions(name)
            Else
                joincondition = New JoinCondition(name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincondition)
            End If

            Return joincondition 
        End Function

        Private _joinparameter as JoinParameter

        ''' <summary>
        ''' This cache belongs to one JoinClause instance. Because JoinsProxy builds a new wrapper
        ''' on each lookup, it is the dictionary check in TearOff that prevents duplicates.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Mfl() As JoinCondition
        Get
            If _NumCapRH_Mfl_J Is Nothing Then
                _NumCapRH_Mfl_J = TearOff.NumCapRH_Mfl
            End If
            Return _NumCapRH_Mfl_J
        End Get
        End Property

        Public ReadOnly Property NumMovF_Mfl() As JoinCondition
        Get
            If _NumMovF_Mfl_J Is Nothing Then
                _NumMovF_Mfl_J = TearOff.NumMovF_Mfl
            End If
            Return _NumMovF_Mfl_J
        End Get
        End Property

        Public ReadOnly Property NumLF_Mfl() As JoinCondition
        Get
            If _NumLF_Mfl_J Is Nothing Then
                _NumLF_Mfl_J = TearOff.NumLF_Mfl
            End If
            Return _NumLF_Mfl_J
        End Get
        End Property

        Public ReadOnly Property NumMot_Mfl() As JoinCondition
        Get
            If _NumMot_Mfl_J Is Nothing Then
                _NumMot_Mfl_J = TearOff.NumMot_Mfl
            End If
            Return _NumMot_Mfl_J
        End Get
        End Property

            Private _NumCapRH_Mfl_J As JoinCondition = Nothing
            Private _NumMovF_Mfl_J As JoinCondition = Nothing
            Private _NumLF_Mfl_J As JoinCondition = Nothing
            Private _NumMot_Mfl_J As JoinCondition = Nothing
    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
            Inherits ListJoinsParameter

            ''' <summary>
            ''' Returns a new JoinClause over the stored parameter on every lookup, and Nothing for
            ''' an unknown alias, so callers must check the result for Nothing.
            ''' </summary>
            Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    If (MyBase.Contains(JoinedAlias)) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    End If

                    Return Nothing
                End Get

            End Property

    End Class

#Region "DML Methods"


    ''' <summary>
    ''' AddNew, Insert and Alter all call this first, so an exception thrown here stops them before
    ''' any row or database change.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMovFuncLicInfo As MovFuncLicInfo)
        Try
            ValidaDadosNotNull(objMovFuncLicInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_Mfl As Integer, ByVal NumLF_Mfl As Short, ByVal NumMot_Mfl As Integer, ByVal NumMovF_Mfl As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objMovFuncLicInfo As MovFuncLicInfo)
        Dim StrMensagem As String
        StrMensagem = ""
        Try
            If StrMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", StrMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Works as an in-memory upsert: a row with the same key is overwritten, otherwise a new row is
	''' added, and in both cases the four fields are then copied from the info object.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMovFuncLicInfo As MovFuncLicInfo)
        Try
            'Valida os dados
            Call ValidaDados(objMovFuncLicInfo)

            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' If the key is found the cursor moves onto that row; EOF means no match, so a new
                ' row is added instead.
                MyBase.FindByPrimaryKey(objMovFuncLicInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            End If

            Me.NumCapRH_Mfl = objMovFuncLicInfo.NumCapRH_Mfl
            Me.NumMovF_Mfl = objMovFuncLicInfo.NumMovF_Mfl
            Me.NumLF_Mfl = objMovFuncLicInfo.NumLF_Mfl
            Me.NumMot_Mfl = objMovFuncLicInfo.NumMot_Mfl

        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Validates the info object, then hands it to the base class Insert; this class does not add
	''' the row to the loaded rows here.
	''' </summary>
	Public Sub Insert(ByVal objMovFuncLicInfo As MovFuncLicInfo)
        Try
            'Valida os dados
            Call ValidaDados(objMovFuncLicInfo)

            MyBase.Insert(objMovFuncLicInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objMovFuncLicInfo As MovFuncLicInfo)
        Try
            'Valida os dados
            Call ValidaDados(objMovFuncLicInfo)

            MyBase.Alter(objMovFuncLicInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


	''' <summary>
	''' Packs the four keys into a MovFuncLicInfo and delegates to the overload below, so both entry
	''' points share the local sync logic.
	''' </summary>
	Public Sub Delete(ByVal NumCapRH_Mfl As Integer, ByVal NumLF_Mfl As Short, ByVal NumMot_Mfl As Integer, ByVal NumMovF_Mfl As Integer)
        Try
            Call ValidaDELETE(NumCapRH_Mfl, NumLF_Mfl, NumMot_Mfl, NumMovF_Mfl)

            Dim obj As MovFuncLicInfo = New MovFuncLicInfo
            obj.NumCapRH_Mfl = NumCapRH_Mfl
            obj.NumMovF_Mfl = NumMovF_Mfl
            obj.NumLF_Mfl = NumLF_Mfl
            obj.NumMot_Mfl = NumMot_Mfl
            Delete(obj)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class and then removes the matching loaded row, so the rows in
    ''' memory stay in line with the table.
    ''' </summary>
    Public Sub Delete(ByVal objMovFuncLicInfo As MovFuncLicInfo)
        Dim objDelAux As MovFuncLic = New MovFuncLic
        Try
            Call ValidaDELETE(objMovFuncLicInfo.NumCapRH_Mfl, objMovFuncLicInfo.NumLF_Mfl, objMovFuncLicInfo.NumMot_Mfl, objMovFuncLicInfo.NumMovF_Mfl)

            MyBase.Delete(objMovFuncLicInfo)

            ' The local sync is skipped when nothing is loaded. Otherwise the cursor position and
            ' filter are saved before the search and restored afterwards.
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objPKInfo As MovFuncLicInfo = New MovFuncLicInfo
                objPKInfo.NumCapRH_Mfl = objMovFuncLicInfo.NumCapRH_Mfl
                objPKInfo.NumMovF_Mfl = objMovFuncLicInfo.NumMovF_Mfl
                objPKInfo.NumLF_Mfl = objMovFuncLicInfo.NumLF_Mfl
                objPKInfo.NumMot_Mfl = objMovFuncLicInfo.NumMot_Mfl
                ' Every column is a key, so the four key fields are the whole row identity used
                ' for the lookup.
                MyBase.FindByPrimaryKey(objPKInfo)

                If Me.DefaultView.EOF = False Then
                    ' Deletes only the current row and accepts just that change, so other pending
                    ' edits in the view are not accepted along with it.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function GetInfoData() As MovFuncLicInfo
        Dim info As MovFuncLicInfo = New MovFuncLicInfo
        ' A view at BOF or EOF has no current row. In that case the object comes back with its
        ' default field values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            info.NumCapRH_Mfl = Me.NumCapRH_Mfl
            info.NumMovF_Mfl = Me.NumMovF_Mfl
            info.NumLF_Mfl = Me.NumLF_Mfl
            info.NumMot_Mfl = Me.NumMot_Mfl
        End If
        Return info
    End Function
#End Region

End Class
