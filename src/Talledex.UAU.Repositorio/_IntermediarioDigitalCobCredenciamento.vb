' Maps the IntermediarioDigitalCobCredenciamento table onto an ADO-backed entity with one identity
' key, Id_idcc, and three further columns, and offers typed and string accessors for the current
' row. Reads go through LoadAll or LoadByPrimaryKey. The insert, update and delete commands are
' built here from one shared parameter list and handed to the SqlClientEntity base. Where,
' Aggregate and Joins expose lazily created builders whose properties register parameters or join
' conditions on the entity's Query, so reading one of those properties adds it to the next query.
' The Info-based AddNew, Insert, Alter and Delete overloads run validation first, and AddNew and
' Delete also keep the loaded rows in step with the change.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized

Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Must be inherited; all table access here depends on QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _IntermediarioDigitalCobCredenciamento
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name in every SELECT, INSERT and DELETE text built below, and
		' the table key used when where parameters are registered.
		Me.QuerySource = "IntermediarioDigitalCobCredenciamento"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with no parameters and returns the Boolean result of the base
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose identity equals pId_idcc. The parameter declaration prefix comes first,
	''' then the SELECT. clausulaWhere is still empty when the SELECT text is assembled, so the
	''' primary-key condition from GetWherePrimaryKey is joined on only in the final LoadFromSql
	''' call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal pId_idcc As Long) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim clausulaWhere As String = ""
		parametros.Add(Parameters.Id_idcc, pId_idcc)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & clausulaWhere
		clausulaWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & clausulaWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As IntermediarioDigitalCobCredenciamentoColumnNames
		' A Static local in an instance method keeps one column-names object per entity instance;
		' it is created on the first call and reused afterwards.
		Static instance As IntermediarioDigitalCobCredenciamentoColumnNames
		If instance Is Nothing Then
			instance = New IntermediarioDigitalCobCredenciamentoColumnNames()
		End If
		Return instance
	End Function

#Region "Properties"
	''' <summary>
	''' Typed accessors read and write the current row through the base; only the s_ variants below
	''' check for a null column before reading.
	''' </summary>
	Public Overridable Property Id_idcc() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Id_idcc, "Id_idcc"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Id_idcc, "Id_idcc"), Value)
		End Set
	End Property

	Public Overridable Property Id_idc() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Id_idc, "Id_idc"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Id_idc, "Id_idc"), Value)
		End Set
	End Property

	Public Overridable Property Chave_idcc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Chave_idcc, "Chave_idcc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Chave_idcc, "Chave_idcc"), Value)
		End Set
	End Property

	Public Overridable Property Valor_idcc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Valor_idcc, "Valor_idcc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Valor_idcc, "Valor_idcc"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' String form of the key: a null column reads as an empty string, and assigning an empty
	''' string sets the column null instead of parsing it. For example, s_Id_idcc = "" nulls the
	''' column, while s_Id_idcc = "42" goes through SetLongAsString and is then stored through
	''' Id_idcc.
	''' </summary>
	Public Overridable Property s_Id_idcc() As String
		Get
			If Me.IsColumnNull("Id_idcc") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_idcc, "Id_idcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Id_idcc")
			Else
				Me.Id_idcc = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Id_idc() As String
		Get
			If Me.IsColumnNull("Id_idc") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_idc, "Id_idc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Id_idc")
			Else
				Me.Id_idc = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same empty-string-to-null rule applies to the text columns, so an empty string can't be
	''' stored as a value through these setters; Chave_idcc and Valor_idcc assign without that
	''' check.
	''' </summary>
	Public Overridable Property s_Chave_idcc() As String
		Get
			If Me.IsColumnNull("Chave_idcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Chave_idcc, "Chave_idcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Chave_idcc")
			Else
				Me.Chave_idcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_idcc() As String
		Get
			If Me.IsColumnNull("Valor_idcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_idcc, "Valor_idcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Valor_idcc")
			Else
				Me.Valor_idcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Where builder bound to one entity. Each named property registers an equality WhereParameter
	''' on the entity's Query the first time it is read and returns that same object afterwards.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' TearOff is created once. Unlike the cached properties, it adds a fresh parameter on
		''' every read, which allows several conditions on one column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_idcc() As WhereParameter
				Get
					' Equality is the default operand, and callers change it on the returned
					' WhereParameter. Registration passes QuerySource so the condition is tied to
					' this table.
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Id_idcc, Parameters.Id_idcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Id_idc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Id_idc, Parameters.Id_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Chave_idcc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Chave_idcc, Parameters.Chave_idcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Valor_idcc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Valor_idcc, Parameters.Valor_idcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Id_idcc() As WhereParameter
			Get
				' Cached after the first read, so a second read returns the same parameter instead
				' of adding a duplicate condition.
				If _Id_idcc_W Is Nothing Then
					_Id_idcc_W = TearOff.Id_idcc
				End If
				Return _Id_idcc_W
			End Get
		End Property

		Public ReadOnly Property Id_idc() As WhereParameter
			Get
				If _Id_idc_W Is Nothing Then
					_Id_idc_W = TearOff.Id_idc
				End If
				Return _Id_idc_W
			End Get
		End Property

		Public ReadOnly Property Chave_idcc() As WhereParameter
			Get
				If _Chave_idcc_W Is Nothing Then
					_Chave_idcc_W = TearOff.Chave_idcc
				End If
				Return _Chave_idcc_W
			End Get
		End Property

		Public ReadOnly Property Valor_idcc() As WhereParameter
			Get
				If _Valor_idcc_W Is Nothing Then
					_Valor_idcc_W = TearOff.Valor_idcc
				End If
				Return _Valor_idcc_W
			End Get
		End Property

		Private _Id_idcc_W As WhereParameter = Nothing
		Private _Id_idc_W As WhereParameter = Nothing
		Private _Chave_idcc_W As WhereParameter = Nothing
		Private _Valor_idcc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches as well as the Query's where list. Without the cache reset, a later
		''' read would return a parameter that is no longer registered with the query, and it would
		''' not be added again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_idcc_W = Nothing
			_Id_idc_W = Nothing
			_Chave_idcc_W = Nothing
			_Valor_idcc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first access and kept for the entity's lifetime, so cached where parameters
	''' persist until WhereClauseReset.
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
	''' Mirrors WhereClause for aggregate parameters: the cached properties add one parameter per
	''' column, while TearOff adds a new one on each read.
	''' </summary>
	<ComVisible(False)> _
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
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_idcc() As AggregateParameter
				Get
					' Aggregate parameters are added to the Query without a table name, unlike
					' where parameters.
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Id_idcc, Parameters.Id_idcc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Id_idc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Id_idc, Parameters.Id_idc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Chave_idcc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Chave_idcc, Parameters.Chave_idcc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Valor_idcc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Valor_idcc, Parameters.Valor_idcc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Id_idcc() As AggregateParameter
			Get
				If _Id_idcc_W Is Nothing Then
					_Id_idcc_W = TearOff.Id_idcc
				End If
				Return _Id_idcc_W
			End Get
		End Property

		Public ReadOnly Property Id_idc() As AggregateParameter
			Get
				If _Id_idc_W Is Nothing Then
					_Id_idc_W = TearOff.Id_idc
				End If
				Return _Id_idc_W
			End Get
		End Property

		Public ReadOnly Property Chave_idcc() As AggregateParameter
			Get
				If _Chave_idcc_W Is Nothing Then
					_Chave_idcc_W = TearOff.Chave_idcc
				End If
				Return _Chave_idcc_W
			End Get
		End Property

		Public ReadOnly Property Valor_idcc() As AggregateParameter
			Get
				If _Valor_idcc_W Is Nothing Then
					_Valor_idcc_W = TearOff.Valor_idcc
				End If
				Return _Valor_idcc_W
			End Get
		End Property

		Private _Id_idcc_W As AggregateParameter = Nothing
		Private _Id_idc_W As AggregateParameter = Nothing
		Private _Chave_idcc_W As AggregateParameter = Nothing
		Private _Valor_idcc_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached parameters and flushes them from the Query, so the next aggregate
		''' starts with none attached.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_idcc_W = Nothing
			_Id_idc_W = Nothing
			_Chave_idcc_W = Nothing
			_Valor_idcc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created lazily and kept for the entity's lifetime, so cached aggregate parameters persist
	''' until AggregateClauseReset.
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
	''' Builds the INSERT from the shared parameter list and leaves out the identity column. With
	''' the parameters from CreateParameters, the text becomes INSERT INTO
	''' [IntermediarioDigitalCobCredenciamento] ([Id_idc],[Chave_idcc],[Valor_idcc]) VALUES (?,?,?)
	''' SELECT ? = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim columns As System.Text.StringBuilder = New StringBuilder()
		Dim values As System.Text.StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' The identity column is skipped because the server assigns it.
			If Not param.Name = Parameters.Id_idcc.Name Then
				columns.Append("[")
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")
				values.Append("?,")
			End If
		Next

		Dim p As New Parameter
		' CreateParameters appends Id_idcc last, so it binds to the last positional placeholder,
		' the one in the SELECT, and as an output parameter it receives the new identity.
		p = cmd.Parameters.Item(Parameters.Id_idcc.Name)
		p.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from both the column list and the
		' placeholder list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
										" SELECT {3} = SCOPE_IDENTITY()  ", _
										Me.QuerySource, _
										columns.ToString(0, columns.Length - 1), _
										values.ToString(0, values.Length - 1), _
										"?")

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' The update text comes from the base GetSQLUpdate and is built from the same four
		' parameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim colums As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key is bound. The text is the declaration prefix followed by DELETE with the
		' base primary-key condition.
		cmd.Parameters.Append(Parameters.Id_idcc)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + _
							" WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Order matters: the three data columns come first and Id_idcc last, which the insert relies
	''' on to match its positional placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Id_idc)
		cmd.Parameters.Append(Parameters.Chave_idcc)
		cmd.Parameters.Append(Parameters.Valor_idcc)
		cmd.Parameters.Append(Parameters.Id_idcc)

	End Sub

	''' <summary>
	''' The key and the identity are the same column, which is why inserts omit it and deletes bind
	''' only Id_idcc.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_idcc"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Id_idcc"
	End Function


	''' <summary>
	''' Positions the current row by index from the first row. An Index of zero or less stays on
	''' the first row. An Index at or beyond RowCount moves to the last row. For example, with 3
	''' rows, Index 2 lands on the third row and Index 5 ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)

		' From the first row this moves RowCount - 1 times; with RowCount 3 the loop runs for i =
		' 0 and 1, two moves. With RowCount 0 the range 0 To -2 is empty, so only Rewind runs.
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' Moves Index times from the first row; Index 2 runs the loop for i = 0 and 1.
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If

	End Sub

	''' <summary>
	''' The proxy is made once and passed to Query.SetJoins at that moment, so later reads share the
	''' same join list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Gives every write path the same checks; Throw rethrows with the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo)
		Try
			ValidaDadosNotNull(objIntermediarioDigitalCobCredenciamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal pId_idcc As Int64)

	End Sub

	Private Sub ValidaDadosNotNull(objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo)

		Dim msg As String = ""

		Try
			If (Not msg = "") Then
				Throw New ExceptionValoresInvalidos("", msg)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Upserts into the loaded rows. If rows are loaded and one matches the info's key, that row
	''' becomes current and is overwritten; otherwise a new row is added. Id_idcc itself is not
	''' copied from the info.
	''' </summary>
	Public Overloads Sub AddNew(objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo)


		Try
			ValidaDados(objIntermediarioDigitalCobCredenciamentoInfo)

			' RowCount = Nothing compares against zero, so the key search runs only when rows are
			' loaded.
			If Not Me.RowCount = Nothing Then
				Me.FindByPrimaryKey(objIntermediarioDigitalCobCredenciamentoInfo)
				' EOF after the search means no loaded row has that key, so a new row is added.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' A null column on the info becomes a null column on the row, not a default value.
			If objIntermediarioDigitalCobCredenciamentoInfo.IsColumnNull(objIntermediarioDigitalCobCredenciamentoInfo.ColumnNames().Id_idc) Then
				Me.SetColumnNull(objIntermediarioDigitalCobCredenciamentoInfo.ColumnNames().Id_idc)
			Else
				Me.Id_idc = objIntermediarioDigitalCobCredenciamentoInfo.Id_idc
			End If

			If objIntermediarioDigitalCobCredenciamentoInfo.IsColumnNull(objIntermediarioDigitalCobCredenciamentoInfo.ColumnNames().Chave_idcc) Then
				Me.SetColumnNull(objIntermediarioDigitalCobCredenciamentoInfo.ColumnNames().Chave_idcc)
			Else
				Me.Chave_idcc = objIntermediarioDigitalCobCredenciamentoInfo.Chave_idcc
			End If

			If objIntermediarioDigitalCobCredenciamentoInfo.IsColumnNull(objIntermediarioDigitalCobCredenciamentoInfo.ColumnNames().Valor_idcc) Then
				Me.SetColumnNull(objIntermediarioDigitalCobCredenciamentoInfo.ColumnNames().Valor_idcc)
			Else
				Me.Valor_idcc = objIntermediarioDigitalCobCredenciamentoInfo.Valor_idcc
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, lets the base insert the info, then returns the info's Id_idcc narrowed by CInt,
	''' which raises OverflowException for values above Int32.MaxValue.
	''' </summary>
	Public Overloads Function Insert(objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo) As Int32

		Try
			ValidaDados(objIntermediarioDigitalCobCredenciamentoInfo)
			MyBase.Insert(objIntermediarioDigitalCobCredenciamentoInfo)
			Return CInt(objIntermediarioDigitalCobCredenciamentoInfo.Id_idcc)
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates, then passes the info to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo)

		Try
			ValidaDados(objIntermediarioDigitalCobCredenciamentoInfo)
			MyBase.Alter(objIntermediarioDigitalCobCredenciamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps a bare key in a new info so both delete paths share one implementation.
	''' </summary>
	Public Overloads Sub Delete(pId_idcc As Int64)

		Try
			ValidaDELETE(pId_idcc)
			Dim objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo = New IntermediarioDigitalCobCredenciamentoInfo()

			objIntermediarioDigitalCobCredenciamentoInfo.Id_idcc = pId_idcc

			Me.Delete(objIntermediarioDigitalCobCredenciamentoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it also removes the matching row
	''' locally so the loaded set matches the table.
	''' </summary>
	Public Overloads Sub Delete(objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo)
		Dim objIntermediarioDigitalCobCredenciamentoRepository As IntermediarioDigitalCobCredenciamento = New IntermediarioDigitalCobCredenciamento()

		Try

			ValidaDELETE(objIntermediarioDigitalCobCredenciamentoInfo.Id_idcc)
			MyBase.Delete(objIntermediarioDigitalCobCredenciamentoInfo)

			If Not Me.RowCount = Nothing Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so the caller's current row and filter survive the search.
				Me.ArmazenarPosicaoEFiltro()
				Dim objIntermediarioDigitalCobCredenciamentoInfoChave As IntermediarioDigitalCobCredenciamentoInfo = New IntermediarioDigitalCobCredenciamentoInfo()

				' Only the key is copied into the search info, so the search uses the key alone.
				objIntermediarioDigitalCobCredenciamentoInfoChave.Id_idcc = objIntermediarioDigitalCobCredenciamentoInfo.Id_idcc

				Me.FindByPrimaryKey(objIntermediarioDigitalCobCredenciamentoInfoChave)

				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepts the local removal on the current row right away, because the
					' database delete has already run through the base.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As IntermediarioDigitalCobCredenciamentoInfo

		'declaraçäo da variável de retorno e instanciaçao

		Dim objIntermediarioDigitalCobCredenciamentoInfo As IntermediarioDigitalCobCredenciamentoInfo = New IntermediarioDigitalCobCredenciamentoInfo()

		' This is false when EOF or BOF is set, which is the case when there is no current
		' row. In that case the info object is returned with nothing filled.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			'carrega objeto com os valores do campo
			objIntermediarioDigitalCobCredenciamentoInfo.Id_idcc = Me.Id_idcc

			' Nullable columns are copied only when not null, whereas Id_idcc above is copied with
			' no check.
			If Not Me.IsColumnNull(ColumnNames.Id_idc) Then
				objIntermediarioDigitalCobCredenciamentoInfo.Id_idc = Me.Id_idc

			End If

			If Not Me.IsColumnNull(ColumnNames.Chave_idcc) Then
				objIntermediarioDigitalCobCredenciamentoInfo.Chave_idcc = Me.Chave_idcc

			End If

			If Not Me.IsColumnNull(ColumnNames.Valor_idcc) Then
				objIntermediarioDigitalCobCredenciamentoInfo.Valor_idcc = Me.Valor_idcc

			End If

		End If

		Return objIntermediarioDigitalCobCredenciamentoInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property runs the factory call on every access. Each name is the column with an @
	''' prefix, which the insert and join code strip with Replace.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Id_idcc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_idcc", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Id_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_idc", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Chave_idcc() As Parameter
			Get
				' Sizes: BigInt for both ids, VarChar of 100 for Chave_idcc, and Text with
				' Integer.MaxValue for Valor_idcc.
				Return UAUADODBUtil.CriaADODBAParameter("@Chave_idcc", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_idcc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_idcc", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' COM-exposed column names, returned by ColumnNamesCOM; ColumnNames below holds the same
	''' strings as constants.
	''' </summary>
	<ComClass()> _
	Public Class IntermediarioDigitalCobCredenciamentoColumnNames

		Public ReadOnly Property Id_idcc() As String
			Get
				Return "Id_idcc"
			End Get
		End Property

		Public ReadOnly Property Id_idc() As String
			Get
				Return "Id_idc"
			End Get
		End Property

		Public ReadOnly Property Chave_idcc() As String
			Get
				Return "Chave_idcc"
			End Get
		End Property

		Public ReadOnly Property Valor_idcc() As String
			Get
				Return "Valor_idcc"
			End Get
		End Property

	End Class

	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Id_idcc As String = "Id_idcc"
		Public Const Id_idc As String = "Id_idc"
		Public Const Chave_idcc As String = "Chave_idcc"
		Public Const Valor_idcc As String = "Valor_idcc"

	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Plain holder for the Field handles; it only stores and returns them.
	''' </summary>
	Private Class MyFields

		Private _Id_idcc As Field
		Private _Id_idc As Field
		Private _Chave_idcc As Field
		Private _Valor_idcc As Field

		Public Property Id_idcc() As Field
			Get
				Return _Id_idcc
			End Get
			Set(ByVal Value As Field)
				_Id_idcc = Value
			End Set
		End Property

		Public Property Id_idc() As Field
			Get
				Return _Id_idc
			End Get
			Set(ByVal Value As Field)
				_Id_idc = Value
			End Set
		End Property

		Public Property Chave_idcc() As Field
			Get
				Return _Chave_idcc
			End Get
			Set(ByVal Value As Field)
				_Chave_idcc = Value
			End Set
		End Property

		Public Property Valor_idcc() As Field
			Get
				Return _Valor_idcc
			End Get
			Set(ByVal Value As Field)
				_Valor_idcc = Value
			End Set
		End Property

	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the proxy and adds or reuses join conditions in its
	''' JoinConditions, which are keyed by column name.
	''' </summary>
	<ComVisible(False)> _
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

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the conditions and the cached properties; otherwise the cached properties
		''' would keep returning conditions already removed from the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_idcc_J = Nothing
			_Id_idc_J = Nothing
			_Chave_idcc_J = Nothing
			_Valor_idcc_J = Nothing
		End Sub

		''' <summary>
		''' Builds the key either as the bare column name or as [alias].[column] of another join;
		''' with a FromJoinClause aliased X and Parameters.Id_idc, the key is [X].[Id_idc]. If the
		''' key already exists, the stored condition is returned and the Operand argument is not
		''' applied to it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		Public ReadOnly Property Id_idcc() As JoinCondition
			Get
				' This cache lives only as long as this JoinClause, and the proxy makes a new one
				' on each lookup; reuse across lookups comes from the ContainsKey check in the
				' tear-off.
				If _Id_idcc_J Is Nothing Then
					_Id_idcc_J = TearOff.Id_idcc
				End If
				Return _Id_idcc_J
			End Get
		End Property

		Public ReadOnly Property Id_idc() As JoinCondition
			Get
				If _Id_idc_J Is Nothing Then
					_Id_idc_J = TearOff.Id_idc
				End If
				Return _Id_idc_J
			End Get
		End Property

		Public ReadOnly Property Chave_idcc() As JoinCondition
			Get
				If _Chave_idcc_J Is Nothing Then
					_Chave_idcc_J = TearOff.Chave_idcc
				End If
				Return _Chave_idcc_J
			End Get
		End Property

		Public ReadOnly Property Valor_idcc() As JoinCondition
			Get
				If _Valor_idcc_J Is Nothing Then
					_Valor_idcc_J = TearOff.Valor_idcc
				End If
				Return _Valor_idcc_J
			End Get
		End Property

#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_idcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Looks up the bare column name, so repeat reads, even through a new
					' JoinClause, return the same condition; new conditions are tagged with this
					' table's name.
					If _clause.JoinConditions.ContainsKey("Id_idcc") Then
						condition = _clause.JoinConditions("Id_idcc")
					Else
						condition = New JoinCondition("Id_idcc", Parameters.Id_idcc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCobCredenciamento")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Id_idc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Id_idc") Then
						condition = _clause.JoinConditions("Id_idc")
					Else
						condition = New JoinCondition("Id_idc", Parameters.Id_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCobCredenciamento")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Chave_idcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Chave_idcc") Then
						condition = _clause.JoinConditions("Chave_idcc")
					Else
						condition = New JoinCondition("Chave_idcc", Parameters.Chave_idcc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCobCredenciamento")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Valor_idcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Valor_idcc") Then
						condition = _clause.JoinConditions("Valor_idcc")
					Else
						condition = New JoinCondition("Valor_idcc", Parameters.Valor_idcc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCobCredenciamento")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region

		Private _Id_idcc_J As JoinCondition = Nothing
		Private _Id_idc_J As JoinCondition = Nothing
		Private _Chave_idcc_J As JoinCondition = Nothing
		Private _Valor_idcc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause over the stored JoinParameter, or Nothing when the alias is not
		''' in the list, so callers must check before use.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
#End Region

End Class
