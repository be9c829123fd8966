' Maps the PropostaCAP table, keyed by NumProp_pcap and NumTipoCap_pcap with one CAP_pcap text
' column, onto the SqlClientEntity base, which holds the loaded rows and a current-row cursor.
' Load methods build SQL from QuerySource and pass it to LoadFromSql, and the Get*Command
' overrides build the ADODB commands the base runs when saving. The Where, Aggregate and Joins
' builders are created on first use and register their parameters on the base Query object, which
' they share. The PropostaCAPInfo methods validate a record before positioning on, inserting,
' altering or deleting a row.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Imports System.Runtime.InteropServices

''' <summary>
''' PropostaCAP_BO Class - Abstract Class.
''' </summary>
Public MustInherit Class _PropostaCAP
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. The property accessors pass it to GetField together with
	''' the column name.
	''' </summary>
	Private fields As MyFields = New MyFields


	''' <summary>
	''' Contructor initialize the QuerySource.
	''' </summary>
	Public Sub New ()
		' Every SQL statement built in this class uses this table name.
		MyBase.QuerySource = "PropostaCAP"
	End Sub


	''' <summary>
	''' Adds a new PropostaCAPInfo info into the database. Use the AddNew() method to add a new row in the PropostaCAP listing 
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>Loads all of the records in the database, and sets the currentRow to the first row</summary>
	Public Function LoadAll() As Boolean
		Dim NULLParams As ListDictionary = Nothing
		' No parameters are needed, so a null list is passed. The base moves the cursor to the
		' first row when rows come back.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, NULLParams, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' The two arguments must follow the key order that GetPrimaryKeyFields gives, because the
	''' parameter declarations and the WHERE text are built separately and are then paired by the
	''' base.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumProp_pcap As Integer, NumTipoCap_pcap As Short) As Boolean
		Dim listaParametros As ListDictionary = New ListDictionary 
		Dim NULLParams As ListDictionary = Nothing
		Dim declaracaoParams As String = ""
		Dim whereParamPrimaryKey As String = ""

		listaParametros.Add(_PropostaCAP.Parameters.NumProp_pcap, NumProp_pcap)
		listaParametros.Add(_PropostaCAP.Parameters.NumTipoCap_pcap, NumTipoCap_pcap)
		' Builds the declaration prefix from both key values. It is placed ahead of the SELECT so
		' that the WHERE text from GetWherePrimaryKey can refer to the parameters by name.
		declaracaoParams = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)


		' The WHERE condition is still empty at this point. The base fills it on the next line,
		' and the load call appends it to this SQL.
		Dim SQL As String = declaracaoParams + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParamPrimaryKey

		whereParamPrimaryKey = MyBase.GetWherePrimaryKey()

		' The values are already declared in the SQL text, so no separate parameter list is
		' passed.
		Return Me.LoadFromSql(SQL + whereParamPrimaryKey, NULLParams, CommandTypeEnum.adCmdText)

	End Function


#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the entity's Query. Each column has a cached condition, and the
	''' TearOff path registers a fresh condition on every access.
	''' </summary>
	<ComVisible(False)>Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and reused afterwards. Its properties carry no cache of their own.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property access builds a new equality WhereParameter and adds it to the Query under
		''' QuerySource. Reading NumProp_pcap twice therefore adds two conditions, for example to
		''' constrain one column twice.
		''' </summary>
		<ComVisible(False)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumProp_pcap() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("NumProp_pcap", Parameters.NumProp_pcap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumTipoCap_pcap() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("NumTipoCap_pcap", Parameters.NumTipoCap_pcap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CAP_pcap() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CAP_pcap", Parameters.CAP_pcap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Goes through TearOff only on first access and then returns the same parameter. Repeated
		''' reads keep configuring a single registered condition and add no new ones.
		''' </summary>
		Public ReadOnly Property NumProp_pcap() As WhereParameter 
			Get
				If _NumProp_pcap_W Is Nothing Then
					_NumProp_pcap_W = TearOff.NumProp_pcap
				End If
				Return _NumProp_pcap_W
			End Get
		End Property

		Public ReadOnly Property NumTipoCap_pcap() As WhereParameter 
			Get
				If _NumTipoCap_pcap_W Is Nothing Then
					_NumTipoCap_pcap_W = TearOff.NumTipoCap_pcap
				End If
				Return _NumTipoCap_pcap_W
			End Get
		End Property

		Public ReadOnly Property CAP_pcap() As WhereParameter 
			Get
				If _CAP_pcap_W Is Nothing Then
					_CAP_pcap_W = TearOff.CAP_pcap
				End If
				Return _CAP_pcap_W
			End Get
		End Property

		Private _NumProp_pcap_W As WhereParameter = Nothing
		Private _NumTipoCap_pcap_W As WhereParameter = Nothing
		Private _CAP_pcap_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's WHERE list together. If only the
		''' Query were flushed, the next read would hand back a cached parameter that the query no
		''' longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumProp_pcap_W = Nothing
			_NumTipoCap_pcap_W = Nothing
			_CAP_pcap_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Created on first access and bound to this entity, so all WHERE conditions go to this
	''' entity's Query.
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
	''' Mirrors WhereClause for aggregate columns. TearOff adds a new AggregateParameter on every
	''' access, while the column properties cache the first one.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause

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

		<ComVisible(False)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' No table name is passed here, unlike the WHERE path, and every access appends a new
			''' aggregate to the Query.
			''' </summary>
			Public ReadOnly Property NumProp_pcap() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter("NumProp_pcap", Parameters.NumProp_pcap)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NumTipoCap_pcap() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter("NumTipoCap_pcap", Parameters.NumTipoCap_pcap)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CAP_pcap() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter("CAP_pcap", Parameters.CAP_pcap)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property NumProp_pcap() As AggregateParameter 
			Get
				If _NumProp_pcap_W Is Nothing Then
					_NumProp_pcap_W = TearOff.NumProp_pcap
				End If
				Return _NumProp_pcap_W
			End Get
		End Property

		Public ReadOnly Property NumTipoCap_pcap() As AggregateParameter 
			Get
				If _NumTipoCap_pcap_W Is Nothing Then
					_NumTipoCap_pcap_W = TearOff.NumTipoCap_pcap
				End If
				Return _NumTipoCap_pcap_W
			End Get
		End Property

		Public ReadOnly Property CAP_pcap() As AggregateParameter 
			Get
				If _CAP_pcap_W Is Nothing Then
					_CAP_pcap_W = TearOff.CAP_pcap
				End If
				Return _CAP_pcap_W
			End Get
		End Property

		Private _NumProp_pcap_W As AggregateParameter = Nothing
		Private _NumTipoCap_pcap_W As AggregateParameter = Nothing
		Private _CAP_pcap_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes the Query's aggregate list, so the next read
		''' registers fresh parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumProp_pcap_W = Nothing
		_NumTipoCap_pcap_W = Nothing
		_CAP_pcap_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


	''' <summary>
	''' Created on first access and bound to this entity.
	''' </summary>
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
	''' Column names come from the parameter names without "@", and each column gets a positional
	''' "?" value. For example, the three parameters give "INSERT INTO [PropostaCAP]
	''' ([NumProp_pcap],[NumTipoCap_pcap],[CAP_pcap]) VALUES (?,?,?)".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim FieldList As StringBuilder = New StringBuilder()
		Dim Values As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The parameter order set here fixes both the column order and the placeholder order, so
		' the two lists line up.
		Me.CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			FieldList.Append("[")
			FieldList.Append(param.Name.Replace("@", ""))
			FieldList.Append("],")

			Values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. This depends on
		' CreateParameters always adding at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, FieldList.ToString(0, FieldList.Length - 1), Values.ToString(0, Values.Length - 1))


		Return cmd

	End Function


	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Passes all three columns, the key included. The base builds the UPDATE text from this
		' parameter collection.
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function


	''' <summary>
	''' Only the two key parameters are added, in key order, so the DELETE removes at most one row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim WhereFields As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumProp_pcap)
		cmd.Parameters.Append(Parameters.NumTipoCap_pcap)

		' The declaration prefix comes first, and the DELETE and its key condition are then
		' appended to the same command text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function


	''' <summary>
	''' Lists every column in table order. Both insert and update depend on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.NumProp_pcap)
		cmd.Parameters.Append(Parameters.NumTipoCap_pcap)
		cmd.Parameters.Append(Parameters.CAP_pcap)
	End Sub


	''' <summary>
	''' Gives the key columns in the same order as the parameters in LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumProp_pcap", "NumTipoCap_pcap"}
	End Function


	''' <summary>
	''' Each property calls the factory again on every read, so each command receives its own
	''' Parameter object. The size argument is 0 for the integer types and 30 for the VarChar
	''' column.
	''' </summary>
	<ComVisible(False)>Public Class Parameters

		Public Shared ReadOnly Property NumProp_pcap As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProp_pcap", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumTipoCap_pcap As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumTipoCap_pcap", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CAP_pcap As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CAP_pcap", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
	End Class

	''' <summary>
	''' Exposes the same names as ColumnNames through instance properties on a COM class, since
	''' ColumnNames itself is marked ComVisible(False).
	''' </summary>
	<ComClass()>Public Class PropostaCAPColumnNames

		Public Readonly Property NumProp_pcap as String
			Get
				Return ColumnNames.NumProp_pcap
			End Get
		End Property

		Public Readonly Property NumTipoCap_pcap as String
			Get
				Return ColumnNames.NumTipoCap_pcap
			End Get
		End Property

		Public Readonly Property CAP_pcap as String
			Get
				Return ColumnNames.CAP_pcap
			End Get
		End Property


	End Class

	''' <summary>
	''' Compile-time column names that match the parameter names without the "@".
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames

		Public Const NumProp_pcap As String = "NumProp_pcap"
		Public Const NumTipoCap_pcap As String = "NumTipoCap_pcap"
		Public Const CAP_pcap As String = "CAP_pcap"

	End Class

	''' <summary>
	''' Positions the current row by zero-based index. Index 0 or a negative index leaves the
	''' first row. Index 2 rewinds and then moves twice, which gives the third row. An index of
	''' RowCount or more moves RowCount - 1 times from the first row, which goes to the last
	''' row.
	''' </summary>
	Public Sub [Item](ByVal Index as Integer)

		' When RowCount is 0, Index 0 also lands here. The loop then runs no times, and the cursor
		' is left where Rewind puts it.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()

		For i as Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub


       ''' <summary>
       ''' On first access, creates the proxy and registers it with the Query. Joins added through
       ''' the proxy then become part of the generated SQL.
       ''' </summary>
       Public ReadOnly Property Joins As JoinsProxy
           Get
               If _joins Is Nothing Then
                   _joins = new JoinsProxy()
                   MyBase.Query.SetJoins(_joins)
               End If

               Return _joins
           End Get
       End Property

       ''' <summary>
       ''' Creates the COM column-name object once and returns the same instance on later calls.
       ''' </summary>
       Public Function ColumnNamesCOM() As PropostaCAPColumnNames
           If all Is Nothing Then
               all = new PropostaCAPColumnNames()
           End If
           Return all
       End Function


       ''' <summary>
       ''' Wraps one joined table's JoinParameter. Conditions on this table's columns are reused by
       ''' column name, so a column never gets a second condition.
       ''' </summary>
       <ComVisible(False)>Public Class JoinClause

           Public Sub New(ByVal JParameter As JoinParameter)
               Me._joinparameter = JParameter
           End Sub

           Public ReadOnly Property TearOff As TearOffJoinParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffJoinParameter(Me._joinparameter)
                   End If

                   Return _tearOff
               End Get
           End Property

           <ComVisible(False)>Public Class TearOffJoinParameter

               Public Sub New(ByVal clause As JoinParameter)
                   Me._clause = clause
               End Sub


               Public ReadOnly Property NumProp_pcap() As JoinCondition
                   Get
                       ' Returns the existing condition if one is stored under this column name.
                       ' Repeated reads then leave one condition in place.
                       If _clause.JoinConditions.ContainsKey("NumProp_pcap") Then
                           return _clause.JoinConditions("NumProp_pcap")
                       End If

                       ' Builds an equality condition tagged with the PropostaCAP table.
                       Dim joinCond As JoinCondition = New JoinCondition("NumProp_pcap", Parameters.NumProp_pcap, "", WhereParameter.Operand.Equal, False, nothing, "PropostaCAP")
                       Me._clause.AddJoinCondition(joinCond)
                       Return joinCond
                   End Get
               End Property

               Public ReadOnly Property NumTipoCap_pcap() As JoinCondition
                   Get
                       If _clause.JoinConditions.ContainsKey("NumTipoCap_pcap") Then
                           return _clause.JoinConditions("NumTipoCap_pcap")
                       End If

                       Dim joinCond As JoinCondition = New JoinCondition("NumTipoCap_pcap", Parameters.NumTipoCap_pcap, "", WhereParameter.Operand.Equal, False, nothing, "PropostaCAP")
                       Me._clause.AddJoinCondition(joinCond)
                       Return joinCond
                   End Get
               End Property

               Public ReadOnly Property CAP_pcap() As JoinCondition
                   Get
                       If _clause.JoinConditions.ContainsKey("CAP_pcap") Then
                           return _clause.JoinConditions("CAP_pcap")
                       End If

                       Dim joinCond As JoinCondition = New JoinCondition("CAP_pcap", Parameters.CAP_pcap, "", WhereParameter.Operand.Equal, False, nothing, "PropostaCAP")
                       Me._clause.AddJoinCondition(joinCond)
                       Return joinCond
                   End Get
               End Property

               Private _clause as JoinParameter
           End Class

       ''' <summary>
       ''' Adds a column from the joined table to the result set.
       ''' </summary>
       Public Sub AddResultColumn(ByVal ColumnName As String)
       _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub

       Public Sub ClearResultColumn()
       _joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Clears the condition dictionary and the three cached conditions together, so the next
       ''' read builds new conditions.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           _joinparameter.JoinConditions.Clear()
           _NumProp_pcap_J = Nothing
           _NumTipoCap_pcap_J = Nothing
           _CAP_pcap_J = Nothing
       End Sub


           ''' <summary>
           ''' Joins the given parameter's column to this joined table and returns the condition
           ''' stored under that column name. The Operand applies only when a new condition is
           ''' created.
           ''' </summary>
           Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ColumnParameter as Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

               Dim ColumnName As String

               ' With no source clause the bare column name is used. Otherwise the name is
               ' qualified by the other join's alias; for example, alias P2 with @CAP_pcap gives
               ' "[P2].[CAP_pcap]".
               If FromJoinClause Is Nothing
                   ColumnName = ColumnParameter.Name.Replace("@", "")
               Else
                   ColumnName = "["+FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
               End If

               Dim join As JoinCondition

               ' The key is the full, possibly qualified, name, so the same column taken from two
               ' different aliases yields two separate conditions.
               If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                   join = _joinparameter.JoinConditions(ColumnName)
               Else
                   join = New JoinCondition(ColumnName, ColumnParameter,"",Operand, False, Nothing, Nothing)
                   _joinparameter.AddJoinCondition(join)
               End If

               Return join

           End Function


           ''' <summary>
           ''' Caches the condition on this JoinClause instance. The proxy indexer builds a new
           ''' JoinClause on each lookup, so the cache lasts only while the caller holds that
           ''' instance; the TearOff dictionary check still prevents duplicates.
           ''' </summary>
           Public ReadOnly Property NumProp_pcap() As JoinCondition 
               Get
                   If _NumProp_pcap_J Is Nothing Then
                       _NumProp_pcap_J = TearOff.NumProp_pcap
                   End If
                   Return _NumProp_pcap_J
               End Get
           End Property

           Public ReadOnly Property NumTipoCap_pcap() As JoinCondition 
               Get
                   If _NumTipoCap_pcap_J Is Nothing Then
                       _NumTipoCap_pcap_J = TearOff.NumTipoCap_pcap
                   End If
                   Return _NumTipoCap_pcap_J
               End Get
           End Property

           Public ReadOnly Property CAP_pcap() As JoinCondition 
               Get
                   If _CAP_pcap_J Is Nothing Then
                       _CAP_pcap_J = TearOff.CAP_pcap
                   End If
                   Return _CAP_pcap_J
               End Get
           End Property

           Private _NumProp_pcap_J As JoinCondition = Nothing
           Private _NumTipoCap_pcap_J As JoinCondition = Nothing
           Private _CAP_pcap_J As JoinCondition = Nothing

           Private _joinparameter As JoinParameter
           Private _tearOff As TearOffJoinParameter
       End Class

       <ComVisible(False)>Public Class JoinsProxy
           Inherits ListJoinsParameter

           Public Sub New()
           End Sub

           ''' <summary>
           ''' Returns a new wrapper around the stored JoinParameter when the alias exists, and
           ''' Nothing otherwise.
           ''' </summary>
           Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
               Get
                   If Contains(JoinedAlias)
                       Return new JoinClause(MyBase.[Item](JoinedAlias))
                   End If

                   Return Nothing

               End Get
           End Property
       End Class

	Private _joins As JoinsProxy = Nothing
	Private all As PropostaCAPColumnNames = Nothing

       #Region "Métodos Clarion DLL"
       Private Sub ValidaDados(ByVal objPropostaCAPInfo As PropostaCAPInfo)
		Try
			Call ValidaDadosNotNull(objPropostaCAPInfo)
		Catch ex As Exception
			Throw
		End Try
    End Sub

	Private Sub ValidaDELETE(NumProp_pcap As Integer, NumTipoCap_pcap As Short)
           
	End Sub

	''' <summary>
	''' Collects the names of missing required fields into a comma-terminated list. Only CAP_pcap is
	''' checked, so a missing value gives "CAP_pcap," as the list in the exception.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPropostaCAPInfo As PropostaCAPInfo)
		Dim CamposVariavel As String = ""

		Try
			If objPropostaCAPInfo.CAP_pcap Is Nothing Then
				CamposVariavel &= "CAP_pcap,"
			End If

			If CamposVariavel <> "" Then
				Throw New ExceptionValoresInvalidos("", CamposVariavel)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub


	'''<summary>
       ''' Add PropostaCAPInfo The information still not in database.
       '''</summary>
       public Overloads Sub AddNew(ByVal objPropostaCAPInfo as PropostaCAPInfo)
		Try
			Call ValidaDados(objPropostaCAPInfo)

			'Check duplicidade
			If Me.RowCount <> 0
				' With rows loaded, the cursor moves to any row with the same key. If none is
				' found the view is at EOF and a row is added; otherwise the found row is
				' overwritten below.
				Call MyBase.FindByPrimaryKey(objPropostaCAPInfo)
				If Me.DefaultView.EOF() Then
					Call MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to match against, so a new row is always
				' added.
				Call MyBase.AddNew()
			End If

			' The values go into whichever row is current at this point: the new row, or the
			' existing row found by key.
			Me.NumProp_pcap = objPropostaCAPInfo.NumProp_pcap
			Me.NumTipoCap_pcap = objPropostaCAPInfo.NumTipoCap_pcap
			Me.CAP_pcap = objPropostaCAPInfo.CAP_pcap

		Catch ex As Exception
			Throw
		End Try
	End Sub

	'''<summary>
       ''' Insert Update PropostaCAPInfo The information already in database.
       '''</summary>
       public Sub Insert(ByVal objPropostaCAPInfo as PropostaCAPInfo)
		Try
			Call ValidaDados(objPropostaCAPInfo)
			' Validation runs first, so an info without CAP_pcap never reaches the base Insert.
			Call MyBase.Insert(objPropostaCAPInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'''<summary>
       ''' Alter PropostaCAPInfo The information already in database.
       '''</summary>
       public Sub Alter(ByVal objPropostaCAPInfo as PropostaCAPInfo)
		Try
			Call ValidaDados(objPropostaCAPInfo)
			Call MyBase.Alter(objPropostaCAPInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'''<summary>
	''' Delete PropostaCAPInfo The information in database.
	'''</summary>
	Public Sub Delete(ByVal NumProp_pcap As Integer, ByVal NumTipoCap_pcap As Short)
		Try
			Call ValidaDELETE(NumProp_pcap, NumTipoCap_pcap)
			' Only the key fields are filled in. The other overload needs nothing more to delete.
			Dim objPropostaCAPInfo As PropostaCAPInfo = New PropostaCAPInfo()
			objPropostaCAPInfo.NumProp_pcap = NumProp_pcap
			objPropostaCAPInfo.NumTipoCap_pcap = NumTipoCap_pcap
			Delete(objPropostaCAPInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'''<summary>
	''' Delete PropostaCAPInfo The information in database.
	'''</summary>
	Public Sub Delete(ByVal objPropostaCAPInfo As PropostaCAPInfo)
		Dim DAL_PropostaCAP As PropostaCAP = New PropostaCAP()
		Try
			Call ValidaDELETE(objPropostaCAPInfo.NumProp_pcap, objPropostaCAPInfo.NumTipoCap_pcap)
			' After the base delete, the matching row is also removed from the rows loaded in
			' memory, if it is present there.
			MyBase.Delete(objPropostaCAPInfo)
			'Check duplicidade
			If Me.RowCount <> 0
				' Saves the cursor and filter before the key search moves the cursor. They are
				' restored at the end.
				Call MyBase.ArmazenarPosicaoEFiltro

				Dim objPropostaCAPInfo_Check As PropostaCAPInfo = New PropostaCAPInfo()
				objPropostaCAPInfo_Check.NumProp_pcap = objPropostaCAPInfo.NumProp_pcap
				objPropostaCAPInfo_Check.NumTipoCap_pcap = objPropostaCAPInfo.NumTipoCap_pcap

				Call MyBase.FindByPrimaryKey(objPropostaCAPInfo_Check)
				If Not Me.DefaultView.EOF() Then
					Call Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepts the removal for the current row only, so the cached rowset no longer
					' shows the deleted row.
					Call Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs only on the success path. If the find or the delete throws, the exception
				' propagates without restoring the position or filter.
				Call MyBase.RestaurarPosicaoFiltro
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

       '''<summary>
       ''' Get PropostaCAPInfo fo the current row.
       '''</summary>
       Public Function GetInfoData() As PropostaCAPInfo
		Dim objPropostaCAPInfo as PropostaCAPInfo = New PropostaCAPInfo()
		' Fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise the returned info keeps its default values (0, 0,
		' Nothing).
		If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then
			objPropostaCAPInfo.NumProp_pcap = Me.NumProp_pcap
			objPropostaCAPInfo.NumTipoCap_pcap = Me.NumTipoCap_pcap
			objPropostaCAPInfo.CAP_pcap = Me.CAP_pcap
		End If
           Return objPropostaCAPInfo
       End Function
	#End Region

#Region "Properties "

	Public Overridable Property NumProp_pcap As Integer
		Get
			' Reads the current row through the Field slot for this column. The column name is
			' passed as well so that GetField can locate the column.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProp_pcap, "NumProp_pcap"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProp_pcap, "NumProp_pcap"), value)
		End Set
	End Property

	Public Overridable Property NumTipoCap_pcap As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumTipoCap_pcap, "NumTipoCap_pcap"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumTipoCap_pcap, "NumTipoCap_pcap"), value)
		End Set
	End Property

	Public Overridable Property CAP_pcap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP_pcap, "CAP_pcap"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CAP_pcap, "CAP_pcap"), value)
		End Set
	End Property


	''' <summary>
	''' Maps a database null to an empty string when reading. On writing, an empty string sets null,
	''' and any other text is converted and stored through the typed property.
	''' </summary>
	Public Overridable Property s_NumProp_pcap As String
		Get
			If Me.IsColumnNull("NumProp_pcap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProp_pcap, "NumProp_pcap"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumProp_pcap")
			Else
				' Goes through NumProp_pcap, so string writes and typed writes reach the field by
				' the same path.
				Me.NumProp_pcap = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumTipoCap_pcap As String
		Get
			If Me.IsColumnNull("NumTipoCap_pcap") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumTipoCap_pcap, "NumTipoCap_pcap"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumTipoCap_pcap")
			Else
				' The text is converted to a Short before it is stored. The column is SmallInt.
				Me.NumTipoCap_pcap = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAP_pcap As String
		Get
			If Me.IsColumnNull("CAP_pcap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_pcap, "CAP_pcap"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CAP_pcap")
			Else
				' An empty string never reaches this line, because it is stored as null instead.
				Me.CAP_pcap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region	

#Region "MyFields Class"
	''' <summary>
	''' Holds one Field slot per column. The values are supplied through GetField.
	''' </summary>
	Private Class MyFields

		Public Property NumProp_pcap As Field
		Public Property NumTipoCap_pcap As Field
		Public Property CAP_pcap As Field

	End Class
#End Region	
End Class
