' Maps the ArquivoCategoriaGrupos table onto an ADO-style entity built on SqlClientEntity. Num_acg
' is both its primary key and its identity column, and Nome_acg is its text column. Filters,
' aggregates and joins come from lazily created clause objects whose properties register
' parameters on the entity's shared Query, and the Parameters class supplies the typed parameters
' they all use. Loads run SQL against QuerySource, the row properties read and write the current
' row, and the base class asks for the insert, update and delete commands. The Info-based AddNew,
' Insert, Alter and Delete validate first and then hand off to the base class.
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized



Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Abstract base for the ArquivoCategoriaGrupos entity. The constructor sets QuerySource, and every
''' SQL text built here names the table through it.
''' </summary>
Public MustInherit Class _ArquivoCategoriaGrupos
	Inherits SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created once per clause and reused, so all reads share the same
				' back-reference to this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Each read builds a new WhereParameter and appends it to the query, so reading this
			''' property twice adds two conditions. The cached properties on WhereClause exist to
			''' prevent that.
			''' </summary>
			Public ReadOnly Property Num_acg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_acg, Parameters.Num_acg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_acg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_acg, Parameters.Nome_acg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Only the first read goes through the tear-off and registers a condition. Later reads
		''' return the same WhereParameter, so callers can set its value or operand on it.
		''' </summary>
		Public ReadOnly Property Num_acg() as WhereParameter 
			Get
				If _Num_acg_W Is Nothing Then
					_Num_acg_W = TearOff.Num_acg
				End If
				Return _Num_acg_W
			End Get
		End Property

		Public ReadOnly Property Nome_acg() as WhereParameter 
			Get
				If _Nome_acg_W Is Nothing Then
					_Nome_acg_W = TearOff.Nome_acg
				End If
				Return _Nome_acg_W
			End Get
		End Property

		Private _Num_acg_W As WhereParameter = Nothing
		Private _Nome_acg_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both cached conditions and flushes the query's where list together. Afterwards
		''' the next read of a column property registers a fresh condition, and the two never refer
		''' to stale parameters.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_acg_W = Nothing
			_Nome_acg_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use and bound to this entity's Query.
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
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter


			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			''' <summary>
			''' Unlike the where tear-off, no QuerySource is passed. Each read still appends a new
			''' aggregate, so use the cached AggregateClause properties to add a column once.
			''' </summary>
			Public ReadOnly Property Num_acg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_acg, Parameters.Num_acg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_acg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_acg, Parameters.Nome_acg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_acg() as AggregateParameter 
			Get
				If _Num_acg_W Is Nothing Then
					_Num_acg_W = TearOff.Num_acg
				End If
				Return _Num_acg_W
			End Get
		End Property

		Public ReadOnly Property Nome_acg() as AggregateParameter 
			Get
				If _Nome_acg_W Is Nothing Then
					_Nome_acg_W = TearOff.Nome_acg
				End If
				Return _Nome_acg_W
			End Get
		End Property

		Private _Num_acg_W As AggregateParameter = Nothing
		Private _Nome_acg_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes them from the query, so a later read starts a
		''' new aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_acg_W = Nothing
		_Nome_acg_W = Nothing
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

#Region "JoinClause and JoinParameter"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get 
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
					Public ReadOnly Property Num_acg() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							' Conditions are keyed by column name in JoinConditions, so a repeated
							' read returns the existing condition instead of adding a duplicate.
							If Not _clause.JoinConditions.ContainsKey("Num_acg") Then										
								where = New JoinCondition("Num_acg", Parameters.Num_acg, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoCategoriaGrupos")
								Me._clause.AddJoinCondition(where)
							Else
								where = _clause.JoinConditions("Num_acg")
							End If
					
							Return where
						End Get
					End Property

					Public ReadOnly Property Nome_acg() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not _clause.JoinConditions.ContainsKey("Nome_acg") Then										
								where = New JoinCondition("Nome_acg", Parameters.Nome_acg, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoCategoriaGrupos")
								Me._clause.AddJoinCondition(where)
							Else
								where = _clause.JoinConditions("Nome_acg")
							End If
					
							Return where
						End Get
					End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Caching here only spans the life of this JoinClause. The JoinsProxy indexer creates a
		''' new JoinClause on every lookup, so across lookups the dictionary check in the tear-off
		''' is what prevents duplicates.
		''' </summary>
		Public ReadOnly Property Num_acg() as JoinCondition 
			Get
				If _Num_acg_J Is Nothing Then
					_Num_acg_J = TearOff.Num_acg
				End If
				Return _Num_acg_J
			End Get
		End Property

		Public ReadOnly Property Nome_acg() as JoinCondition 
			Get
				If _Nome_acg_J Is Nothing Then
					_Nome_acg_J = TearOff.Nome_acg
				End If
				Return _Nome_acg_J
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
			
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and both caches together. Clearing only the dictionary would let
		''' the cached properties return conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_acg_J = Nothing
			Me._Nome_acg_J = Nothing
		End Sub

		Private _Num_acg_J As JoinCondition = Nothing
		Private _Nome_acg_J As JoinCondition = Nothing

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinCondition As JoinCondition
			Dim fromColumnString As String 
			
			if FromJoinClause Is Nothing Then
				fromColumnString = ColumnParameter.Name.Replace("@", "")
			Else
				fromColumnString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' An existing key returns the stored condition unchanged, so the Operand passed in
			' this call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(fromColumnString) Then
				JoinCondition = Me._joinparameter.JoinConditions(fromColumnString)
				Return JoinCondition
			End If
			
			JoinCondition = new JoinCondition(fromColumnString, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(JoinCondition)
			
			Return JoinCondition
		End Function
	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Moves the cursor to a zero-based row. Index 0 or below stays on the first row. Index 2
	''' rewinds and then calls MoveNext twice, landing on the third row. Index RowCount or above
	''' steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)

		' For the out-of-range case the loop runs RowCount-1 times. With RowCount 5 and Index 7
		' that is four MoveNext calls, landing on the fifth row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For x As Int32 = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For x As Int32 = 0 To (Index - 1)
					Me.MoveNext()
				Next
			End If
		End If
		
	End Sub

	''' <summary>
	''' The proxy is created and registered with Query.SetJoins only once, so later reads return the
	''' same list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If
			
			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
	
#End Region

	Private fields As MyFields = New MyFields

	Public Sub New()
		QuerySource = "ArquivoCategoriaGrupos"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row and column with no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' The parameter declarations from CriaDeclaracaoParametros come first. sqlAux is still empty
	''' when the header is built, so the key predicate comes only from the GetWherePrimaryKey text
	''' appended at the final concatenation.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_acg As Int32) As Boolean

		Dim parms As ListDictionary = New ListDictionary()

		Dim sqlAux As String = ""
	
			parms.Add(Parameters.Num_acg, Num_acg)

		Dim sqlHeader As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		sqlHeader &= "SELECT * FROM [" & QuerySource & "] WHERE " & sqlAux

		sqlAux = GetWherePrimaryKey()
		return MyBase.LoadFromSql(sqlHeader & sqlAux, parms, CommandTypeEnum.adCmdText)

	End Function

	Private dg As ArquivoCategoriaGruposColumnNames = Nothing

	''' <summary>
	''' Lazily creates a single COM-visible column-name object and returns it on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ArquivoCategoriaGruposColumnNames 
		
		If (dg Is Nothing) Then
			dg = new ArquivoCategoriaGruposColumnNames()
		End If
		
		Return dg
	End Function

	#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
	
		''' <summary>
		''' Each read calls the factory again rather than returning a stored parameter. Nome_acg is
		''' declared as VarChar with size 100.
		''' </summary>
		Public Shared ReadOnly Property Num_acg As Parameter
			Get
				

				Return UAUADODBUtil.CriaADODBAParameter("@Num_acg", SqlDbType.Int, 0)

			End Get
		End Property

		Public Shared ReadOnly Property Nome_acg As Parameter
			Get
				

				Return UAUADODBUtil.CriaADODBAParameter("@Nome_acg", SqlDbType.VarChar, 100)

			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Num_acg As String = "Num_acg"
		Public Const Nome_acg As String = "Nome_acg"

	End Class
	#End Region	

	#Region "ColumnNamesCOM"
	<ComClass()> Public Class ArquivoCategoriaGruposColumnNames
	
		Public ReadOnly Property Num_acg As String
			Get
				Return "Num_acg"
			End Get
		End Property

		Public ReadOnly Property Nome_acg As String
			Get
				Return "Nome_acg"
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Typed accessor for the current row. It goes through base GetField with this column's
	''' MyFields slot and column name.
	''' </summary>
	Public Overridable Property Num_acg As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_acg, ColumnNames.Num_acg))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_acg, ColumnNames.Num_acg), Value)
	  End Set
	End Property

	Public Overridable Property Nome_acg As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Nome_acg, ColumnNames.Nome_acg))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Nome_acg, ColumnNames.Nome_acg), Value)
	  End Set
	End Property


	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
	''' writes null rather than a value.
	''' </summary>
	Public Overridable Property s_Num_acg As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_acg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_acg, ColumnNames.Num_acg))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_acg)
			Else
				Me.Num_acg = MyBase.SetIntegerAsString(value)
			End If
	  End Set
	End Property

	Public Overridable Property s_Nome_acg As String
		Get
			If Me.IsColumnNull(ColumnNames.Nome_acg) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_acg, ColumnNames.Nome_acg))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Nome_acg)
			Else
				Me.Nome_acg = MyBase.SetStringAsString(value)
			End If
	  End Set
	End Property

	''' <summary>
	''' Builds "INSERT INTO [table] ([Nome_acg]) VALUES (?) SELECT ? = SCOPE_IDENTITY()". The key is
	''' left out of the column list and bound as an output parameter, so the identity generated by
	''' the insert comes back through it.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim strCmp As StringBuilder = New StringBuilder
		Dim strValues As StringBuilder = New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		' Every parameter except the key contributes one bracketed column and one "?" placeholder.
		' The trailing commas are cut off by the ToString calls below.
		For Each p As Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_acg.Name Then
			
				strCmp.Append("[")
				strCmp.Append(p.Name.Replace("@", ""))
				strCmp.Append("],")
				strValues.Append("?,")
			End If
		Next

		Dim autoKey As Parameter = new Parameter()
		
		cmd.Parameters(Parameters.Num_acg.Name).Direction = ParameterDirectionEnum.adParamOutput
				
		Dim sql As String = "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  "
		cmd.CommandText = String.Format(sql, QuerySource, strCmp.ToString(0, strCmp.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The update text comes from the base class, built from the same parameter list the insert
		' uses.
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim strCmp As StringBuilder = New StringBuilder	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
			' Only the key parameter is bound, so deletion matches on Num_acg alone.
			cmd.Parameters.Append(Parameters.Num_acg)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)			
		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order matters because the placeholders are positional. Nome_acg must fill the VALUES "?"
	''' and Num_acg the SCOPE_IDENTITY "?" in the insert text.
	''' </summary>
	Private Sub CreateParameters(Byval cmd As Command)
	
		cmd.Parameters.Append(Parameters.Nome_acg)
		cmd.Parameters.Append(Parameters.Num_acg)

	End Sub
	
	''' <summary>
	''' Num_acg is both key and identity, which matches the insert leaving it out and reading it
	''' back.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"Num_acg"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
	
		Return "Num_acg"
	End Function

	Private Class MyFields

		Public Property Num_acg As Field
		Public Property Nome_acg As Field

	End Class
#Region "Query"
		#Region "Joins"
		<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class JoinsProxy
				Inherits ListJoinsParameter
				
				Public Sub New()
				End Sub
			
			
			#Region "Indexer"				
			''' <summary>
			''' Returns Nothing for an unknown alias. A known alias gets a new JoinClause wrapping
			''' the stored JoinParameter on every call.
			''' </summary>
			Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						Return new JoinClause(MyBase.Item(JoinedAlias))
				    End If
					
					Return Nothing
				End Get
			End Property
			#End Region	

		End Class
		#End Region	
#End Region	
	#Region "Validações"
	''' <summary>
	''' Only the not-null check runs. Its exception is rethrown unchanged, keeping the original
	''' stack.
	''' </summary>
	Private Sub ValidaDados(Byval objArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo)
	
		Try
		
			ValidaDadosNotNull(objArquivoCategoriaGruposInfo)
			
		Catch ex as Exception
			Throw
		End Try
		
	End Sub
	
	Private Sub ValidaDELETE(Byval Num_acg as Int32)
		
	End Sub
	
	''' <summary>
	''' Missing fields are collected as a comma-terminated list, for example "Nome_acg,", and passed
	''' to ExceptionValoresInvalidos. Num_acg is an Int32 and cannot be Nothing, so it is not
	''' checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(Byval objArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo)
	
		Dim sNaoEncontrados as String = ""
	
		Try
		
			If objArquivoCategoriaGruposInfo.Nome_acg Is Nothing Then
			sNaoEncontrados &= "Nome_acg,"
			End If		
			
			
			If sNaoEncontrados <> "" Then
			
				Throw New ExceptionValoresInvalidos("", sNaoEncontrados)
				
			End If
			
		Catch ex as Exception
			Throw
		End Try
		
	End Sub
	#End Region	
	#Region "AddNew"
	''' <summary>
	''' If rows are loaded and one already has this key, that row is reused and overwritten.
	''' Otherwise a new row is added. In both cases only Nome_acg is copied, and Num_acg is left to
	''' the identity column.
	''' </summary>
	Public Overloads Sub AddNew(Byval objArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo)
		Try
		
			ValidaDados(objArquivoCategoriaGruposInfo)


			If Me.RowCount <> 0 Then
			
				Me.FindByPrimaryKey(objArquivoCategoriaGruposInfo)
				
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If	
			Else
				MyBase.AddNew()
			End If				
			
			Me.Nome_acg = objArquivoCategoriaGruposInfo.Nome_acg

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region
	#Region "Insert"
	''' <summary>
	''' After validation the base insert runs. The returned value is whatever Num_acg the info
	''' object holds once MyBase.Insert returns.
	''' </summary>
	Public Function Insert(Byval objArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo) as Int32
	
		Try
		
			ValidaDados(objArquivoCategoriaGruposInfo)
			
			MyBase.Insert(objArquivoCategoriaGruposInfo)
			
			Return objArquivoCategoriaGruposInfo.Num_acg
		Catch ex As Exception
				Throw
		End Try
	End Function
	#End Region
	#Region "Alter"
	''' <summary>
	''' Validation applies the same Nome_acg not-null rule as Insert before the base update runs.
	''' </summary>
	Public Overloads Sub Alter(Byval objArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo)
	
		Try
		
			ValidaDados(objArquivoCategoriaGruposInfo)
			
			MyBase.Alter(objArquivoCategoriaGruposInfo)
			
		Catch ex As Exception
				Throw
		End Try		
	End Sub
	#End Region
	#Region "Delete"
	''' <summary>
	''' Wraps the key in an info object with only Num_acg set and delegates to the Info overload.
	''' </summary>
	Public Overloads Sub Delete(Byval Num_acg as Int32)
		Try
			
			ValidaDELETE(Num_acg)
			
			Dim auxArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo = New ArquivoCategoriaGruposInfo
			
			auxArquivoCategoriaGruposInfo.Num_acg = Num_acg
			
			Delete(auxArquivoCategoriaGruposInfo)
		Catch ex As Exception
				Throw
		End Try		
	End Sub
	''' <summary>
	''' The base delete runs first. If rows are loaded, the matching local row is then removed and
	''' accepted, so the in-memory view no longer shows it.
	''' </summary>
	Public Overloads Sub Delete(Byval objArquivoCategoriaGruposInfo as ArquivoCategoriaGruposInfo)
	
		Dim acg as New ArquivoCategoriaGrupos
		Try
		
			ValidaDELETE(objArquivoCategoriaGruposInfo.Num_acg)
			
			MyBase.Delete(objArquivoCategoriaGruposInfo)
			
			If Me.RowCount <> 0 Then
			
				' The cursor position and filter are saved before FindByPrimaryKey moves the
				' cursor, then restored afterwards, so callers keep their place in the loaded
				' rows.
				Me.ArmazenarPosicaoEFiltro()
			
				Dim auxArquivoCategoriaGruposInfo as New ArquivoCategoriaGruposInfo
			
				auxArquivoCategoriaGruposInfo.Num_acg = objArquivoCategoriaGruposInfo.Num_acg

				Me.FindByPrimaryKey(auxArquivoCategoriaGruposInfo)
			
				If Not me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				Me.RestaurarPosicaoFiltro()
               End If
			
		Catch ex As Exception
				Throw
		End Try
		
	End Sub
	#End Region
	#Region "GetInfoData"
	''' <summary>
	''' With no current row, where EOF or BOF is set, an info object with default field values
	''' is returned.
	''' </summary>
	Public Function GetInfoData() As ArquivoCategoriaGruposInfo

		Dim objArquivoCategoriaGruposInfo as New ArquivoCategoriaGruposInfo

		' Both fields are copied from the current row only when the cursor sits on a real row.
		If Not me.DefaultView.EOF AndAlso Not me.DefaultView.BOF Then
			objArquivoCategoriaGruposInfo.Num_acg = Me.Num_acg
			objArquivoCategoriaGruposInfo.Nome_acg = Me.Nome_acg
			
		End If

		Return objArquivoCategoriaGruposInfo 
	End Function
	#End Region
End Class
