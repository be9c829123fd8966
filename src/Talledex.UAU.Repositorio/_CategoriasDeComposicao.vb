' Maps the CategoriasDeComposicao table onto an in-memory, cursor-based entity built on
' SqlClientEntity, with typed and string-formatted accessors for its four columns. Each SQL
' command text is built from the QuerySource table name and the Parameters factories. Codigo_cger
' is the single primary-key column used by load, delete and the find-based insert-or-update. The
' nested Where, Aggregate and Join clause classes register parameters with the base class's Query
' object, lazily caching one per column. The Info-based AddNew, Insert, Alter and Delete validate
' first, then delegate to the base class, keeping loaded rows in step where they change them.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

Public MustInherit Class _CategoriasDeComposicao
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; each typed property passes its slot together with the
	''' column name to the base GetField lookup.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Every SQL text built in this class takes its table name from QuerySource, so it must be
		' set before any load or command is built.
		Me.QuerySource = "CategoriasDeComposicao"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		' Loads every row with no parameters; the table name is not bracketed here, unlike the
		' other statements.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim wherePk As String = ""
		params.Add(Parameters.Codigo_cger, Codigo_cger)
		' The SQL starts with the parameter declarations made from params, so the single
		' @Codigo_cger value travels as a parameter rather than as text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		' The key predicate is fetched here and appended in the return line, after the "WHERE "
		' already placed in sql, giving declarations + SELECT ... WHERE + primary-key condition.
		wherePk = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & wherePk, params, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As CategoriasDeComposicaoColumnNames
		' A Static local in an instance method keeps one value per entity instance, so the names
		' object is created on the first call and reused afterwards.
		Static columnNamesObj As CategoriasDeComposicaoColumnNames
		If columnNamesObj Is Nothing Then
			columnNamesObj = New CategoriasDeComposicaoColumnNames()
		End If
		Return columnNamesObj
	End Function

	Public Overridable Property Codigo_cger() As String
		Get
			' Typed accessors read and write the current row of the loaded set; with no row
			' positioned, their result depends on the base GetString and SetString.
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger), Value)
		End Set
	End Property

	Public Overridable Property Desc_cger() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger), Value)
		End Set
	End Property

	Public Overridable Property Anexos_Cger() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger), Value)
		End Set
	End Property

	Public Overridable Property AtInat_cger() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties map NULL to String.Empty and back: setting s_Codigo_cger = "" stores NULL,
	''' and reading a NULL column returns "". An empty string therefore cannot be stored through
	''' them.
	''' </summary>
	Public Overridable Property s_Codigo_cger() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Codigo_cger) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Codigo_cger)
			Else
				' A non-empty value goes through SetStringAsString and then the typed property, so
				' the same write path as Codigo_cger is used.
				Me.Codigo_cger = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desc_cger() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Desc_cger) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Desc_cger)
			Else
				Me.Desc_cger = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_Cger() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_Cger) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Cger)
			Else
				' The text is turned into a Byte by SetByteAsString before it is assigned; text
				' that is not a byte value is handled by that conversion, not here.
				Me.Anexos_Cger = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_cger() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_cger) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_cger)
			Else
				Me.AtInat_cger = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#Region "Where Clause"
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates the tear-off once per clause and reuses it.
		''' </summary>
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
			''' Every read of a tear-off property creates and registers a new WhereParameter.
			''' Reading TearOff.Codigo_cger twice therefore adds two filters on the same column,
			''' while Where.Codigo_cger always returns the first one.
			''' </summary>
			Public ReadOnly Property Codigo_cger() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region

		''' <summary>
		''' Caches the first parameter the tear-off registers, so repeated reads do not add more
		''' filters to the query.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As WhereParameter
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As WhereParameter
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As WhereParameter
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As WhereParameter
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As WhereParameter = Nothing
		Private _Desc_cger_W As WhereParameter = Nothing
		Private _Anexos_Cger_W As WhereParameter = Nothing
		Private _AtInat_cger_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together, so the next
		''' property read builds and registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_cger_W = Nothing
			_Desc_cger_W = Nothing
			_Anexos_Cger_W = Nothing
			_AtInat_cger_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity as BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause as WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Caches the first aggregate the tear-off adds; only the tear-off itself adds a new
		''' aggregate on every read.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As AggregateParameter
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As AggregateParameter = Nothing
		Private _Desc_cger_W As AggregateParameter = Nothing
		Private _Anexos_Cger_W As AggregateParameter = Nothing
		Private _AtInat_cger_W As AggregateParameter = Nothing


#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Each read creates and registers a new aggregate on the column, so reading it twice
			''' adds two aggregates.
			''' </summary>
			Public ReadOnly Property Codigo_cger() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		Private _tearOff As TearOffAggregateParameter
#End Region

		''' <summary>
		''' Clears the cached aggregates and flushes the query's aggregate list together, so the
		''' next read registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Codigo_cger_W = Nothing
			_Desc_cger_W = Nothing
			_Anexos_Cger_W = Nothing
			_AtInat_cger_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity as BusinessEntity
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause as AggregateClause = Nothing
#End Region

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim columnList As New StringBuilder()
		Dim paramNames As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Column order in the INSERT follows the order in which CreateParameters appends the
		' parameters, because the "?" placeholders are bound by position.
		Me.CreateParameters(cmd)

		' The @ is stripped from each parameter name to get the column name; CreateParameters
		' always appends four parameters, so both builders are non-empty when the trailing comma
		' is trimmed.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			columnList.Append("[")
			columnList.Append(p.Name.Replace("@",""))
			columnList.Append("],")
			paramNames.Append("?,")
		Next

		' With the four parameters this yields INSERT INTO [CategoriasDeComposicao]
		' ([Codigo_cger],[Desc_cger],[Anexos_Cger],[AtInat_cger]) VALUES (?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), paramNames.ToString(0, paramNames.Length - 1))

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' Update text comes from the base GetSQLUpdate, built from the same four parameters used
		' by the insert.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim updateNames As New StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is appended; its declaration prefixes the DELETE, whose WHERE
		' comes from the base primary-key predicate.
		cmd.Parameters.Append(Parameters.Codigo_cger)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Order matters: the INSERT builds its column list and positional placeholders from this
	''' sequence.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Codigo_cger)
		cmd.Parameters.Append(Parameters.Desc_cger)
		cmd.Parameters.Append(Parameters.Anexos_Cger)
		cmd.Parameters.Append(Parameters.AtInat_cger)

	End Sub

	''' <summary>
	''' Codigo_cger is the only key column named here, matching the single parameter in the delete
	''' command and in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {_CategoriasDeComposicao.ColumnNames.Codigo_cger}
	End Function

	''' <summary>
	''' Positions the cursor by index. Index &lt;= 0 goes to the first row. Index &gt;= RowCount
	''' calls MoveNext RowCount - 1 times. Otherwise MoveNext runs Index times, so Index 2 lands on
	''' the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0, any Index of 0 or more takes this branch; the loop runs from 0 to -2,
		' so nothing moves and only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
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

	''' <summary>
	''' Rethrows whatever the not-null check raises; the bare Throw keeps the original exception and
	''' stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objCategoriasDeComposicaoInfo As CategoriasDeComposicaoInfo)
		Try
			ValidaDadosNotNull(objCategoriasDeComposicaoInfo)
		Catch err As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Codigo_cger As String)

	End Sub

	''' <summary>
	''' Builds a comma-separated list of missing required fields. If both are Nothing, s becomes
	''' "Codigo_cger,Desc_cger," (trailing comma kept) and is passed as the second argument of
	''' ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCategoriasDeComposicaoInfo As CategoriasDeComposicaoInfo)
		Dim s As String = ""

		Try

			' Is Nothing is a reference test, so an empty string passes. The two Byte columns are
			' not checked here.
			If objCategoriasDeComposicaoInfo.Codigo_cger Is Nothing Then
				s = s & "Codigo_cger" & ","
			End If

			If objCategoriasDeComposicaoInfo.Desc_cger Is Nothing Then
				s = s & "Desc_cger" & ","
			End If


			If s <> "" Then
				Throw New ExceptionValoresInvalidos("", s)
			End If


		Catch err As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Inserts or updates a row in memory. When rows are loaded, the view is positioned on the key;
	''' a new row is added only if none is found, otherwise the found row is overwritten. With no
	''' rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCategoriasDeComposicaoInfo As CategoriasDeComposicaoInfo)
		'Validar Dados
		Try
			Me.ValidaDados(objCategoriasDeComposicaoInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCategoriasDeComposicaoInfo)
				' EOF after the find means no row has this key; a found row stays current and
				' receives the assignments below.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else

				MyBase.AddNew()

			End If


			Me.Codigo_cger = objCategoriasDeComposicaoInfo.Codigo_cger

			Me.Desc_cger = objCategoriasDeComposicaoInfo.Desc_cger

			' Nullable Byte columns copy the null state from the Info object instead of a default
			' value, so a null on the Info stays null on the row.
			If objCategoriasDeComposicaoInfo.IsColumnNull(objCategoriasDeComposicaoInfo.ColumnNames().Anexos_Cger) Then
				Me.SetColumnNull(objCategoriasDeComposicaoInfo.ColumnNames().Anexos_Cger)
			Else
				Me.Anexos_Cger = objCategoriasDeComposicaoInfo.Anexos_Cger
			End If

			If objCategoriasDeComposicaoInfo.IsColumnNull(objCategoriasDeComposicaoInfo.ColumnNames().AtInat_cger) Then
				Me.SetColumnNull(objCategoriasDeComposicaoInfo.ColumnNames().AtInat_cger)
			Else
				Me.AtInat_cger = objCategoriasDeComposicaoInfo.AtInat_cger
			End If

		Catch err As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the two required fields, then hands the Info object to the base Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objCategoriasDeComposicaoInfo As CategoriasDeComposicaoInfo)
		Try
			Me.ValidaDados(objCategoriasDeComposicaoInfo)
			MyBase.Insert(objCategoriasDeComposicaoInfo)

		Catch err As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, then the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCategoriasDeComposicaoInfo As CategoriasDeComposicaoInfo)
		Try
			Me.ValidaDados(objCategoriasDeComposicaoInfo)
			MyBase.Alter(objCategoriasDeComposicaoInfo)

		Catch err As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object with only the key set and passes it to the Info overload, which needs
	''' nothing else.
	''' </summary>
	Public Overloads Sub Delete(ByVal Codigo_cger As String)
		Try
			Me.ValidaDELETE(Codigo_cger)

			Dim obj As New CategoriasDeComposicaoInfo()
			obj.Codigo_cger = Codigo_cger
			Me.Delete(obj)

		Catch err As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first, then, if rows are loaded, removes the matching row
	''' from the in-memory view as well, so the loaded set matches the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objCategoriasDeComposicaoInfo As CategoriasDeComposicaoInfo)
		Dim bo As New CategoriasDeComposicao()

		Try
			Me.ValidaDELETE(objCategoriasDeComposicaoInfo.Codigo_cger)
			'deleta o registro
			MyBase.Delete(objCategoriasDeComposicaoInfo)

			If Me.RowCount <> 0 Then
				' The saved position and filter are put back by RestaurarPosicaoFiltro after the
				' find and row removal, which move the cursor.
				Me.ArmazenarPosicaoEFiltro()

				Dim o As CategoriasDeComposicaoInfo = new CategoriasDeComposicaoInfo
				o.Codigo_cger = objCategoriasDeComposicaoInfo.Codigo_cger

				' The lookup Info object carries only the key, since only Codigo_cger is used to
				' match the row.
				Me.FindByPrimaryKey(o)

				'Exclui registro se achou!
				If Not Me.DefaultView.EOF Then
					' The row leaves the view, and AcceptChanges commits the removal in memory;
					' the base Delete above already dealt with the table.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If

				me.RestaurarPosicaoFiltro()

			End If

		Catch err As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Copies the current row into a new Info object; the reverse of what the Info overload of
	''' AddNew writes.
	''' </summary>
	Public Function GetInfoData() As CategoriasDeComposicaoInfo
		Dim objCategoriasDeComposicaoInfo As New CategoriasDeComposicaoInfo()


		' Fields are copied only when the view is at neither EOF nor BOF. Otherwise an info
		' object with default values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objCategoriasDeComposicaoInfo.Codigo_cger = Me.Codigo_cger
			objCategoriasDeComposicaoInfo.Desc_cger = Me.Desc_cger

			' Null Byte columns are skipped, so the Info object keeps its own default for them.
			If Not Me.IsColumnNull(ColumnNames.Anexos_Cger) Then
				objCategoriasDeComposicaoInfo.Anexos_Cger = Me.Anexos_Cger
			End If

			If Not Me.IsColumnNull(ColumnNames.AtInat_cger) Then
				objCategoriasDeComposicaoInfo.AtInat_cger = Me.AtInat_cger
			End If


		End If

		Return objCategoriasDeComposicaoInfo
	End Function

#Region "Where Clause"
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Codigo_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Cger() As UAUADODB.Parameter
			Get
				' TinyInt parameters are created with size 0; the Byte properties hold values 0 to
				' 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	<ComClass()> _
	Public Class CategoriasDeComposicaoColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Codigo_cger() As String
			Get
				Return "Codigo_cger"
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As String
			Get
				Return "Desc_cger"
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As String
			Get
				Return "Anexos_Cger"
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As String
			Get
				Return "AtInat_cger"
			End Get
		End Property

	End Class

	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Codigo_cger As String = "Codigo_cger"
		Public Const Desc_cger As String = "Desc_cger"
		Public Const Anexos_Cger As String = "Anexos_Cger"
		Public Const AtInat_cger As String = "AtInat_cger"
	End Class

	''' <summary>
	''' Per-entity slots for the column Field objects, filled and read only through the base
	''' GetField calls in the typed properties.
	''' </summary>
	Private Class MyFields
		Private _Codigo_cger As UAUADODB.Field
		Private _Desc_cger As UAUADODB.Field
		Private _Anexos_Cger As UAUADODB.Field
		Private _AtInat_cger As UAUADODB.Field

		Public Property Codigo_cger() As UAUADODB.Field
			Get
				Return _Codigo_cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Codigo_cger = Value
			End Set
		End Property

		Public Property Desc_cger() As UAUADODB.Field
			Get
				Return _Desc_cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Desc_cger = Value
			End Set
		End Property

		Public Property Anexos_Cger() As UAUADODB.Field
			Get
				Return _Anexos_Cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_Cger = Value
			End Set
		End Property

		Public Property AtInat_cger() As UAUADODB.Field
			Get
				Return _AtInat_cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AtInat_cger = Value
			End Set
		End Property
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Set once by the Joins property, which also registers it with the Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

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
		''' Clears the JoinParameter's conditions and the cached properties together, so a later
		''' read adds a new condition instead of returning a removed one.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_cger_J = Nothing
			_Desc_cger_J = Nothing
			_Anexos_Cger_J = Nothing
			_AtInat_cger_J = Nothing
		End Sub

		''' <summary>
		''' Returns the existing condition for the column key or adds a new one; when one already
		''' exists, the Operand passed in is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim conditionColumn As String
			' With no source clause the key is the bare column name, for example "Codigo_cger",
			' which is also the key the tear-off uses, so both paths share one condition. With a
			' source alias X it becomes "[X].[Codigo_cger]".
			If FromJoinClause Is Nothing Then
				conditionColumn = ColumnParameter.Name.Replace("@", "")
			Else
				conditionColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(conditionColumn) Then
				condition = _joinparameter.JoinConditions(conditionColumn)
			Else
				condition = New JoinCondition(conditionColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Caches the condition from the tear-off; the tear-off itself also looks it up by key, so
		''' a new JoinClause for the same join still gets the same condition.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As JoinCondition
			Get
				If _Codigo_cger_J Is Nothing Then
					_Codigo_cger_J = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_J
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition
			Get
				If _Desc_cger_J Is Nothing Then
					_Desc_cger_J = TearOff.Desc_cger
				End If
				Return _Desc_cger_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As JoinCondition
			Get
				If _Anexos_Cger_J Is Nothing Then
					_Anexos_Cger_J = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition
			Get
				If _AtInat_cger_J Is Nothing Then
					_AtInat_cger_J = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_cger() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
						condition = _clause.JoinConditions(ColumnNames.Codigo_cger)
					Else
						condition = New JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComposicao")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
						condition = _clause.JoinConditions(ColumnNames.Desc_cger)
					Else
						condition = New JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComposicao")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cger) Then
						condition = _clause.JoinConditions(ColumnNames.Anexos_Cger)
					Else
						condition = New JoinCondition(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComposicao")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cger) Then
						condition = _clause.JoinConditions(ColumnNames.AtInat_cger)
					Else
						condition = New JoinCondition(ColumnNames.AtInat_cger, Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComposicao")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		Private _Codigo_cger_J As JoinCondition = Nothing
		Private _Desc_cger_J As JoinCondition = Nothing
		Private _Anexos_Cger_J As JoinCondition = Nothing
		Private _AtInat_cger_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. Each lookup wraps the stored JoinParameter in a
		''' new JoinClause, so the clause caches last only as long as that wrapper, while the
		''' conditions stay in the JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class
#End Region

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' Registered with the Query only when first created, so later reads reuse the same
				' list.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

End Class
