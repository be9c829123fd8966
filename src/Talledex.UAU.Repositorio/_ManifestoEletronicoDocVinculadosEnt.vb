' Maps one SQL Server table, named in QuerySource, onto an entity built on SqlClientEntity, with
' typed and string accessors for its four integer columns. Num_medve is both the primary key and
' the identity column: inserts leave it out and read it back through an output parameter, while
' updates and deletes are built around it. WhereClause, AggregateClause and JoinClause add
' conditions to the base Query object that later loads run, and each caches the condition it
' creates per column so repeated reads reuse it. The Info-based AddNew, Insert, Alter and Delete
' methods copy values between a ManifestoEletronicoDocVinculadosEntInfo object and the loaded
' rows.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

Public MustInherit Class _ManifestoEletronicoDocVinculadosEnt
	Inherits SqlClientEntity

#Region "Where Clause"
       ''' <summary>
       ''' Each column has two routes to a filter. The TearOff members add a new WhereParameter to
       ''' the entity's Query on every read. The same-named properties here cache the first one, so
       ''' reading Where.Num_medve twice adds only one condition.
       ''' </summary>
       <ComVisible(False)> _
       Public Class WhereClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           Public ReadOnly Property TearOff() As TearOffWhereParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = New TearOffWhereParameter(Me)
                   End If
                   Return _tearOff
               End Get
           End Property

#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

       ''' <summary>
       ''' There is no caching at this level: each read builds an equality WhereParameter from the
       ''' column name and its @-prefixed Parameter and registers it with the entity's query under
       ''' QuerySource. Two reads therefore add two conditions.
       ''' </summary>
       Public ReadOnly Property Num_medve() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_medve, Parameters.Num_medve, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumMemd_medve() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMemd_medve, Parameters.NumMemd_medve, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property EmpresaNfe_medve() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNfe_medve, Parameters.EmpresaNfe_medve, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumNfe_medve() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_medve, Parameters.NumNfe_medve, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

			Private _clause as WhereClause
		End Class
		#End Region	

       ''' <summary>
       ''' Calls the tear-off only while the cache field is Nothing. Later reads return the same
       ''' WhereParameter, so callers can set its value without adding a duplicate condition.
       ''' </summary>
       Public ReadOnly Property Num_medve() As WhereParameter 
           Get
               If _Num_medve_W Is Nothing Then
                   _Num_medve_W = TearOff.Num_medve
               End If
               Return _Num_medve_W
           End Get
       End Property
       Public ReadOnly Property NumMemd_medve() As WhereParameter 
           Get
               If _NumMemd_medve_W Is Nothing Then
                   _NumMemd_medve_W = TearOff.NumMemd_medve
               End If
               Return _NumMemd_medve_W
           End Get
       End Property
       Public ReadOnly Property EmpresaNfe_medve() As WhereParameter 
           Get
               If _EmpresaNfe_medve_W Is Nothing Then
                   _EmpresaNfe_medve_W = TearOff.EmpresaNfe_medve
               End If
               Return _EmpresaNfe_medve_W
           End Get
       End Property
       Public ReadOnly Property NumNfe_medve() As WhereParameter 
           Get
               If _NumNfe_medve_W Is Nothing Then
                   _NumNfe_medve_W = TearOff.NumNfe_medve
               End If
               Return _NumNfe_medve_W
           End Get
       End Property

	Private _Num_medve_W As WhereParameter = Nothing
	Private _NumMemd_medve_W As WhereParameter = Nothing
	Private _EmpresaNfe_medve_W As WhereParameter = Nothing
	Private _NumNfe_medve_W As WhereParameter = Nothing

		''' <summary>
		''' Both the cached parameters here and the query's where list must be cleared. If only the
		''' cache were emptied, the old conditions would stay in the query; if only the query were
		''' flushed, the next read would hand back a parameter that is no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_medve_W = Nothing
		_NumMemd_medve_W = Nothing
		_EmpresaNfe_medve_W = Nothing
		_NumNfe_medve_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
       End Class	
#End Region	

#Region "Aggregate Clause"
       ''' <summary>
       ''' Same caching pattern as WhereClause, but the parameters go through AddAggregateParameter.
       ''' No operand is given, so each one starts with only its column and parameter.
       ''' </summary>
       <ComVisible(False)> _
       Public Class AggregateClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           Public ReadOnly Property TearOff() As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = New TearOffAggregateParameter(Me)
                   End If
                   Return _tearOff
               End Get
           End Property

#Region "AggregateParameter TearOff's"
       <ComVisible(False)> _
       Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	''' <summary>
	''' Every read adds another AggregateParameter to the query. Only the cached properties of the
	''' outer clause guarantee one entry per column.
	''' </summary>
	Public ReadOnly Property Num_medve() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_medve, Parameters.Num_medve)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumMemd_medve() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMemd_medve, Parameters.NumMemd_medve)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EmpresaNfe_medve() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNfe_medve, Parameters.EmpresaNfe_medve)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumNfe_medve() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_medve, Parameters.NumNfe_medve)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Caches the first aggregate parameter made for this column. A cache that is still Nothing
	''' after AggregateClauseReset makes the next read register a fresh one.
	''' </summary>
	Public ReadOnly Property Num_medve() As AggregateParameter 
		Get
			if _Num_medve_W is Nothing then
				_Num_medve_W = TearOff.Num_medve
			End If
			Return _Num_medve_W
		End Get
	End Property

	Public ReadOnly Property NumMemd_medve() As AggregateParameter 
		Get
			if _NumMemd_medve_W is Nothing then
				_NumMemd_medve_W = TearOff.NumMemd_medve
			End If
			Return _NumMemd_medve_W
		End Get
	End Property

	Public ReadOnly Property EmpresaNfe_medve() As AggregateParameter 
		Get
			if _EmpresaNfe_medve_W is Nothing then
				_EmpresaNfe_medve_W = TearOff.EmpresaNfe_medve
			End If
			Return _EmpresaNfe_medve_W
		End Get
	End Property

	Public ReadOnly Property NumNfe_medve() As AggregateParameter 
		Get
			if _NumNfe_medve_W is Nothing then
				_NumNfe_medve_W = TearOff.NumNfe_medve
			End If
			Return _NumNfe_medve_W
		End Get
	End Property

	Private _Num_medve_W As AggregateParameter = Nothing
	Private _NumMemd_medve_W As AggregateParameter = Nothing
	Private _EmpresaNfe_medve_W As AggregateParameter = Nothing
	Private _NumNfe_medve_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the four cached entries and flushes the query's aggregate list together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Num_medve_W = Nothing
	_NumMemd_medve_W = Nothing
	_EmpresaNfe_medve_W = Nothing
	_NumNfe_medve_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	End Class	
#End Region	

#Region "Fields Collection"
	''' <summary>
	''' Holds one Field slot per column. The typed properties below pass each slot to GetField
	''' together with the column's literal name.
	''' </summary>
	Private class MyFields
	Public Property Num_medve() As Field
		Get 
			Return myVar_Num_medve
		End Get
		Set(byval value as Field)
			myVar_Num_medve = value
		End Set
	End Property
	Private myVar_Num_medve As Field


	Public Property NumMemd_medve() As Field
		Get 
			Return myVar_NumMemd_medve
		End Get
		Set(byval value as Field)
			myVar_NumMemd_medve = value
		End Set
	End Property
	Private myVar_NumMemd_medve As Field


	Public Property EmpresaNfe_medve() As Field
		Get 
			Return myVar_EmpresaNfe_medve
		End Get
		Set(byval value as Field)
			myVar_EmpresaNfe_medve = value
		End Set
	End Property
	Private myVar_EmpresaNfe_medve As Field


	Public Property NumNfe_medve() As Field
		Get 
			Return myVar_NumNfe_medve
		End Get
		Set(byval value as Field)
			myVar_NumNfe_medve = value
		End Set
	End Property
	Private myVar_NumNfe_medve As Field

	End Class

	Private fields As MyFields = New MyFields()
#End Region

       ''' <summary>
       ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert, delete and join
       ''' code and the where-parameter registration all put into their SQL. It must be set before
       ''' any of them runs.
       ''' </summary>
       Public Sub New() 
               QuerySource = "ManifestoEletronicoDocVinculadosEnt"
       End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

       ''' <summary>
       ''' Loads every row with a plain SELECT. Passing Nothing as the parameter list means no
       ''' declarations or bindings are sent.
       ''' </summary>
       Public Function LoadAll() As Boolean

           Dim parms As ListDictionary = Nothing

           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

       End Function

       Public Overridable Function LoadByPrimaryKey(Num_medve As Int32) As Boolean

           Dim parms As ListDictionary = New ListDictionary()
           Dim strWhere As String = ""

           parms.Add(_ManifestoEletronicoDocVinculadosEnt.Parameters.Num_medve,Num_medve)
           Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

           ' At this point strWhere is still the empty string, so this line ends the text at
           ' "WHERE ". The condition is read into strWhere on the next line.
           strSql+="SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
           strWhere = MyBase.GetWherePrimaryKey()
           Return MyBase.LoadFromSql(strSQL + strWhere, parms, CommandTypeEnum.adCmdText)

       End Function

#Region "ColumnNamesCOM"
       ''' <summary>
       ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call to that function.
       ''' </summary>
       Dim _aceManifestoEletronicoDocVinculadosEnt As ManifestoEletronicoDocVinculadosEntColumnNames
       ''' <summary>
       ''' Offers the column names as read-only properties of a COM class, because the ColumnNames
       ''' constants below are marked ComVisible(False).
       ''' </summary>
       <ComClass()> _
       Public Class ManifestoEletronicoDocVinculadosEntColumnNames

           Public ReadOnly Property Num_medve() As String
               Get
                   Return "Num_medve"
               End Get
           End Property

           Public ReadOnly Property NumMemd_medve() As String
               Get
                   Return "NumMemd_medve"
               End Get
           End Property

           Public ReadOnly Property EmpresaNfe_medve() As String
               Get
                   Return "EmpresaNfe_medve"
               End Get
           End Property

           Public ReadOnly Property NumNfe_medve() As String
               Get
                   Return "NumNfe_medve"
               End Get
           End Property

       End Class 'ManifestoEletronicoDocVinculadosEntColumnNames

       ''' <summary>
       ''' Lazily creates the COM name holder once per entity instance and returns that same object
       ''' on later calls.
       ''' </summary>
       Public Function ColumnNamesCOM() As ManifestoEletronicoDocVinculadosEntColumnNames
           If _aceManifestoEletronicoDocVinculadosEnt Is Nothing Then _aceManifestoEletronicoDocVinculadosEnt = New ManifestoEletronicoDocVinculadosEntColumnNames
           Return _aceManifestoEletronicoDocVinculadosEnt
       End Function
#End Region

       ''' <summary>
       ''' Reads and writes go through GetInteger and SetInteger on the Field that GetField resolves
       ''' from the fields slot and the column name. This property is the identity key, so the
       ''' Info-based AddNew leaves it unset.
       ''' </summary>
       Public Overridable Property Num_medve As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.Num_medve, "Num_medve"))
           End Get
           Set
               MyBase.SetInteger(MyBase.GetField(fields.Num_medve, "Num_medve"), Value)
           End Set
       End Property
       Public Overridable Property NumMemd_medve As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.NumMemd_medve, "NumMemd_medve"))
           End Get
           Set
               MyBase.SetInteger(MyBase.GetField(fields.NumMemd_medve, "NumMemd_medve"), Value)
           End Set
       End Property
       Public Overridable Property EmpresaNfe_medve As Int16
           Get
               Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNfe_medve, "EmpresaNfe_medve"))
           End Get
           Set
               MyBase.SetShort(MyBase.GetField(fields.EmpresaNfe_medve, "EmpresaNfe_medve"), Value)
           End Set
       End Property
       Public Overridable Property NumNfe_medve As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_medve, "NumNfe_medve"))
           End Get
           Set
               MyBase.SetInteger(MyBase.GetField(fields.NumNfe_medve, "NumNfe_medve"), Value)
           End Set
       End Property

       ''' <summary>
       ''' The string form maps database null to String.Empty on read. On write, the empty string
       ''' maps back to null, so an empty text round-trips as null rather than as 0.
       ''' </summary>
       Public Overridable Property s_Num_medve() As String
           Get
               If MyBase.IsColumnNull(ColumnNames.Num_medve) Then
                   Return String.Empty
               End If
               Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_medve, "Num_medve"))
           End Get

           Set(value As String)
               ' Only the exact empty string sets the column to null. Any other text, Nothing
               ' included, is passed to SetIntegerAsString, and the result is stored through the
               ' typed Num_medve setter.
               If String.Empty.Equals(value) Then
                   MyBase.SetColumnNull("Num_medve")
               Else
                   Num_medve = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property
       Public Overridable Property s_NumMemd_medve() As String
           Get
               If MyBase.IsColumnNull(ColumnNames.NumMemd_medve) Then
                   Return String.Empty
               End If
               Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMemd_medve, "NumMemd_medve"))
           End Get

           Set(value As String)
               If String.Empty.Equals(value) Then
                   MyBase.SetColumnNull("NumMemd_medve")
               Else
                   NumMemd_medve = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property
       Public Overridable Property s_EmpresaNfe_medve() As String
           Get
               If MyBase.IsColumnNull(ColumnNames.EmpresaNfe_medve) Then
                   Return String.Empty
               End If
               Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaNfe_medve, "EmpresaNfe_medve"))
           End Get

           Set(value As String)
               If String.Empty.Equals(value) Then
                   MyBase.SetColumnNull("EmpresaNfe_medve")
               Else
                   EmpresaNfe_medve = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property
       Public Overridable Property s_NumNfe_medve() As String
           Get
               If MyBase.IsColumnNull(ColumnNames.NumNfe_medve) Then
                   Return String.Empty
               End If
               Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_medve, "NumNfe_medve"))
           End Get

           Set(value As String)
               If String.Empty.Equals(value) Then
                   MyBase.SetColumnNull("NumNfe_medve")
               Else
                   NumNfe_medve = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property


       Private myVar_Where As WhereClause = Nothing
#Region "Where Clause"
       ''' <summary>
       ''' The WhereClause is created on first access and bound to this entity. Its cached
       ''' parameters therefore live as long as the entity, until WhereClauseReset is called.
       ''' </summary>
       Public ReadOnly Property Where As WhereClause 
		Get
			if myVar_Where is Nothing then
					myVar_Where = new WhereClause(Me)
			End If
			Return myVar_Where
		End Get
       End Property
#End Region  

       Private myVar_Aggregate As AggregateClause = Nothing
       ''' <summary>
       ''' Created on first access, like Where. All aggregate parameters added through it go to this
       ''' entity's Query.
       ''' </summary>
       Public ReadOnly Property Aggregate() As AggregateClause
           Get
               If myVar_Aggregate Is Nothing Then
                   myVar_Aggregate = New AggregateClause(Me)
               End If
               Return myVar_Aggregate
           End Get
       End Property

       ''' <summary>
       ''' CreateParameters appends the four parameters with Num_medve last. The loop leaves
       ''' Num_medve out, so the column list and the "?" list each get the other three in the same
       ''' order. The final "?" in the SELECT is then bound to Num_medve as an output. For this
       ''' table the text becomes INSERT INTO [ManifestoEletronicoDocVinculadosEnt]
       ''' ([NumMemd_medve],[EmpresaNfe_medve],[NumNfe_medve]) VALUES (?,?,?) followed by SELECT ? =
       ''' SCOPE_IDENTITY().
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim sqlColumns As StringBuilder = New StringBuilder()
		Dim sqlParams As StringBuilder = New StringBuilder()

           cmd.CommandType = CommandTypeEnum.adCmdText

           Me.CreateParameters(cmd)

		For each p As Parameter in cmd.Parameters

		  ' The identity column is left out of the insert because its value comes from the
		  ' database. Parameter names are matched with the @ prefix, and the prefix is then
		  ' stripped to produce the bracketed column name.
		  If p.Name <> Parameters.Num_medve.Name Then
			sqlColumns.Append("[")
			sqlColumns.Append(p.Name.Replace("@",""))
			sqlColumns.Append("],")
			sqlParams.Append("?,")
		  End If

		Next


           ' The output direction lets the value that SCOPE_IDENTITY returns flow back into
           ' @Num_medve. This relies on Num_medve being the last parameter appended, because the
           ' "?" markers are bound by position.
           cmd.Parameters(Parameters.Num_medve.Name).Direction = ParameterDirectionEnum.adParamOutput


           ' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both the
           ' column list and the marker list.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " & _
		  "SELECT {3} = SCOPE_IDENTITY()  ", _
               New Object(){Me.QuerySource, sqlColumns.ToString(0,sqlColumns.Length - 1), sqlParams.ToString(0,sqlParams.Length - 1), "?"})

           Return Cmd

       End Function

       ''' <summary>
       ''' Uses the same four parameters, in the order CreateParameters appends them, and leaves the
       ''' statement text to GetSQLUpdate in the base class.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As Command

           Dim cmd As Command = New Command()

           cmd.CommandType = CommandTypeEnum.adCmdText

           Me.CreateParameters(cmd)

           cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

           Return Cmd

       End Function

       ''' <summary>
       ''' The command carries only the key parameter. The declaration text from
       ''' CriaDeclaracaoParametros comes first, then the DELETE, limited by the condition from
       ''' GetWherePrimaryKey.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As Command

           Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

           cmd.Parameters.Append(Parameters.Num_medve)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
           cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

           Return Cmd

       End Function

#Region "CreateParameters"
       ''' <summary>
       ''' The order matters. GetInsertCommand binds markers by position and expects Num_medve to
       ''' come last, after the three value columns.
       ''' </summary>
       Private Sub CreateParameters(ByVal Cmd As Command)

		Cmd.Parameters.Append(Parameters.NumMemd_medve)
		Cmd.Parameters.Append(Parameters.EmpresaNfe_medve)
		Cmd.Parameters.Append(Parameters.NumNfe_medve)
		Cmd.Parameters.Append(Parameters.Num_medve)

       End Sub
#End Region

#Region "GetPrimaryKeyFields"
		''' <summary>
		''' A single-column key. It matches the one parameter used by LoadByPrimaryKey and
		''' GetDeleteCommand.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()

			Dim Keys As String() = {"Num_medve"}
			
              Return Keys

           End Function
#End Region

#Region "GetIdentityField"
		''' <summary>
		''' Names the identity column. This is the same column that GetInsertCommand leaves out and
		''' reads back through SCOPE_IDENTITY.
		''' </summary>
		Protected Overrides Function GetIdentityField() As String

			Return "Num_medve"

		End Function
#End Region
#Region "Item Function"
       ''' <summary>
       ''' Positions the cursor on row Index (zero-based) by rewinding and stepping forward, so the
       ''' cost grows with Index. Index 0 or below lands on the first row. Index &gt;= RowCount
       ''' steps RowCount - 1 times, to the last row. Example: Item(2) rewinds and calls MoveNext
       ''' twice, landing on the third row.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)

           ' With no rows loaded, RowCount is 0, so any Index of 0 or more takes this branch. The
           ' loop from 0 to -2 then runs no times and only Rewind happens.
           If Index >= RowCount Then

               Me.Rewind()

               For i As Integer = 0 To RowCount - 2
                   Me.MoveNext()
               Next

           ElseIf Index <= 0 Then

               Me.Rewind()

           Else

               Me.Rewind()

               For i As Integer = 0 To Index - 1
                   Me.MoveNext()
               Next

           End If

       End Sub
#End Region


#Region "Joins"
       ''' <summary>
       ''' Wraps one JoinParameter that is already in the entity's join list. Conditions are kept in
       ''' that parameter's JoinConditions dictionary, keyed by column text, so asking for the same
       ''' column again returns the existing condition.
       ''' </summary>
       <ComVisible(False)> _
       Public Class JoinClause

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
           ''' Empties the dictionary and the four cached conditions together. Otherwise a cached
           ''' property would return a condition that is no longer in the dictionary.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               _joinparameter.JoinConditions.Clear()
               _Num_medve_J = Nothing
               _NumMemd_medve_J = Nothing
               _EmpresaNfe_medve_J = Nothing
               _NumNfe_medve_J = Nothing
           End Sub

           ''' <summary>
           ''' Builds the text for the left side of the condition. Without another clause it is the
           ''' bare column name, taken from the parameter name minus the @. With another clause it
           ''' is qualified by that clause's alias, for example [A].[NumNfe_medve] for a joined
           ''' alias A. The Operand argument is used only when a new condition is created.
           ''' </summary>
           Public Function [AddJoinCondition](ByVal FromJoinClause as JoinClause, ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

                   Dim FromColumn as String

           If FromJoinClause Is Nothing Then
                   FromColumn = ColumnParameter.Name.Replace("@", "")
           Else
                     FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]" 
           End If

           Dim jc AS JoinCondition

           ' A duplicate key returns the condition that is already registered, and the Operand
           ' passed on this call is ignored in that case.
           If Me._joinparameter.JoinConditions.ContainsKey(FromColumn) Then
               jc = Me._joinparameter.JoinConditions(FromColumn)
           Else
               jc = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)

               Me._joinparameter.AddJoinCondition(jc)

           End If

           Return jc


           End Function


   Public Sub New(ByVal JParameter As JoinParameter)
       _joinparameter = JParameter
   End Sub

#Region "Properties"
       ''' <summary>
       ''' Caches the tear-off result. The JoinsProxy indexer builds a new JoinClause on each call,
       ''' so this cache starts empty every time, and the dictionary lookup in the tear-off is what
       ''' returns the same condition again.
       ''' </summary>
       Public ReadOnly Property Num_medve() As JoinCondition
           Get
               If (Me._Num_medve_J Is Nothing) Then
                   Me._Num_medve_J = TearOff.Num_medve
               End If
               Return Me._Num_medve_J
           End Get
       End Property

       Public ReadOnly Property NumMemd_medve() As JoinCondition
           Get
               If (Me._NumMemd_medve_J Is Nothing) Then
                   Me._NumMemd_medve_J = TearOff.NumMemd_medve
               End If
               Return Me._NumMemd_medve_J
           End Get
       End Property

       Public ReadOnly Property EmpresaNfe_medve() As JoinCondition
           Get
               If (Me._EmpresaNfe_medve_J Is Nothing) Then
                   Me._EmpresaNfe_medve_J = TearOff.EmpresaNfe_medve
               End If
               Return Me._EmpresaNfe_medve_J
           End Get
       End Property

       Public ReadOnly Property NumNfe_medve() As JoinCondition
           Get
               If (Me._NumNfe_medve_J Is Nothing) Then
                   Me._NumNfe_medve_J = TearOff.NumNfe_medve
               End If
               Return Me._NumNfe_medve_J
           End Get
       End Property

       Private _Num_medve_J As JoinCondition= Nothing
       Private _NumMemd_medve_J As JoinCondition= Nothing
       Private _EmpresaNfe_medve_J As JoinCondition= Nothing
       Private _NumNfe_medve_J As JoinCondition= Nothing

#End Region

#Region "TearOffJoin Class"
       ''' <summary>
       ''' Looks up or creates equality join conditions directly in the JoinParameter. Keys are the
       ''' unqualified column names, and the source table name is passed as the condition's last
       ''' argument.
       ''' </summary>
       <ComVisible(False)> _
       Public Class TearOffJoinParameter

#Region "Men Num_medve"


   ''' <summary>
   ''' The key is the plain column name. A condition added earlier through AddJoinCondition without
   ''' a source clause uses the same text, so both routes share one entry.
   ''' </summary>
   Public ReadOnly Property Num_medve() As JoinCondition
           Get
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_medve) Then

                       Return Me._clause.JoinConditions(ColumnNames.Num_medve)

                   Else

                       ' Each new condition starts with the Equal operand and the table name, and
                       ' it is registered before it is returned.
                       Dim jc as JoinCondition = new JoinCondition(ColumnNames.Num_medve,Parameters.Num_medve, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculadosEnt")

                   Me._clause.AddJoinCondition(jc)

                   Return jc

                   End If

           End Get
       End Property
#End Region

#Region "Men NumMemd_medve"


   Public ReadOnly Property NumMemd_medve() As JoinCondition
           Get
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMemd_medve) Then

                       Return Me._clause.JoinConditions(ColumnNames.NumMemd_medve)

                   Else

                       Dim jc as JoinCondition = new JoinCondition(ColumnNames.NumMemd_medve,Parameters.NumMemd_medve, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculadosEnt")

                   Me._clause.AddJoinCondition(jc)

                   Return jc

                   End If

           End Get
       End Property
#End Region

#Region "Men EmpresaNfe_medve"


   Public ReadOnly Property EmpresaNfe_medve() As JoinCondition
           Get
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNfe_medve) Then

                       Return Me._clause.JoinConditions(ColumnNames.EmpresaNfe_medve)

                   Else

                       Dim jc as JoinCondition = new JoinCondition(ColumnNames.EmpresaNfe_medve,Parameters.EmpresaNfe_medve, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculadosEnt")

                   Me._clause.AddJoinCondition(jc)

                   Return jc

                   End If

           End Get
       End Property
#End Region

#Region "Men NumNfe_medve"


   Public ReadOnly Property NumNfe_medve() As JoinCondition
           Get
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_medve) Then

                       Return Me._clause.JoinConditions(ColumnNames.NumNfe_medve)

                   Else

                       Dim jc as JoinCondition = new JoinCondition(ColumnNames.NumNfe_medve,Parameters.NumNfe_medve, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculadosEnt")

                   Me._clause.AddJoinCondition(jc)

                   Return jc

                   End If

           End Get
       End Property
#End Region

	Public Sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub
	
       Private _clause as JoinParameter
       End Class
#End Region


       Private _joinparameter As JoinParameter
       Private _tearOff As TearOffJoinParameter
       End Class
#End Region

   Private _joins As JoinsProxy = Nothing

#Region "Joins"
   ''' <summary>
   ''' Adds a typed, alias-based indexer on top of the base join list. It is registered with the
   ''' Query in the Joins property.
   ''' </summary>
   <ComVisible(False)> _
   Public Class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter

       ''' <summary>
       ''' Returns Nothing for an alias that is not in the list. Otherwise it returns a new
       ''' JoinClause wrapper around the stored JoinParameter on every call.
       ''' </summary>
       Public Overloads Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
           Get
               Dim RT As JoinClause

               If MyBase.Contains(JoinedAlias) Then
                   RT = New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   RT = Nothing
               End If

               Return RT
           End Get
       End Property

   End Class


   ''' <summary>
   ''' The proxy is created on first use and handed to Query.SetJoins only that once. Later reads
   ''' return the same registered instance.
   ''' </summary>
   Public ReadOnly Property Joins As JoinsProxy
       Get

           If _joins Is Nothing Then
               _joins = New JoinsProxy

               ' Registering at creation time means that joins added through this proxy are seen
               ' by the query without any further step.
               MyBase.Query.SetJoins(_joins)

           End If

           Return _joins

       End Get
   End Property
#End Region

       Private Sub ValidaDados(objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo)

		Try

		Me.ValidaDadosNotNull(objManifestoEletronicoDocVinculadosEntInfo)

			Catch ex As Exception
				Throw

			End Try

       End Sub
   
       Private Sub ValidaDELETE(Num_medve As Integer)

       End Sub

       Private Sub ValidaDadosNotNull(objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo)

           Dim strMsg As String = ""

		Try


			If strMsg <> "" Then
				Throw New ExceptionValoresInvalidos("", strMsg)
			End If

		Catch ex As Exception
			Throw

		End Try

       End Sub
       
       ''' <summary>
       ''' Reuses the matching row when rows are loaded and the key is found, and adds a row only
       ''' when the lookup leaves the view at EOF or nothing is loaded. Only the three non-key
       ''' columns are copied, so an existing row keeps its Num_medve and a new row gets its key
       ''' from the identity on insert.
       ''' </summary>
       Public Overloads Sub [AddNew](objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo)

		Try

		Me.ValidaDados(objManifestoEletronicoDocVinculadosEntInfo)

			' With RowCount at 0 there is nothing to search, so the key lookup is skipped and a
			' new row is added directly.
			If (Me.RowCount <> 0) Then

			MyBase.FindByPrimaryKey(objManifestoEletronicoDocVinculadosEntInfo)

			If Me.DefaultView.EOF() Then
				MyBase.AddNew()
			End If

			Else
				MyBase.AddNew()
			End If

               ' These assignments go to whichever row is current after the branch above: either
               ' the row found by key or the one just added.
               Me.NumMemd_medve = objManifestoEletronicoDocVinculadosEntInfo.NumMemd_medve 
               Me.EmpresaNfe_medve = objManifestoEletronicoDocVinculadosEntInfo.EmpresaNfe_medve 
               Me.NumNfe_medve = objManifestoEletronicoDocVinculadosEntInfo.NumNfe_medve 

			Catch ex As Exception
				Throw

			End Try

       End Sub

       ''' <summary>
       ''' The value returned is whatever Num_medve holds on the Info object after MyBase.Insert has
       ''' run.
       ''' </summary>
       Public Function [Insert](objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo) As Integer

		Try

		Me.ValidaDados(objManifestoEletronicoDocVinculadosEntInfo)

			MyBase.Insert(objManifestoEletronicoDocVinculadosEntInfo)
			Return objManifestoEletronicoDocVinculadosEntInfo.Num_medve

			Catch ex As Exception
				Throw

			End Try


	End Function


       Public Sub [Alter](objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo)

		Try

		Me.ValidaDados(objManifestoEletronicoDocVinculadosEntInfo)
			
			MyBase.Alter(objManifestoEletronicoDocVinculadosEntInfo)

			Catch ex As Exception
				Throw

			End Try


       End Sub

       ''' <summary>
       ''' Builds an Info object holding only the key and hands it to the Info overload. The other
       ''' fields keep their defaults.
       ''' </summary>
       Public Sub [Delete](Num_medve As Integer)

		Try


		Me.ValidaDELETE(Num_medve)

			Dim objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo = New ManifestoEletronicoDocVinculadosEntInfo()
			objManifestoEletronicoDocVinculadosEntInfo.Num_medve = Num_medve

			Me.Delete(objManifestoEletronicoDocVinculadosEntInfo)

			Catch ex As Exception
				Throw

			End Try
       End Sub

       ''' <summary>
       ''' Deletes in the database through the base class, then also removes the matching row from
       ''' the rows held in memory, so the loaded view stays in line with the table.
       ''' </summary>
       Public Sub [Delete](objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo)

		Try

		Me.ValidaDELETE(objManifestoEletronicoDocVinculadosEntInfo.Num_medve)
		
			MyBase.Delete(objManifestoEletronicoDocVinculadosEntInfo)

			' The local cleanup runs only when rows are loaded. With none, the view is not
			' touched.
			If Me.RowCount <> 0 Then

				' The lookup below moves the cursor, so the position and filter are saved first
				' and restored afterwards. A lookup copy with only the key is used, and the
				' caller's object is not changed.
				Me.ArmazenarPosicaoEFiltro()
				Dim objManifestoEletronicoDocVinculadosEntInfoAux As ManifestoEletronicoDocVinculadosEntInfo = New ManifestoEletronicoDocVinculadosEntInfo()
				objManifestoEletronicoDocVinculadosEntInfoAux.Num_medve = objManifestoEletronicoDocVinculadosEntInfo.Num_medve
				MyBase.FindByPrimaryKey(objManifestoEletronicoDocVinculadosEntInfoAux)

				If Me.DefaultView.EOF = False Then

					' Removes only the current row, which is the one the key lookup found.
					' AcceptChanges then marks that removal as accepted in the view.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				' Runs whether or not a row was found, so the caller's cursor and filter come back
				' the same either way.
				Me.RestaurarPosicaoFiltro()

			End If


			Catch ex As Exception
				Throw

			End Try
       End Sub

       ''' <summary>
       ''' When the view has no current row (BOF or EOF true), the info object is returned with
       ''' its defaults. Otherwise the current row is copied.
       ''' </summary>
       Public Function GetInfoData() As ManifestoEletronicoDocVinculadosEntInfo

           Dim objManifestoEletronicoDocVinculadosEntInfo As ManifestoEletronicoDocVinculadosEntInfo = New ManifestoEletronicoDocVinculadosEntInfo()

           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objManifestoEletronicoDocVinculadosEntInfo.Num_medve = Me.Num_medve 
			objManifestoEletronicoDocVinculadosEntInfo.NumMemd_medve = Me.NumMemd_medve 
			objManifestoEletronicoDocVinculadosEntInfo.EmpresaNfe_medve = Me.EmpresaNfe_medve 
			objManifestoEletronicoDocVinculadosEntInfo.NumNfe_medve = Me.NumNfe_medve 

           End If

           Return objManifestoEletronicoDocVinculadosEntInfo

       End Function

#Region "Parameters"
       ''' <summary>
       ''' Builds the ADO parameters. Every read calls CriaADODBAParameter again, and none of the
       ''' results are cached. The names carry the @ prefix, which the insert and join code strip to
       ''' get column names.
       ''' </summary>
       <ComVisible(False)> _
       Public Class Parameters
       Public Shared ReadOnly Property Num_medve As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Num_medve", SqlDbType.Int, 0)
           End Get
       End Property
       Public Shared ReadOnly Property NumMemd_medve As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumMemd_medve", SqlDbType.Int, 0)
           End Get
       End Property
       Public Shared ReadOnly Property EmpresaNfe_medve As Parameter
           Get
               ' SmallInt, unlike the other three, to match the Int16 EmpresaNfe_medve property.
               Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNfe_medve", SqlDbType.SmallInt, 0)
           End Get
       End Property
       Public Shared ReadOnly Property NumNfe_medve As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_medve", SqlDbType.Int, 0)
           End Get
       End Property

       End Class
#End Region

#Region "ColumnNames"
       ''' <summary>
       ''' Compile-time constants used as keys for where, aggregate and join conditions and for
       ''' IsColumnNull checks. They must match the literal names passed to GetField and
       ''' SetColumnNull above.
       ''' </summary>
       <ComVisible(False)> _
       Public Class ColumnNames

       Public Const Num_medve As String = "Num_medve"
       Public Const NumMemd_medve As String = "NumMemd_medve"
       Public Const EmpresaNfe_medve As String = "EmpresaNfe_medve"
       Public Const NumNfe_medve As String = "NumNfe_medve"
      End Class
#End Region

   End Class
