' Maps the ParamStatusCobExcluida table onto the SqlClientEntity base. The table has an identity
' key, NumParam_psce, and two integer columns, and the base holds the loaded rows and the cursor.
' Loads call LoadFromSql with SQL text built from QuerySource. The base is given insert, update
' and delete commands through the overridden Get*Command methods, which all draw their ADO
' parameters from the nested Parameters factory. Info objects carry values in and out: AddNew,
' Insert and Alter validate and then copy from one, and GetInfoData copies the current row into
' one. WhereClause, AggregateClause and JoinClause, the last reached through JoinsProxy, register
' criteria on the base's Query object and cache one entry per column until reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Config
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers create a derived class; Delete itself creates a
''' ParamStatusCobExcluida.
''' </summary>
Public MustInherit Class _ParamStatusCobExcluida
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()

		' Every SQL text built in this class, and every criterion registered on Query, takes its
		' table name from QuerySource.
		Me.QuerySource = "ParamStatusCobExcluida"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		' No parameters are passed, so the base runs the plain SELECT over the whole table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Builds a parameter-declaration prefix for the key value and then appends the base's
	''' primary-key condition, which it obtains from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
				    ByVal NumParam_psce As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parameters.Add(_ParamStatusCobExcluida.Parameters.NumParam_psce, NumParam_psce)

		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so this line ends with "WHERE ". The
		' condition text is added on the next call through strSql + wherePrimaryKey.
		strSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and reused after that.
	''' </summary>
	Private CobColNames As ParamStatusCobExcluidaColumnNames

	Public Overloads Function ColumnNamesCOM() As ParamStatusCobExcluidaColumnNames
		If Me.CobColNames Is Nothing Then
			Me.CobColNames = New ParamStatusCobExcluidaColumnNames()
		End If
		Return Me.CobColNames
	End Function

	''' <summary>
	''' The typed accessors read and write the current row's field. GetField receives both the
	''' MyFields slot and the column name, and the result passes through the base's integer
	''' conversion.
	''' </summary>
	Public Overridable Property NumParam_psce As Integer
		Get
			Dim data_ As Integer
			data_ = MyBase.GetInteger(MyBase.GetField(Me.fields.NumParam_psce, ColumnNames.NumParam_psce))
			Return data_

		End Get
		Set(ByVal Value As Integer)

			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParam_psce, ColumnNames.NumParam_psce), Value)
		End Set
	End Property

	Public Overridable Property IdParamParcFin_psce As Integer
		Get
			Dim data_ As Integer
			data_ = MyBase.GetInteger(MyBase.GetField(Me.fields.IdParamParcFin_psce, ColumnNames.IdParamParcFin_psce))
			Return data_

		End Get
		Set(ByVal Value As Integer)

			MyBase.SetInteger(MyBase.GetField(Me.fields.IdParamParcFin_psce, ColumnNames.IdParamParcFin_psce), Value)
		End Set
	End Property

	Public Overridable Property IdStatusCobranca_psce As Integer
		Get
			Dim data_ As Integer
			data_ = MyBase.GetInteger(MyBase.GetField(Me.fields.IdStatusCobranca_psce, ColumnNames.IdStatusCobranca_psce))
			Return data_

		End Get
		Set(ByVal Value As Integer)

			MyBase.SetInteger(MyBase.GetField(Me.fields.IdStatusCobranca_psce, ColumnNames.IdStatusCobranca_psce), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map a database null to String.Empty and back. Setting "" nulls the column.
	''' Any other text is parsed by SetIntegerAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_NumParam_psce As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParam_psce) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParam_psce, ColumnNames.NumParam_psce))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParam_psce)
			Else
				NumParam_psce = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdParamParcFin_psce As String
		Get
			If Me.IsColumnNull(ColumnNames.IdParamParcFin_psce) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IdParamParcFin_psce, ColumnNames.IdParamParcFin_psce))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IdParamParcFin_psce)
			Else
				IdParamParcFin_psce = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdStatusCobranca_psce As String
		Get
			If Me.IsColumnNull(ColumnNames.IdStatusCobranca_psce) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IdStatusCobranca_psce, ColumnNames.IdStatusCobranca_psce))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IdStatusCobranca_psce)
			Else
				IdStatusCobranca_psce = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' The WhereClause is created once per entity and bound to it, so all where criteria go to this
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

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created lazily in the same way as Where, and bound to this entity for aggregate criteria.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT that leaves out the identity column and returns the new key
	''' through an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim sqlInsert As New System.Text.StringBuilder
		Dim sqlValues As New System.Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		'  cria parameters do comando do sql
		CreateParameters(cmd)

		' prepara parameters do comando sql
		For Each MyParameter As Parameter In cmd.Parameters
			' The identity column is skipped, so the database assigns its value.
			If MyParameter.Name <> Parameters.NumParam_psce.Name Then
				sqlInsert.Append("[")
				sqlInsert.Append(MyParameter.Name.Replace("@", ""))
				sqlInsert.Append("],")
				sqlValues.Append("?,")
			End If
		Next

		Dim identityParameter As Parameter = New ParameterClass()
		identityParameter = cmd.Parameters(Parameters.NumParam_psce.Name)
		identityParameter.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' The trailing comma of each list is cut off with ToString(0, Length - 1). With the
		' parameters in CreateParameters order, the text becomes INSERT INTO
		' [ParamStatusCobExcluida] ([IdParamParcFin_psce],[IdStatusCobranca_psce]) VALUES (?,?)
		' SELECT ? = SCOPE_IDENTITY(). The placeholders are positional, so the key parameter must
		' stay last in CreateParameters to line up with the final ?.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?"})

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		' The UPDATE text comes from the base, built from the same three parameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim whereSql As New System.Text.StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumParam_psce)
		' The key parameter's declaration opens the command text, and the DELETE condition comes
		' from GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The append order matters: the insert statement relies on NumParam_psce coming last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_ParamStatusCobExcluida.Parameters.IdParamParcFin_psce)
		cmd.Parameters.Append(_ParamStatusCobExcluida.Parameters.IdStatusCobranca_psce)
		cmd.Parameters.Append(_ParamStatusCobExcluida.Parameters.NumParam_psce)

	End Sub


	''' <summary>
	''' The key and the identity column are the same column, so the base finds rows and reads
	''' generated values by this single name.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumParam_psce"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "NumParam_psce"
	End Function

	''' <summary>
	''' PosOneRowCollections
	''' </summary>
	''' <param name="Index">Index da colection. Começa em 1</param>
	Public Sub Item(ByVal Index As Integer)
		' Any Index at or past RowCount steps RowCount - 1 times from the rewound position,
		' leaving the cursor on the last row. With 5 rows, Item(5) and Item(9) both do four
		' MoveNext calls.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		' When the index is zero or negative, the cursor is rewound to the first row. The earlier
		' branch is checked first, so with zero rows Item(0) rewinds and its loop from 0 to -2
		' does not run.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		' Otherwise the cursor moves Index - 1 times from the rewound position. With 5 rows,
		' Item(2) does one MoveNext call.
		Me.Rewind()
		For i As Integer = 0 To Index - 2
			Me.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created and handed to Query only once, on the first read of Joins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Queries que utilizam joins não resultam em 
	''' BusinessEntities mas sim em Collections.
	''' O sistems utiliza o proxy Joins que é obtido pela 
	''' propriedade Joins da collection para obter uma referência
	''' a classe JoinClause para montar o join.
	''' <example>Ex.: ClienteCollection.Query.Join..Joins['Alias da Tabela a ser unida'].OneJoinClauseMethod()</example>
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Registering the proxy with Query lets joins added later through the query appear
				' in it by alias.
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "Private Methods"

	''' <summary>
	''' AddNew, Insert and Alter all run this check before they touch data. Any exception is
	''' rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objParamStatusCobExcluidaInfo As ParamStatusCobExcluidaInfo)
		Try
			'Obrigatoriedade
			ValidaDadosNotNull(objParamStatusCobExcluidaInfo)
		Catch exp As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validações pré-Delete
	''' </summary>
	''' <param name="NumParam_psce"></param>
	''' <remarks></remarks>
	Private Sub ValidaDELETE(ByVal NumParam_psce As Integer)

	End Sub

	''' <summary>
	''' Verifica os atributos obrigatórios
	''' </summary>
	''' <param name="objParamStatusCobExcluidaInfo"></param>
	''' <remarks></remarks>
	Private Sub ValidaDadosNotNull(ByVal objParamStatusCobExcluidaInfo As ParamStatusCobExcluidaInfo)
		' Any message gathered in erro is raised as ExceptionValoresInvalidos.
		Dim erro As String = ""

		Try
			If erro <> "" Then Throw New ExceptionValoresInvalidos("", erro)
		Catch exp As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Métodos Públicos que manipulam Dados"

	''' <summary>
	''' Adds a row or reuses one. When rows are already loaded, the key is first searched among
	''' them. A new row is added only if the search leaves the view at EOF; otherwise the values
	''' overwrite the row that was found.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objParamStatusCobExcluidaInfo As ParamStatusCobExcluidaInfo)

		Try
			ValidaDados(objParamStatusCobExcluidaInfo)

			If Me.RowCount <> 0 Then
				'Procura pela chave primária nas linhas inseridas mas não salvas.
				Me.FindByPrimaryKey(objParamStatusCobExcluidaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Only the two non-key columns are copied, because the key is an identity value set by
			' the database.
			Me.IdParamParcFin_psce = objParamStatusCobExcluidaInfo.IdParamParcFin_psce
			Me.IdStatusCobranca_psce = objParamStatusCobExcluidaInfo.IdStatusCobranca_psce


		Catch exp As Exception
			Throw
		End Try

	End Sub

	Public Function Insert(ByVal objParamStatusCobExcluidaInfo As ParamStatusCobExcluidaInfo) As Integer
		Try
			ValidaDados(objParamStatusCobExcluidaInfo)

			MyBase.Insert(objParamStatusCobExcluidaInfo)

			' The return value is NumParam_psce as it stands on the info object once MyBase.Insert
			' returns.
			Insert = objParamStatusCobExcluidaInfo.NumParam_psce

		Catch exp As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(ByVal objParamStatusCobExcluidaInfo As ParamStatusCobExcluidaInfo)
		Try
			ValidaDados(objParamStatusCobExcluidaInfo)

			MyBase.Alter(objParamStatusCobExcluidaInfo)

		Catch exp As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and hands it to the other Delete overload.
	''' </summary>
	Public Sub Delete(ByVal NumParam_psce As Integer)

		Try
			ValidaDELETE(NumParam_psce)

			Dim objParamStatusCobExcluidaInfo As New ParamStatusCobExcluidaInfo
			objParamStatusCobExcluidaInfo.NumParam_psce = NumParam_psce

			' Deletes the Row
			Delete(objParamStatusCobExcluidaInfo)

		Catch exp As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objParamStatusCobExcluidaInfo As ParamStatusCobExcluidaInfo)
		Dim objParamStatusCobExcluidaNovo As New ParamStatusCobExcluida
		Try
			ValidaDELETE(objParamStatusCobExcluidaInfo.NumParam_psce)

			'Deletes the Row
			MyBase.Delete(objParamStatusCobExcluidaInfo)
			' After the base delete, any row loaded in memory with the same key is also removed.
			' The cursor position and the filter are saved first and restored afterwards, so the
			' caller's current row is unchanged.
			If Me.RowCount <> 0 Then
				' Leave the Current Row and Restore it after Other Operations
				Me.ArmazenarPosicaoEFiltro()

				'Procura pela chave primária nas linhas inseridas mas não salvas.
				Dim tmp As New ParamStatusCobExcluidaInfo
				tmp.NumParam_psce = objParamStatusCobExcluidaInfo.NumParam_psce
				Me.FindByPrimaryKey(tmp)
				If Not Me.DefaultView.EOF Then
					' The current row is removed from the view, and AcceptChanges then commits
					' only that row's change to the local set.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch exp As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As ParamStatusCobExcluidaInfo
		Dim objParamStatusCobExcluidaInfo As New ParamStatusCobExcluidaInfo

		' When EOF or BOF is true there is no current row. The returned info then keeps its
		' default values instead of reading a field.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			objParamStatusCobExcluidaInfo.NumParam_psce = Me.NumParam_psce
			objParamStatusCobExcluidaInfo.IdParamParcFin_psce = Me.IdParamParcFin_psce
			objParamStatusCobExcluidaInfo.IdStatusCobranca_psce = Me.IdStatusCobranca_psce
		End If
		Return objParamStatusCobExcluidaInfo
	End Function

#End Region

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Each read calls the helper afresh instead of caching, so every command gets its own
		''' parameter object. The names match the column names with an @ prefix, which the insert
		''' builder strips back off.
		''' </summary>
		Public Shared ReadOnly Property NumParam_psce() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParam_psce", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdParamParcFin_psce() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdParamParcFin_psce", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdStatusCobranca_psce() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdStatusCobranca_psce", SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	<ComClass()> _
	Public Class ParamStatusCobExcluidaColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property NumParam_psce() As String
			Get
				Return ColumnNames.NumParam_psce
			End Get
		End Property

		Public ReadOnly Property IdParamParcFin_psce() As String
			Get
				Return ColumnNames.IdParamParcFin_psce
			End Get
		End Property

		Public ReadOnly Property IdStatusCobranca_psce() As String
			Get
				Return ColumnNames.IdStatusCobranca_psce
			End Get
		End Property

	End Class

	<ComVisible(False)>
	Public Class ColumnNames
		Public Const NumParam_psce As String = "NumParam_psce"
		Public Const IdParamParcFin_psce As String = "IdParamParcFin_psce"
		Public Const IdStatusCobranca_psce As String = "IdStatusCobranca_psce"

	End Class

	''' <summary>
	''' Holds one ADO Field slot per column. The accessors hand these slots to GetField along with
	''' the column name.
	''' </summary>
	Private Class MyFields
		Private _NumParam_psce As UAUADODB.Field

		Public Property NumParam_psce() As UAUADODB.Field
			Get
				Return _NumParam_psce
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParam_psce = Value
			End Set
		End Property
		Private _IdParamParcFin_psce As UAUADODB.Field

		Public Property IdParamParcFin_psce() As UAUADODB.Field
			Get
				Return _IdParamParcFin_psce
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IdParamParcFin_psce = Value
			End Set
		End Property
		Private _IdStatusCobranca_psce As UAUADODB.Field

		Public Property IdStatusCobranca_psce() As UAUADODB.Field
			Get
				Return _IdStatusCobranca_psce
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IdStatusCobranca_psce = Value
			End Set
		End Property
	End Class
	Private fields As New MyFields()

	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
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
			''' Each read of a TearOff property creates a new equality WhereParameter and registers
			''' it on the query, so reading it twice adds two criteria.
			''' </summary>
			Public ReadOnly Property NumParam_psce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_psce, _ParamStatusCobExcluida.Parameters.NumParam_psce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdParamParcFin_psce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdParamParcFin_psce, _ParamStatusCobExcluida.Parameters.IdParamParcFin_psce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdStatusCobranca_psce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdStatusCobranca_psce, _ParamStatusCobExcluida.Parameters.IdStatusCobranca_psce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

#Region "Where Clause"

		''' <summary>
		''' The first read goes through TearOff and caches the result. Later reads return the same
		''' parameter, so repeated use adds only one criterion.
		''' </summary>
		Public ReadOnly Property NumParam_psce() As WhereParameter
			Get
				If _NumParam_psce_W Is Nothing Then
					_NumParam_psce_W = TearOff.NumParam_psce
				End If
				Return _NumParam_psce_W
			End Get
		End Property

		Public ReadOnly Property IdParamParcFin_psce() As WhereParameter
			Get
				If _IdParamParcFin_psce_W Is Nothing Then
					_IdParamParcFin_psce_W = TearOff.IdParamParcFin_psce
				End If
				Return _IdParamParcFin_psce_W
			End Get
		End Property

		Public ReadOnly Property IdStatusCobranca_psce() As WhereParameter
			Get
				If _IdStatusCobranca_psce_W Is Nothing Then
					_IdStatusCobranca_psce_W = TearOff.IdStatusCobranca_psce
				End If
				Return _IdStatusCobranca_psce_W
			End Get
		End Property

		Private _NumParam_psce_W As WhereParameter = Nothing
		Private _IdParamParcFin_psce_W As WhereParameter = Nothing
		Private _IdStatusCobranca_psce_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters along with the query's where list. Without this, a later
		''' read could return a parameter that Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumParam_psce_W = Nothing
			_IdParamParcFin_psce_W = Nothing
			_IdStatusCobranca_psce_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

#End Region

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter

	End Class

	<ComVisible(False)>
	Public Class AggregateClause
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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


			''' <summary>
			''' Each read registers a new AggregateParameter on the query. The AggregateClause
			''' properties cache the first one to avoid duplicates.
			''' </summary>
			Public ReadOnly Property NumParam_psce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_psce, _ParamStatusCobExcluida.Parameters.NumParam_psce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdParamParcFin_psce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdParamParcFin_psce, _ParamStatusCobExcluida.Parameters.IdParamParcFin_psce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdStatusCobranca_psce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdStatusCobranca_psce, _ParamStatusCobExcluida.Parameters.IdStatusCobranca_psce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property NumParam_psce() As AggregateParameter
			Get
				If _NumParam_psce_W Is Nothing Then
					_NumParam_psce_W = TearOff.NumParam_psce
				End If
				Return _NumParam_psce_W
			End Get
		End Property

		Public ReadOnly Property IdParamParcFin_psce() As AggregateParameter
			Get
				If _IdParamParcFin_psce_W Is Nothing Then
					_IdParamParcFin_psce_W = TearOff.IdParamParcFin_psce
				End If
				Return _IdParamParcFin_psce_W
			End Get
		End Property

		Public ReadOnly Property IdStatusCobranca_psce() As AggregateParameter
			Get
				If _IdStatusCobranca_psce_W Is Nothing Then
					_IdStatusCobranca_psce_W = TearOff.IdStatusCobranca_psce
				End If
				Return _IdStatusCobranca_psce_W
			End Get
		End Property

		Private _NumParam_psce_W As AggregateParameter = Nothing
		Private _IdParamParcFin_psce_W As AggregateParameter = Nothing
		Private _IdStatusCobranca_psce_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached entries and flushes the query's aggregate list together, keeping the
		''' two in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumParam_psce_W = Nothing
			_IdParamParcFin_psce_W = Nothing
			_IdStatusCobranca_psce_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	<ComVisible(False)>
	Public Class JoinClause

#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As DAL.JoinParameter)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Returns the condition already stored under this column name in the JoinParameter, or
			''' creates an equality condition tagged with this table's name. Repeated reads
			''' therefore reuse one condition.
			''' </summary>
			Public ReadOnly Property NumParam_psce() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParam_psce) Then
						where = _clause.JoinConditions(ColumnNames.NumParam_psce)
					Else

						where = New DAL.JoinCondition(ColumnNames.NumParam_psce, Parameters.NumParam_psce, "", WhereParameter.Operand.Equal, False, Nothing, "ParamStatusCobExcluida")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IdParamParcFin_psce() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdParamParcFin_psce) Then
						where = _clause.JoinConditions(ColumnNames.IdParamParcFin_psce)
					Else

						where = New DAL.JoinCondition(ColumnNames.IdParamParcFin_psce, Parameters.IdParamParcFin_psce, "", WhereParameter.Operand.Equal, False, Nothing, "ParamStatusCobExcluida")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IdStatusCobranca_psce() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdStatusCobranca_psce) Then
						where = _clause.JoinConditions(ColumnNames.IdStatusCobranca_psce)
					Else

						where = New DAL.JoinCondition(ColumnNames.IdStatusCobranca_psce, Parameters.IdStatusCobranca_psce, "", WhereParameter.Operand.Equal, False, Nothing, "ParamStatusCobExcluida")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As DAL.JoinParameter
		End Class
#End Region

		Public Sub New(ByVal JParameter As DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AddJoinClause Active Record style"

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim where As JoinCondition, FromColumnName As String

			If FromJoinClause Is Nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				where = _joinparameter.JoinConditions(FromColumnName)
			Else
				where = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If

			Return where

		End Function
#End Region


#Region "result Columns DynamicQuery"
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared conditions and this wrapper's cached ones. Without that, the cached
		''' ones would outlive the cleared dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumParam_psce_J = Nothing
			_IdParamParcFin_psce_J = Nothing
			_IdStatusCobranca_psce_J = Nothing
		End Sub

#End Region

		''' <summary>
		''' Caches per JoinClause instance. Because TearOff looks in the JoinParameter's dictionary
		''' first, a fresh wrapper still gets the same stored condition.
		''' </summary>
		Public ReadOnly Property NumParam_psce() As DAL.JoinCondition
			Get
				If _NumParam_psce_J Is Nothing Then
					_NumParam_psce_J = TearOff.NumParam_psce
				End If

				Return _NumParam_psce_J
			End Get
		End Property

		Public ReadOnly Property IdParamParcFin_psce() As DAL.JoinCondition
			Get
				If _IdParamParcFin_psce_J Is Nothing Then
					_IdParamParcFin_psce_J = TearOff.IdParamParcFin_psce
				End If

				Return _IdParamParcFin_psce_J
			End Get
		End Property

		Public ReadOnly Property IdStatusCobranca_psce() As DAL.JoinCondition
			Get
				If _IdStatusCobranca_psce_J Is Nothing Then
					_IdStatusCobranca_psce_J = TearOff.IdStatusCobranca_psce
				End If

				Return _IdStatusCobranca_psce_J
			End Get
		End Property

		Private _NumParam_psce_J As DAL.JoinCondition = Nothing
		Private _IdParamParcFin_psce_J As DAL.JoinCondition = Nothing
		Private _IdStatusCobranca_psce_J As DAL.JoinCondition = Nothing

		Private _joinparameter As DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns a new JoinClause wrapper on each call, over the stored JoinParameter for the
		''' alias, or Nothing when the alias is not registered.
		''' </summary>
		Default Public ReadOnly Property JoinClause(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(DirectCast(Me, ListJoinsParameter)(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class


End Class
