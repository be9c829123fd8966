' Maps the Comentario table onto a recordset-backed entity built on SqlClientEntity. Typed and
' string-facing properties read and write the current row, while the base class supplies loading,
' cursor movement and saving. Saving goes through the three command builders, which bind the
' Parameters factories in one fixed column order; LoadByPrimaryKey, the delete command and
' GetPrimaryKeyFields name the six key columns. ComentarioInfo objects carry data in and out:
' AddNew, Insert and Alter validate them first, GetInfoData copies the current row back out, and
' Delete also removes the matching loaded row. The nested Where, Aggregate and Join helpers lazily
' cache one condition per column and register it with the entity's Query, so their caches and the
' Query must be cleared together.
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, it is only used through a subclass. Every SQL statement and query
''' registration it builds targets the table named in QuerySource.
''' </summary>
Public MustInherit Class _Comentario
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is set before any other member can run. LoadAll, LoadByPrimaryKey, the three
		' command builders and every Where registration read it, so changing it here retargets all
		' of them at once.
		MyBase.QuerySource = "Comentario"
	End Sub

	''' <summary>
	''' Only delegates to the base. The Overloads AddNew that takes a ComentarioInfo calls
	''' MyBase.AddNew directly, so it does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every row and column with no parameters, which is why listParameters is passed as
	''' Nothing. The Boolean is whatever LoadFromSql reports. Unlike the other statements, the table
	''' name is not wrapped in brackets here.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The arguments come in alphabetical order, but the parameters are bound in the order NumDoc,
	''' User, DataHora, Tipo, UsrLogin, CodGrupo. That is the same order the delete command uses.
	''' Each key is added under a Parameter object from the Parameters class, paired with its
	''' argument value.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodGrupo_Com As String, ByVal DataHora_Com As DateTime, ByVal NumDoc_Com As String, ByVal Tipo_Com As Byte, ByVal User_Com As String, ByVal UsrLogin_Com As String) As Boolean
		Dim listParameters As ListDictionary = New ListDictionary
		Dim _sWhere As String = ""

		listParameters.Add(_Comentario.Parameters.NumDoc_Com, NumDoc_Com)
		listParameters.Add(_Comentario.Parameters.User_Com, User_Com)
		listParameters.Add(_Comentario.Parameters.DataHora_Com, DataHora_Com)
		listParameters.Add(_Comentario.Parameters.Tipo_Com, Tipo_Com)
		listParameters.Add(_Comentario.Parameters.UsrLogin_Com, UsrLogin_Com)
		listParameters.Add(_Comentario.Parameters.CodGrupo_Com, CodGrupo_Com)


		' The text returned by CriaDeclaracaoParametros for this list is put first. The SELECT
		' follows it in the same adCmdText batch.
		Dim _strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' _sWhere is still empty at this point, so the string ends in "WHERE ". The key condition
		' from GetWherePrimaryKey is appended only when LoadFromSql is called.
		_strSQL = _strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _sWhere
		_sWhere = MyBase.GetWherePrimaryKey()


		Return MyBase.LoadFromSql(_strSQL + _sWhere, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Lazily creates one ComentarioColumnNames per entity and returns the same instance on later
	''' calls. It exposes the column names as instance properties, for callers that work with an
	''' object rather than the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As ComentarioColumnNames
		If _ComentarioColumnNames Is Nothing Then
			_ComentarioColumnNames = New ComentarioColumnNames
		End If
		Return _ComentarioColumnNames
	End Function
	Private _ComentarioColumnNames As ComentarioColumnNames

	''' <summary>
	''' Typed accessors, one per column. Each reads or writes through GetField, passing the slot
	''' from fields and the column name, so it acts on whichever row the cursor is currently on.
	''' </summary>
	Public Overridable Property NumDoc_Com As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumDoc_Com, "NumDoc_Com"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumDoc_Com, "NumDoc_Com"), value)
		End Set
	End Property


	Public Overridable Property User_Com As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.User_Com, "User_Com"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.User_Com, "User_Com"), value)
		End Set
	End Property


	''' <summary>
	''' DataHora_Com is one of the six key columns. ValidaDadosNotNull treats a particular default
	''' date in it as missing.
	''' </summary>
	Public Overridable Property DataHora_Com As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataHora_Com, "DataHora_Com"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataHora_Com, "DataHora_Com"), value)
		End Set
	End Property


	Public Overridable Property Tipo_Com As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Com, "Tipo_Com"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Tipo_Com, "Tipo_Com"), value)
		End Set
	End Property


	Public Overridable Property UsrLogin_Com As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrLogin_Com, "UsrLogin_Com"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrLogin_Com, "UsrLogin_Com"), value)
		End Set
	End Property


	Public Overridable Property CodGrupo_Com As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodGrupo_Com, "CodGrupo_Com"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodGrupo_Com, "CodGrupo_Com"), value)
		End Set
	End Property


	''' <summary>
	''' Empresa_Com, Comentario_Com and Categoria_Com are the three columns that AddNew and
	''' GetInfoData treat as nullable. Read them through the s_ properties, or check IsColumnNull
	''' first, when a null is possible.
	''' </summary>
	Public Overridable Property Empresa_Com As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Com, "Empresa_Com"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Com, "Empresa_Com"), value)
		End Set
	End Property


	Public Overridable Property Comentario_Com As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Comentario_Com, "Comentario_Com"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Comentario_Com, "Comentario_Com"), value)
		End Set
	End Property


	Public Overridable Property Categoria_Com As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Categoria_Com, "Categoria_Com"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Categoria_Com, "Categoria_Com"), value)
		End Set
	End Property


	''' <summary>
	''' Excluido_Com is copied by AddNew and GetInfoData without any null check, unlike the three
	''' nullable columns above it.
	''' </summary>
	Public Overridable Property Excluido_Com As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Excluido_Com, "Excluido_Com"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Excluido_Com, "Excluido_Com"), value)
		End Set
	End Property


	''' <summary>
	''' String-facing accessors. A null column reads as String.Empty, and assigning String.Empty
	''' stores a column null rather than a value. For string columns this means an empty string
	''' can't be written through an s_ property; use the typed property for that. Any other text is
	''' converted by the matching base SetXAsString helper and then goes through the typed setter.
	''' </summary>
	Public Overridable Property s_NumDoc_Com As String
		Get
			If Me.IsColumnNull("NumDoc_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumDoc_Com, "NumDoc_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumDoc_Com")
			Else
				Me.NumDoc_Com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_User_Com As String
		Get
			If Me.IsColumnNull("User_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.User_Com, "User_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("User_Com")
			Else
				Me.User_Com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Conversion in both directions uses GetDateTimeAsString and SetDateTimeAsString, so the
	''' accepted and produced text formats are whatever those base helpers use.
	''' </summary>
	Public Overridable Property s_DataHora_Com As String
		Get
			If Me.IsColumnNull("DataHora_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataHora_Com, "DataHora_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataHora_Com")
			Else
				Me.DataHora_Com = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' The typed setter takes a Byte, so non-empty text has to yield a value from 0 to 255 once
	''' SetByteAsString converts it.
	''' </summary>
	Public Overridable Property s_Tipo_Com As String
		Get
			If Me.IsColumnNull("Tipo_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Com, "Tipo_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Tipo_Com")
			Else
				Me.Tipo_Com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_UsrLogin_Com As String
		Get
			If Me.IsColumnNull("UsrLogin_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrLogin_Com, "UsrLogin_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrLogin_Com")
			Else
				Me.UsrLogin_Com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_CodGrupo_Com As String
		Get
			If Me.IsColumnNull("CodGrupo_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrupo_Com, "CodGrupo_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodGrupo_Com")
			Else
				Me.CodGrupo_Com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Empresa_Com is a Short, so the text must convert to a value in the SmallInt range through
	''' SetShortAsString.
	''' </summary>
	Public Overridable Property s_Empresa_Com As String
		Get
			If Me.IsColumnNull("Empresa_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Com, "Empresa_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_Com")
			Else
				Me.Empresa_Com = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Comentario_Com As String
		Get
			If Me.IsColumnNull("Comentario_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Comentario_Com, "Comentario_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Comentario_Com")
			Else
				Me.Comentario_Com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Categoria_Com As String
		Get
			If Me.IsColumnNull("Categoria_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Categoria_Com, "Categoria_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Categoria_Com")
			Else
				Me.Categoria_Com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Excluido_Com As String
		Get
			If Me.IsColumnNull("Excluido_Com") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Excluido_Com, "Excluido_Com"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Excluido_Com")
			Else
				Me.Excluido_Com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Lazily creates one WhereClause bound to this entity; later reads return the same object. Its
	''' cached conditions therefore persist across queries until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily creates one AggregateClause per entity. Its cached aggregate parameters stay
	''' registered with the Query until AggregateClauseReset.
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
	''' Builds a parameterised INSERT covering all ten columns. The column names come from the
	''' parameter names with "@" removed, and each column gets a "?" placeholder in the same
	''' position. Values therefore bind in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim args As New Text.StringBuilder
		Dim values As New Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			args.Append("[")
			args.Append(p.Name.Replace("@", ""))
			args.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. With the ten
		' parameters this gives INSERT INTO [Comentario] ([NumDoc_Com],...,[Excluido_Com]) VALUES
		' (?,?,?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, args.ToString(0, args.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Binds the same ten parameters as the insert, in the same order. The base GetSQLUpdate then
	''' builds the statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function


	''' <summary>
	''' Binds only the six key parameters, in the same order LoadByPrimaryKey uses. It then appends
	''' a DELETE whose WHERE is the base primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As New Text.StringBuilder
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_Comentario.Parameters.NumDoc_Com)
		cmd.Parameters.Append(_Comentario.Parameters.User_Com)
		cmd.Parameters.Append(_Comentario.Parameters.DataHora_Com)
		cmd.Parameters.Append(_Comentario.Parameters.Tipo_Com)
		cmd.Parameters.Append(_Comentario.Parameters.UsrLogin_Com)
		cmd.Parameters.Append(_Comentario.Parameters.CodGrupo_Com)


		' This assigns rather than appends, so the declaration text from CriaDeclaracaoParametros
		' starts the command and the DELETE is concatenated after it.
		cmd.CommandText =UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' This is the single source of the column order for both insert and update: the six key
	''' columns first, then Empresa, Comentario, Categoria and Excluido. Reordering here changes the
	''' INSERT column list and the positions the "?" placeholders bind to.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_Comentario.Parameters.NumDoc_Com)
		cmd.Parameters.Append(_Comentario.Parameters.User_Com)
		cmd.Parameters.Append(_Comentario.Parameters.DataHora_Com)
		cmd.Parameters.Append(_Comentario.Parameters.Tipo_Com)
		cmd.Parameters.Append(_Comentario.Parameters.UsrLogin_Com)
		cmd.Parameters.Append(_Comentario.Parameters.CodGrupo_Com)
		cmd.Parameters.Append(_Comentario.Parameters.Empresa_Com)
		cmd.Parameters.Append(_Comentario.Parameters.Comentario_Com)
		cmd.Parameters.Append(_Comentario.Parameters.Categoria_Com)
		cmd.Parameters.Append(_Comentario.Parameters.Excluido_Com)
	End Sub

	''' <summary>
	''' Lists the same six key columns that the delete command and LoadByPrimaryKey bind, but in
	''' alphabetical order. That matches the argument order of LoadByPrimaryKey and the key-based
	''' Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"CodGrupo_Com","DataHora_Com","NumDoc_Com","Tipo_Com","User_Com","UsrLogin_Com"}
	End Function
''' <summary>
''' Positions the cursor on the zero-based row Index by rewinding and then stepping forward, so
''' every call starts from the first row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
		' If Index is RowCount or more, the cursor steps through every row and ends on the last
		' row rather than throwing.
		If Index >= MyBase.RowCount Then
				Me.Rewind()
				' With RowCount 5 the loop runs i = 0 to 3, making four moves from the first row
				' to the fifth. With RowCount 0 the range 0 To -2 is empty, so only Rewind runs.
				For i As Integer = 0 To MyBase.RowCount - 2
					Me.MoveNext()
				Next
			Exit Sub
		End If

		' Zero and any negative Index just rewind to the first row.
		If Index <= 0 Then
			Me.Rewind()
		Else

			Me.Rewind()

			' Counts moves from the first row. For example, Index 3 runs i = 0 to 2, three
			' MoveNext calls, leaving the cursor on the fourth row. Cost grows linearly with Index
			' on every call.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next

		End If

	End Sub
	''' <summary>
	''' Backing fields for the lazily built Where, Aggregate and Joins helpers. Each stays Nothing
	''' until its property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The first read creates the proxy and hands it to the base Query through SetJoins, so joins
	''' added through it are seen by later queries. Later reads return that same proxy.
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
#Region "ValidaDados"

	''' <summary>
	''' Valida se os campos obrigatrios ( Not null ) esto preenchidos
	''' </summary>
	Private Sub ValidaDados(ByVal objComentarioInfo As ComentarioInfo)
		' The Try with a bare Throw rethrows the original exception with its stack unchanged, as
		' every Catch in this class does. Validation here consists only of the not-null check.
		Try
			ValidaDadosNotNull(objComentarioInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodGrupo_Com As String, ByVal DataHora_Com As DateTime, ByVal NumDoc_Com As String, ByVal Tipo_Com As Byte, ByVal User_Com As String, ByVal UsrLogin_Com As String)

	End Sub


	''' <summary>
	''' Valida se os campos obrigatrios ( Not null ) esto preenchidos
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objComentarioInfo As ComentarioInfo)

		' Collects the names of missing required fields as a comma-terminated list, e.g.
		' "NumDoc_Com,CodGrupo_Com,". That way every missing field is reported in one exception
		' rather than only the first.
		Dim camposNull As String = ""
		Try

			' String keys count as missing only when they are Nothing; an empty string passes this
			' check.
			If objComentarioInfo.NumDoc_Com Is Nothing Then camposNull &= "NumDoc_Com,"
			If objComentarioInfo.User_Com Is Nothing Then camposNull &= "User_Com,"
			' DataHora_Com is a DateTime and can't be Nothing, so it counts as missing when it
			' equals the date parsed from this literal. Tipo_Com, a Byte, has no check at all, so
			' any value including 0 passes.
			If objComentarioInfo.DataHora_Com = CDate("#12:00:00 AM#") Then camposNull &= "DataHora_Com,"
			If objComentarioInfo.UsrLogin_Com Is Nothing Then camposNull &= "UsrLogin_Com,"
			If objComentarioInfo.CodGrupo_Com Is Nothing Then camposNull &= "CodGrupo_Com,"


			' ExceptionValoresInvalidos gets an empty first argument and the accumulated list of
			' names as its second.
			If camposNull <> "" Then
				Throw New ExceptionValoresInvalidos("", camposNull)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "ADD"
	''' <summary>
	''' Fills a row from a ComentarioInfo after validation. When rows are already loaded, it first
	''' looks for the same key. If a match is found, that row is overwritten in place instead of a
	''' duplicate being added. A new row is appended only when no match exists or nothing is loaded.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objComentarioInfo As ComentarioInfo)

		Try
			'Valida os dados de entrada
			ValidaDados(objComentarioInfo)

			If RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor. The EOF test below reads a cursor left at EOF
				' as "no row with this key".
				FindByPrimaryKey(objComentarioInfo)

				If DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Key columns are copied without null checks. ValidaDados has already rejected missing
			' string keys and the default date.
			NumDoc_Com = objComentarioInfo.NumDoc_Com
			User_Com = objComentarioInfo.User_Com
			DataHora_Com = objComentarioInfo.DataHora_Com
			Tipo_Com = objComentarioInfo.Tipo_Com
			UsrLogin_Com = objComentarioInfo.UsrLogin_Com
			CodGrupo_Com = objComentarioInfo.CodGrupo_Com


			' The three nullable columns keep their null state. A null in the info object is
			' written as a column null rather than a default value, which matches GetInfoData
			' leaving them unset when they are null.
			If objComentarioInfo.IsColumnNull(objComentarioInfo.ColumnNames.Empresa_Com) Then
				MyBase.SetColumnNull(objComentarioInfo.ColumnNames.Empresa_Com)
			Else
				Empresa_Com = objComentarioInfo.Empresa_Com
			End If
			If objComentarioInfo.IsColumnNull(objComentarioInfo.ColumnNames.Comentario_Com) Then
				MyBase.SetColumnNull(objComentarioInfo.ColumnNames.Comentario_Com)
			Else
				Comentario_Com = objComentarioInfo.Comentario_Com
			End If
			If objComentarioInfo.IsColumnNull(objComentarioInfo.ColumnNames.Categoria_Com) Then
				MyBase.SetColumnNull(objComentarioInfo.ColumnNames.Categoria_Com)
			Else
				Categoria_Com = objComentarioInfo.Categoria_Com
			End If
			' Excluido_Com is copied without a null check, unlike the three columns above.
			Excluido_Com = objComentarioInfo.Excluido_Com

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Validates first, then hands the whole info object to the base Insert. The current row of
	''' this entity plays no part here.
	''' </summary>
	Public Sub Insert(ByVal objComentarioInfo As ComentarioInfo)

		Try
			'Valida os dados de entrada
			ValidaDados(objComentarioInfo)

			MyBase.Insert(objComentarioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Applies the same validation as Insert before calling the base Alter. A missing key field
	''' raises ExceptionValoresInvalidos before any base call is made.
	''' </summary>
	Public Sub Alter(ByVal objComentarioInfo As ComentarioInfo)

		Try
			'Valida os dados de entrada
			ValidaDados(objComentarioInfo)

			MyBase.Alter(objComentarioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "Delete"
	''' <summary>
	''' Builds a ComentarioInfo that holds only the six key values and forwards it to the overload
	''' below, so both Delete paths share the same steps.
	''' </summary>
	Public Sub Delete(ByVal CodGrupo_Com As String, ByVal DataHora_Com As DateTime, ByVal NumDoc_Com As String, ByVal Tipo_Com As Byte, ByVal User_Com As String, ByVal UsrLogin_Com As String)

		Try

			ValidaDELETE(CodGrupo_Com,DataHora_Com,NumDoc_Com,Tipo_Com,User_Com,UsrLogin_Com)

			Dim objComentarioInfo As New ComentarioInfo
			objComentarioInfo.NumDoc_Com = NumDoc_Com
			objComentarioInfo.User_Com = User_Com
			objComentarioInfo.DataHora_Com = DataHora_Com
			objComentarioInfo.Tipo_Com = Tipo_Com
			objComentarioInfo.UsrLogin_Com = UsrLogin_Com
			objComentarioInfo.CodGrupo_Com = CodGrupo_Com

			Delete(objComentarioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Passes the info to the base Delete. Then, if rows are loaded, it also removes the row with
	''' the same key from the loaded recordset, so the local rows stay in step without a reload.
	''' </summary>
	Public Sub Delete(ByVal objComentarioInfo As ComentarioInfo)
		Dim objComentario As New Comentario

		Try
			ValidaDELETE(objComentarioInfo.CodGrupo_Com, objComentarioInfo.DataHora_Com, objComentarioInfo.NumDoc_Com, objComentarioInfo.Tipo_Com, objComentarioInfo.User_Com, objComentarioInfo.UsrLogin_Com)

			MyBase.Delete(objComentarioInfo)

			If RowCount <> 0 Then		
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored once the search and removal are done.
				ArmazenarPosicaoEFiltro()
				' A fresh info object with only the key fields is used for the search, so non-key
				' values in the argument cannot affect which row is found.
				Dim objComentarioInfoExiste As New ComentarioInfo
				objComentarioInfoExiste.NumDoc_Com = objComentarioInfo.NumDoc_Com
				objComentarioInfoExiste.User_Com = objComentarioInfo.User_Com
				objComentarioInfoExiste.DataHora_Com = objComentarioInfo.DataHora_Com
				objComentarioInfoExiste.Tipo_Com = objComentarioInfo.Tipo_Com
				objComentarioInfoExiste.UsrLogin_Com = objComentarioInfo.UsrLogin_Com
				objComentarioInfoExiste.CodGrupo_Com = objComentarioInfo.CodGrupo_Com

				FindByPrimaryKey(objComentarioInfoExiste)

				' EOF after the search means no loaded row has this key. In that case the loaded
				' rows are left untouched.
				If Not DefaultView.EOF Then
					' Deletes only the current row, the one the search found. AcceptChanges on
					' that same row follows immediately, so the removal is not left pending in the
					' recordset.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

	''' <summary>
	''' Copies the current row into a new ComentarioInfo, the reverse of what AddNew does.
	''' </summary>
	Public Function GetInfoData() As ComentarioInfo

		Dim objComentarioInfo As New ComentarioInfo

		' This is false when the cursor is at BOF or EOF, where there is no current row. In that
		' case a ComentarioInfo with no values set is returned.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			objComentarioInfo.NumDoc_Com = Me.NumDoc_Com
			objComentarioInfo.User_Com = Me.User_Com
			objComentarioInfo.DataHora_Com = Me.DataHora_Com
			objComentarioInfo.Tipo_Com = Me.Tipo_Com
			objComentarioInfo.UsrLogin_Com = Me.UsrLogin_Com
			objComentarioInfo.CodGrupo_Com = Me.CodGrupo_Com

			' Nullable columns are copied only when they are not null. The returned object then
			' keeps its own null state for them, and passing it back to AddNew writes them as
			' column nulls.
			If Not Me.IsColumnNull("Empresa_Com") Then
				objComentarioInfo.Empresa_Com = Me.Empresa_Com
			End If

			If Not Me.IsColumnNull("Comentario_Com") Then
				objComentarioInfo.Comentario_Com = Me.Comentario_Com
			End If

			If Not Me.IsColumnNull("Categoria_Com") Then
				objComentarioInfo.Categoria_Com = Me.Categoria_Com
			End If

			objComentarioInfo.Excluido_Com = Me.Excluido_Com
		End If
		Return objComentarioInfo
	End Function
		''' <summary>
		''' Factories for the ADO parameter of each column. Every read calls CriaADODBAParameter
		''' again and nothing is cached here. The names carry "@", which GetInsertCommand and
		''' AddJoinCondition strip off to get the column name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class Parameters 

		Public Shared ReadOnly Property NumDoc_Com As UAUADODB.Parameter
			Get
				' The string columns use VarChar sizes of 100, 8, 255, 255 and 30. The fixed-size
				' types pass 0 as their size.
				Return UAUADODBUtil.CriaADODBAParameter("@NumDoc_Com", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property User_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@User_Com", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataHora_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataHora_Com", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Com", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrLogin_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrLogin_Com", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property CodGrupo_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrupo_Com", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Com", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Comentario_Com As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 − 1, the NText maximum length in characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Comentario_Com", System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Categoria_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Categoria_Com", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Excluido_Com As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Excluido_Com", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class

	''' <summary>
	''' Instance-property twin of ColumnNames for COM callers, returned by ColumnNamesCOM. Its
	''' strings are identical to the constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ComentarioColumnNames
		Public ReadOnly Property NumDoc_Com As String
			Get
				Return "NumDoc_Com"
			End Get
		End Property
		Public ReadOnly Property User_Com As String
			Get
				Return "User_Com"
			End Get
		End Property
		Public ReadOnly Property DataHora_Com As String
			Get
				Return "DataHora_Com"
			End Get
		End Property
		Public ReadOnly Property Tipo_Com As String
			Get
				Return "Tipo_Com"
			End Get
		End Property
		Public ReadOnly Property UsrLogin_Com As String
			Get
				Return "UsrLogin_Com"
			End Get
		End Property
		Public ReadOnly Property CodGrupo_Com As String
			Get
				Return "CodGrupo_Com"
			End Get
		End Property
		Public ReadOnly Property Empresa_Com As String
			Get
				Return "Empresa_Com"
			End Get
		End Property
		Public ReadOnly Property Comentario_Com As String
			Get
				Return "Comentario_Com"
			End Get
		End Property
		Public ReadOnly Property Categoria_Com As String
			Get
				Return "Categoria_Com"
			End Get
		End Property
		Public ReadOnly Property Excluido_Com As String
			Get
				Return "Excluido_Com"
			End Get
		End Property


	End Class

	''' <summary>
	''' Compile-time column names used by the Where, Aggregate and Join tear-offs. Each value equals
	''' the matching parameter name without its "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class ColumnNames 
		Public Const NumDoc_Com As String = "NumDoc_Com"
		Public Const User_Com As String = "User_Com"
		Public Const DataHora_Com As String = "DataHora_Com"
		Public Const Tipo_Com As String = "Tipo_Com"
		Public Const UsrLogin_Com As String = "UsrLogin_Com"
		Public Const CodGrupo_Com As String = "CodGrupo_Com"
		Public Const Empresa_Com As String = "Empresa_Com"
		Public Const Comentario_Com As String = "Comentario_Com"
		Public Const Categoria_Com As String = "Categoria_Com"
		Public Const Excluido_Com As String = "Excluido_Com"


	End Class

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private class MyFields
		Public Property NumDoc_Com As UAUADODB.Field
		Public Property User_Com As UAUADODB.Field
		Public Property DataHora_Com As UAUADODB.Field
		Public Property Tipo_Com As UAUADODB.Field
		Public Property UsrLogin_Com As UAUADODB.Field
		Public Property CodGrupo_Com As UAUADODB.Field
		Public Property Empresa_Com As UAUADODB.Field
		Public Property Comentario_Com As UAUADODB.Field
		Public Property Categoria_Com As UAUADODB.Field
		Public Property Excluido_Com As UAUADODB.Field


	End Class
	''' <summary>
	''' Single per-entity instance shared by all the typed properties.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' Builds equality filters on this entity's query. Each column property returns a cached
	''' WhereParameter, creating and registering it through TearOff on the first read. Reading
	''' Where.X several times therefore sets only one condition on X.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Lazily created once per WhereClause. Every column property below goes through it when
		''' its cache is empty.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		Public ReadOnly Property NumDoc_Com() As WhereParameter
			Get
				If _NumDoc_Com_W Is Nothing Then
					_NumDoc_Com_W = TearOff.NumDoc_Com
				End If
				Return _NumDoc_Com_W
			End Get
		End Property

		Public ReadOnly Property User_Com() As WhereParameter
			Get
				If _User_Com_W Is Nothing Then
					_User_Com_W = TearOff.User_Com
				End If
				Return _User_Com_W
			End Get
		End Property

		Public ReadOnly Property DataHora_Com() As WhereParameter
			Get
				If _DataHora_Com_W Is Nothing Then
					_DataHora_Com_W = TearOff.DataHora_Com
				End If
				Return _DataHora_Com_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Com() As WhereParameter
			Get
				If _Tipo_Com_W Is Nothing Then
					_Tipo_Com_W = TearOff.Tipo_Com
				End If
				Return _Tipo_Com_W
			End Get
		End Property

		Public ReadOnly Property UsrLogin_Com() As WhereParameter
			Get
				If _UsrLogin_Com_W Is Nothing Then
					_UsrLogin_Com_W = TearOff.UsrLogin_Com
				End If
				Return _UsrLogin_Com_W
			End Get
		End Property

		Public ReadOnly Property CodGrupo_Com() As WhereParameter
			Get
				If _CodGrupo_Com_W Is Nothing Then
					_CodGrupo_Com_W = TearOff.CodGrupo_Com
				End If
				Return _CodGrupo_Com_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Com() As WhereParameter
			Get
				If _Empresa_Com_W Is Nothing Then
					_Empresa_Com_W = TearOff.Empresa_Com
				End If
				Return _Empresa_Com_W
			End Get
		End Property

		Public ReadOnly Property Comentario_Com() As WhereParameter
			Get
				If _Comentario_Com_W Is Nothing Then
					_Comentario_Com_W = TearOff.Comentario_Com
				End If
				Return _Comentario_Com_W
			End Get
		End Property

		Public ReadOnly Property Categoria_Com() As WhereParameter
			Get
				If _Categoria_Com_W Is Nothing Then
					_Categoria_Com_W = TearOff.Categoria_Com
				End If
				Return _Categoria_Com_W
			End Get
		End Property

		Public ReadOnly Property Excluido_Com() As WhereParameter
			Get
				If _Excluido_Com_W Is Nothing Then
					_Excluido_Com_W = TearOff.Excluido_Com
				End If
				Return _Excluido_Com_W
			End Get
		End Property

		Private _NumDoc_Com_W As WhereParameter = Nothing
		Private _User_Com_W As WhereParameter = Nothing
		Private _DataHora_Com_W As WhereParameter = Nothing
		Private _Tipo_Com_W As WhereParameter = Nothing
		Private _UsrLogin_Com_W As WhereParameter = Nothing
		Private _CodGrupo_Com_W As WhereParameter = Nothing
		Private _Empresa_Com_W As WhereParameter = Nothing
		Private _Comentario_Com_W As WhereParameter = Nothing
		Private _Categoria_Com_W As WhereParameter = Nothing
		Private _Excluido_Com_W As WhereParameter = Nothing


		''' <summary>
		''' Drops the cached parameters and flushes them from the entity's Query in one step. This
		''' keeps the two in step: after a reset, the next read of a column property registers a
		''' fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()
			
			_NumDoc_Com_W = Nothing
			_User_Com_W = Nothing
			_DataHora_Com_W = Nothing
			_Tipo_Com_W = Nothing
			_UsrLogin_Com_W = Nothing
			_CodGrupo_Com_W = Nothing
			_Empresa_Com_W = Nothing
			_Comentario_Com_W = Nothing
			_Categoria_Com_W = Nothing
			_Excluido_Com_W = Nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the WhereClause properties, each read here creates and registers a new
		''' WhereParameter with Operand.Equal. Reading TearOff.X twice therefore adds two conditions
		''' on X.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property NumDoc_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumDoc_Com, Parameters.NumDoc_Com, WhereParameter.Operand.Equal)
					' Registered under the entity's QuerySource, which ties the condition to this
					' table within the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property User_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.User_Com, Parameters.User_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataHora_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataHora_Com, Parameters.DataHora_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Tipo_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_Com, Parameters.Tipo_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrLogin_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrLogin_Com, Parameters.UsrLogin_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodGrupo_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodGrupo_Com, Parameters.CodGrupo_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Empresa_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_Com, Parameters.Empresa_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Comentario_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Comentario_Com, Parameters.Comentario_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Categoria_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Categoria_Com, Parameters.Categoria_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Excluido_Com() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Excluido_Com, Parameters.Excluido_Com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates. The column properties cache one AggregateParameter per
	''' column, while TearOff creates and registers a fresh one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazily created once per AggregateClause and reused by every column property whose cache
		''' is empty.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumDoc_Com() As AggregateParameter
			Get
				If _NumDoc_Com_W Is Nothing Then
					_NumDoc_Com_W = TearOff.NumDoc_Com
				End If
				Return _NumDoc_Com_W
			End Get
		End Property

		Public ReadOnly Property User_Com() As AggregateParameter
			Get
				If _User_Com_W Is Nothing Then
					_User_Com_W = TearOff.User_Com
				End If
				Return _User_Com_W
			End Get
		End Property

		Public ReadOnly Property DataHora_Com() As AggregateParameter
			Get
				If _DataHora_Com_W Is Nothing Then
					_DataHora_Com_W = TearOff.DataHora_Com
				End If
				Return _DataHora_Com_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Com() As AggregateParameter
			Get
				If _Tipo_Com_W Is Nothing Then
					_Tipo_Com_W = TearOff.Tipo_Com
				End If
				Return _Tipo_Com_W
			End Get
		End Property

		Public ReadOnly Property UsrLogin_Com() As AggregateParameter
			Get
				If _UsrLogin_Com_W Is Nothing Then
					_UsrLogin_Com_W = TearOff.UsrLogin_Com
				End If
				Return _UsrLogin_Com_W
			End Get
		End Property

		Public ReadOnly Property CodGrupo_Com() As AggregateParameter
			Get
				If _CodGrupo_Com_W Is Nothing Then
					_CodGrupo_Com_W = TearOff.CodGrupo_Com
				End If
				Return _CodGrupo_Com_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Com() As AggregateParameter
			Get
				If _Empresa_Com_W Is Nothing Then
					_Empresa_Com_W = TearOff.Empresa_Com
				End If
				Return _Empresa_Com_W
			End Get
		End Property

		Public ReadOnly Property Comentario_Com() As AggregateParameter
			Get
				If _Comentario_Com_W Is Nothing Then
					_Comentario_Com_W = TearOff.Comentario_Com
				End If
				Return _Comentario_Com_W
			End Get
		End Property

		Public ReadOnly Property Categoria_Com() As AggregateParameter
			Get
				If _Categoria_Com_W Is Nothing Then
					_Categoria_Com_W = TearOff.Categoria_Com
				End If
				Return _Categoria_Com_W
			End Get
		End Property

		Public ReadOnly Property Excluido_Com() As AggregateParameter
			Get
				If _Excluido_Com_W Is Nothing Then
					_Excluido_Com_W = TearOff.Excluido_Com
				End If
				Return _Excluido_Com_W
			End Get
		End Property

		Private _NumDoc_Com_W As AggregateParameter = Nothing
		Private _User_Com_W As AggregateParameter = Nothing
		Private _DataHora_Com_W As AggregateParameter = Nothing
		Private _Tipo_Com_W As AggregateParameter = Nothing
		Private _UsrLogin_Com_W As AggregateParameter = Nothing
		Private _CodGrupo_Com_W As AggregateParameter = Nothing
		Private _Empresa_Com_W As AggregateParameter = Nothing
		Private _Comentario_Com_W As AggregateParameter = Nothing
		Private _Categoria_Com_W As AggregateParameter = Nothing
		Private _Excluido_Com_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cache and the Query's aggregate parameters together. Afterwards, the next
		''' read of a column property registers a new aggregate parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumDoc_Com_W = Nothing
		_User_Com_W = Nothing
		_DataHora_Com_W = Nothing
		_Tipo_Com_W = Nothing
		_UsrLogin_Com_W = Nothing
		_CodGrupo_Com_W = Nothing
		_Empresa_Com_W = Nothing
		_Comentario_Com_W = Nothing
		_Categoria_Com_W = Nothing
		_Excluido_Com_W = Nothing

		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumDoc_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumDoc_Com, Parameters.NumDoc_Com)
					' Unlike the where tear-off, no table name is passed when the parameter is
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property User_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.User_Com, Parameters.User_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataHora_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataHora_Com, Parameters.DataHora_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Tipo_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Com, Parameters.Tipo_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrLogin_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrLogin_Com, Parameters.UsrLogin_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CodGrupo_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodGrupo_Com, Parameters.CodGrupo_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Empresa_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Com, Parameters.Empresa_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Comentario_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Comentario_Com, Parameters.Comentario_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Categoria_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Categoria_Com, Parameters.Categoria_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Excluido_Com() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Excluido_Com, Parameters.Excluido_Com)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the entity's join list. The JoinParameter's JoinConditions
	''' dictionary, keyed by column text, holds the actual conditions and prevents duplicates. The
	''' per-column fields below only cache what TearOff returned.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class JoinClause 
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself rather than this JoinClause,
					' so it reads and adds to the same dictionary.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The result column is added to the joined table's list, not to this entity's own columns.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the per-column cache together, so no cached property keeps
		''' returning a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumDoc_Com_J = Nothing
			Me._User_Com_J = Nothing
			Me._DataHora_Com_J = Nothing
			Me._Tipo_Com_J = Nothing
			Me._UsrLogin_Com_J = Nothing
			Me._CodGrupo_Com_J = Nothing
			Me._Empresa_Com_J = Nothing
			Me._Comentario_Com_J = Nothing
			Me._Categoria_Com_J = Nothing
			Me._Excluido_Com_J = Nothing
		End Sub

		''' <summary>
		''' Finds or adds a condition keyed by column text. With no FromJoinClause the key is the
		''' bare column, e.g. Parameters.User_Com gives "User_Com". With a FromJoinClause whose
		''' JoinedAlias is "C2", the key is "[C2].[User_Com]". An existing key is reused as is, so
		''' the Operand passed on a later call has no effect for it.
		''' </summary>
		Public Function AddJoinCondition(  ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As  WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		Dim _columnName as String

		If FromJoinClause is Nothing then
			_columnName = ColumnParameter.Name.Replace("@","")
		Else
			_columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" +  ColumnParameter.Name.Replace("@","") + "]"
		End if
		
		Dim _join As JoinCondition

		If Me._joinparameter.JoinConditions.ContainsKey(_columnName) then	
			_join = Me._joinparameter.JoinConditions(_columnName)
		Else
			' A bare-column key equals the key the TearOff properties use, so
			' AddJoinCondition(Nothing, Parameters.X) and the X property return the same
			' condition. Whichever call creates it decides its last argument: Nothing here,
			' "Comentario" in the tear-off.
			_join = New JoinCondition(_columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(_join)
		End if

		Return _join

	End Function
		''' <summary>
		''' The cache lives on this JoinClause instance. JoinsProxy builds a new JoinClause on each
		''' lookup, so the cache spans uses of one returned object, while the dictionary keeps the
		''' condition across lookups.
		''' </summary>
		Public ReadOnly Property NumDoc_Com() As JoinCondition
			Get
				If _NumDoc_Com_J Is Nothing Then
					_NumDoc_Com_J = TearOff.NumDoc_Com
				End If
				Return _NumDoc_Com_J
			End Get
		End Property

		Public ReadOnly Property User_Com() As JoinCondition
			Get
				If _User_Com_J Is Nothing Then
					_User_Com_J = TearOff.User_Com
				End If
				Return _User_Com_J
			End Get
		End Property

		Public ReadOnly Property DataHora_Com() As JoinCondition
			Get
				If _DataHora_Com_J Is Nothing Then
					_DataHora_Com_J = TearOff.DataHora_Com
				End If
				Return _DataHora_Com_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Com() As JoinCondition
			Get
				If _Tipo_Com_J Is Nothing Then
					_Tipo_Com_J = TearOff.Tipo_Com
				End If
				Return _Tipo_Com_J
			End Get
		End Property

		Public ReadOnly Property UsrLogin_Com() As JoinCondition
			Get
				If _UsrLogin_Com_J Is Nothing Then
					_UsrLogin_Com_J = TearOff.UsrLogin_Com
				End If
				Return _UsrLogin_Com_J
			End Get
		End Property

		Public ReadOnly Property CodGrupo_Com() As JoinCondition
			Get
				If _CodGrupo_Com_J Is Nothing Then
					_CodGrupo_Com_J = TearOff.CodGrupo_Com
				End If
				Return _CodGrupo_Com_J
			End Get
		End Property

		Public ReadOnly Property Empresa_Com() As JoinCondition
			Get
				If _Empresa_Com_J Is Nothing Then
					_Empresa_Com_J = TearOff.Empresa_Com
				End If
				Return _Empresa_Com_J
			End Get
		End Property

		Public ReadOnly Property Comentario_Com() As JoinCondition
			Get
				If _Comentario_Com_J Is Nothing Then
					_Comentario_Com_J = TearOff.Comentario_Com
				End If
				Return _Comentario_Com_J
			End Get
		End Property

		Public ReadOnly Property Categoria_Com() As JoinCondition
			Get
				If _Categoria_Com_J Is Nothing Then
					_Categoria_Com_J = TearOff.Categoria_Com
				End If
				Return _Categoria_Com_J
			End Get
		End Property

		Public ReadOnly Property Excluido_Com() As JoinCondition
			Get
				If _Excluido_Com_J Is Nothing Then
					_Excluido_Com_J = TearOff.Excluido_Com
				End If
				Return _Excluido_Com_J
			End Get
		End Property

		Private _NumDoc_Com_J As JoinCondition = Nothing
		Private _User_Com_J As JoinCondition = Nothing
		Private _DataHora_Com_J As JoinCondition = Nothing
		Private _Tipo_Com_J As JoinCondition = Nothing
		Private _UsrLogin_Com_J As JoinCondition = Nothing
		Private _CodGrupo_Com_J As JoinCondition = Nothing
		Private _Empresa_Com_J As JoinCondition = Nothing
		Private _Comentario_Com_J As JoinCondition = Nothing
		Private _Categoria_Com_J As JoinCondition = Nothing
		Private _Excluido_Com_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property returns the condition already stored under the column name, or creates one
		''' with Operand.Equal and "Comentario" as its last argument and adds it. Repeated reads
		''' therefore never add a second condition for a column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
		Public ReadOnly Property NumDoc_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumDoc_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.NumDoc_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.NumDoc_Com, Parameters.NumDoc_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property User_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.User_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.User_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.User_Com, Parameters.User_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property DataHora_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.DataHora_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.DataHora_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.DataHora_Com, Parameters.DataHora_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property Tipo_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Tipo_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.Tipo_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.Tipo_Com, Parameters.Tipo_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property UsrLogin_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.UsrLogin_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.UsrLogin_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.UsrLogin_Com, Parameters.UsrLogin_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property CodGrupo_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.CodGrupo_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.CodGrupo_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.CodGrupo_Com, Parameters.CodGrupo_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property Empresa_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Empresa_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.Empresa_Com, Parameters.Empresa_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property Comentario_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Comentario_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.Comentario_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.Comentario_Com, Parameters.Comentario_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property Categoria_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Categoria_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.Categoria_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.Categoria_Com, Parameters.Categoria_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property

		Public ReadOnly Property Excluido_Com() As JoinCondition
			Get
				
				Dim joinCond As JoinCondition
					
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Excluido_Com ) then
					joinCond = Me._clause.JoinConditions(ColumnNames.Excluido_Com)
				Else

					joinCond = New JoinCondition(ColumnNames.Excluido_Com, Parameters.Excluido_Com, "", WhereParameter.Operand.Equal, False, Nothing, "Comentario")
					Me._clause.AddJoinCondition( joinCond)

				End If

				Return joinCond

			End Get
		End Property


		Private _clause as JoinParameter
		End Class
	
	End Class

	''' <summary>
	''' Join list exposed by the entity's Joins property and registered with its Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. For a known alias it wraps the stored
		''' JoinParameter in a new JoinClause on every call, so two lookups of the same alias share
		''' conditions but not the JoinClause caches.
		''' </summary>
		Default Public ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
			Get
				If Me.Contains( JoinedAlias) Then
					Return new JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
End Class
