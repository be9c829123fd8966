' Gives typed access to rows of the OcorrenciaEnvioLote table on top of SqlClientEntity and builds
' the ADO insert, update and delete commands for them. Each column appears in parallel sets: a
' Parameters factory with name, SQL type and size, a ColumnNames constant, a typed property and an
' s_ string property read through GetField, plus lazily cached where, aggregate and join helpers
' that register on the entity's Query. The AddNew, Insert and Alter overloads taking an
' OcorrenciaEnvioLoteInfo all run ValidaDados before writing. Delete by key builds an Info object
' and delegates to the Info overload, which deletes in the base and then also drops the matching
' row from the loaded view. The primary key is the pair NumOcorrencia_ocEvLt and NumRecLot_ocEvLt,
' used in that order by LoadByPrimaryKey, GetDeleteCommand and GetPrimaryKeyFields.
#Region "Imports"
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

''' <summary>
''' Column-specific layer for the OcorrenciaEnvioLote table; it is MustInherit, so it is used
''' through a derived class, and it leaves loading, row navigation and null handling to
''' SqlClientEntity while supplying the commands through its Get...Command overrides.
''' </summary>
Public MustInherit Class _OcorrenciaEnvioLote
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, passed together with the column name to GetField by each typed
	''' property; the instance is created with the entity and never replaced.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "Constructor"
	Public Sub New()
		' QuerySource names the table; the select, insert and delete texts built here and every
		' where condition registered through WhereClause use this value, so changing it redirects
		' all of them.
		Me.QuerySource = "OcorrenciaEnvioLote"
	End Sub

	''' <summary>
	''' Plain override that only calls the base; use the overload taking an OcorrenciaEnvioLoteInfo
	''' to get validation and field copying.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region "LoadAll Methods"
	Public Function LoadAll() As Boolean

		' An unfiltered select needs no parameters, so Nothing is passed as the parameter list;
		' the Boolean returned is whatever LoadFromSql reports.
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parms, CommandTypeEnum.adCmdText)

	End Function

#End Region

#Region "LoadByPrimaryKey Method"

	Public Overridable Function LoadByPrimaryKey(ByVal NumOcorrencia_ocEvLt As Int32, ByVal NumRecLot_ocEvLt As Int64) As Boolean

		' The ListDictionary is keyed by Parameter objects with the key values as entries, added
		' in the same order as GetPrimaryKeyFields and GetDeleteCommand: NumOcorrencia_ocEvLt
		' first, then NumRecLot_ocEvLt.
		Dim parms As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		parms.Add(_OcorrenciaEnvioLote.Parameters.NumOcorrencia_ocEvLt, NumOcorrencia_ocEvLt)
		parms.Add(_OcorrenciaEnvioLote.Parameters.NumRecLot_ocEvLt, NumRecLot_ocEvLt)

		' The statement starts with the text CriaDeclaracaoParametros produces from the two
		' parameters and continues with the SELECT, so the condition appended from
		' GetWherePrimaryKey is part of the same batch; for keys 7 and 1500 the dictionary carries
		' those two values into LoadFromSql alongside the text.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
		strWhere = GetWherePrimaryKey()
		strSQL += strWhere

		Return MyBase.LoadFromSql(strSQL, parms, CommandTypeEnum.adCmdText)

	End Function

#End Region

#Region "ColumnNames COM"
	Public Function ColumnNamesCOM() As OcorrenciaEnvioLoteColumnNames
		' A Static local in an instance method is kept per instance, so each entity creates its
		' own OcorrenciaEnvioLoteColumnNames on the first call and returns that same object on
		' every later call.
		Static objColumnNamesCOM As OcorrenciaEnvioLoteColumnNames
		If objColumnNamesCOM Is Nothing Then
			objColumnNamesCOM = New OcorrenciaEnvioLoteColumnNames()
		End If
		Return objColumnNamesCOM
	End Function
#End Region

#Region "Properties"

	''' <summary>
	''' Each typed property passes its MyFields slot and ColumnNames constant to GetField and
	''' converts with the matching base accessor; Int64 here pairs with the BigInt parameter and
	''' GetLong/SetLong. A null column is read through the base getter with no check, so callers
	''' that must tell null apart should test IsColumnNull or use the s_ property.
	''' </summary>
	Public Overridable Property NumRecLot_ocEvLt() As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumRecLot_ocEvLt, ColumnNames.NumRecLot_ocEvLt))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.NumRecLot_ocEvLt, ColumnNames.NumRecLot_ocEvLt), Value)
		End Set
	End Property

	Public Overridable Property CodOcorrencia_ocEvLt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodOcorrencia_ocEvLt, ColumnNames.CodOcorrencia_ocEvLt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodOcorrencia_ocEvLt, ColumnNames.CodOcorrencia_ocEvLt), Value)
		End Set
	End Property

	Public Overridable Property Descicao_ocEvLt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descicao_ocEvLt, ColumnNames.Descicao_ocEvLt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descicao_ocEvLt, ColumnNames.Descicao_ocEvLt), Value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter, so stored values range from 0 to 255.
	''' </summary>
	Public Overridable Property TipoOcorrencia_ocEvLt() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoOcorrencia_ocEvLt, ColumnNames.TipoOcorrencia_ocEvLt))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoOcorrencia_ocEvLt, ColumnNames.TipoOcorrencia_ocEvLt), Value)
		End Set
	End Property

	Public Overridable Property Localizacao_ocEvLt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Localizacao_ocEvLt, ColumnNames.Localizacao_ocEvLt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Localizacao_ocEvLt, ColumnNames.Localizacao_ocEvLt), Value)
		End Set
	End Property

	Public Overridable Property NumOcorrencia_ocEvLt() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOcorrencia_ocEvLt, ColumnNames.NumOcorrencia_ocEvLt))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumOcorrencia_ocEvLt, ColumnNames.NumOcorrencia_ocEvLt), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime pairs with the DateTime parameter used for inserts, updates and where conditions on
	''' this column.
	''' </summary>
	Public Overridable Property DtAlteracao_ocEvLt() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_ocEvLt, ColumnNames.DtAlteracao_ocEvLt))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_ocEvLt, ColumnNames.DtAlteracao_ocEvLt), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_ocEvLt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ocEvLt, ColumnNames.UsrAlt_ocEvLt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_ocEvLt, ColumnNames.UsrAlt_ocEvLt), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean pairs with the Bit parameter of this column.
	''' </summary>
	Public Overridable Property OrigemOcorrencia_ocEvLt() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.OrigemOcorrencia_ocEvLt, ColumnNames.OrigemOcorrencia_ocEvLt))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.OrigemOcorrencia_ocEvLt, ColumnNames.OrigemOcorrencia_ocEvLt), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties map a null column to String.Empty on read and an empty string to a null
	''' column on write. In VB, comparing Nothing with String.Empty by = gives True, so assigning
	''' Nothing also sets the column to null. Other text is converted by the base SetLongAsString
	''' and written through the typed property, so "42" stores 42 in NumRecLot_ocEvLt.
	''' </summary>
	Public Overridable Property s_NumRecLot_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumRecLot_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumRecLot_ocEvLt, ColumnNames.NumRecLot_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumRecLot_ocEvLt)
			Else
				Me.NumRecLot_ocEvLt = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns an empty value and a null column read back the same, both as String.Empty,
	''' and writing String.Empty stores null rather than an empty string.
	''' </summary>
	Public Overridable Property s_CodOcorrencia_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodOcorrencia_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodOcorrencia_ocEvLt, ColumnNames.CodOcorrencia_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodOcorrencia_ocEvLt)
			Else
				Me.CodOcorrencia_ocEvLt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descicao_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descicao_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descicao_ocEvLt, ColumnNames.Descicao_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descicao_ocEvLt)
			Else
				Me.Descicao_ocEvLt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoOcorrencia_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoOcorrencia_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoOcorrencia_ocEvLt, ColumnNames.TipoOcorrencia_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoOcorrencia_ocEvLt)
			Else
				Me.TipoOcorrencia_ocEvLt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Localizacao_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Localizacao_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Localizacao_ocEvLt, ColumnNames.Localizacao_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Localizacao_ocEvLt)
			Else
				Me.Localizacao_ocEvLt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumOcorrencia_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumOcorrencia_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOcorrencia_ocEvLt, ColumnNames.NumOcorrencia_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumOcorrencia_ocEvLt)
			Else
				Me.NumOcorrencia_ocEvLt = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text form of the date is whatever GetDateTimeAsString produces, and writing goes back
	''' through SetDateTimeAsString, so the two must agree on the format for a value to round-trip.
	''' </summary>
	Public Overridable Property s_DtAlteracao_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtAlteracao_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_ocEvLt, ColumnNames.DtAlteracao_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtAlteracao_ocEvLt)
			Else
				Me.DtAlteracao_ocEvLt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ocEvLt, ColumnNames.UsrAlt_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_ocEvLt)
			Else
				Me.UsrAlt_ocEvLt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Read and written through GetBooleanAsString and SetBooleanAsString, so the accepted text is
	''' whatever those base helpers handle.
	''' </summary>
	Public Overridable Property s_OrigemOcorrencia_ocEvLt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.OrigemOcorrencia_ocEvLt) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.OrigemOcorrencia_ocEvLt, ColumnNames.OrigemOcorrencia_ocEvLt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.OrigemOcorrencia_ocEvLt)
			Else
				Me.OrigemOcorrencia_ocEvLt = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause Proxy"
	''' <summary>
	''' Created on first access and kept for the entity's lifetime, so conditions picked through its
	''' cached properties stay registered in Query until WhereClause.WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If (_whereClause Is Nothing) Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Same lazy pattern as Where; the AggregateClause registers aggregate parameters on the
	''' entity's Query and is cleared with AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Insert & Create Parameter Methods"
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		' strSQL collects the bracketed column list and strParams one positional ? per parameter;
		' both end with a comma that the Format call trims with ToString(0, Length - 1).
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim strParams As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Column order in the INSERT is the order CreateParameters appends parameters, and the ?
		' placeholders are positional, so column list and values stay aligned because both come
		' from the same loop over cmd.Parameters.
		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			strSQL.Append("[")
			strSQL.Append(p.Name.Replace("@", ""))
			strSQL.Append("],")
			strParams.Append("?,")
		Next
		' With the nine parameters this yields INSERT INTO [OcorrenciaEnvioLote]
		' ([NumRecLot_ocEvLt],[CodOcorrencia_ocEvLt],...,[OrigemOcorrencia_ocEvLt]) VALUES
		' (?,?,?,?,?,?,?,?,?); CreateParameters always appends nine, so the trim never sees an
		' empty builder, where ToString(0, -1) would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
		strSQL.ToString(0, strSQL.Length - 1), strParams.ToString(0, strParams.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert; the SQL text comes entirely from GetSQLUpdate
	''' in the base class, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the two key parameters are appended, in the same order as LoadByPrimaryKey, and the
	''' text is the CriaDeclaracaoParametros output for them followed by a DELETE restricted by
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumOcorrencia_ocEvLt)
		cmd.Parameters.Append(Parameters.NumRecLot_ocEvLt)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Single source of the parameter order for insert and update: NumRecLot_ocEvLt comes first and
	''' NumOcorrencia_ocEvLt sixth, unlike the key order used elsewhere. Reordering these lines
	''' reorders the INSERT column list with them, and a new column here also needs a Parameters
	''' property whose name matches the column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumRecLot_ocEvLt)

		cmd.Parameters.Append(Parameters.CodOcorrencia_ocEvLt)

		cmd.Parameters.Append(Parameters.Descicao_ocEvLt)

		cmd.Parameters.Append(Parameters.TipoOcorrencia_ocEvLt)

		cmd.Parameters.Append(Parameters.Localizacao_ocEvLt)

		cmd.Parameters.Append(Parameters.NumOcorrencia_ocEvLt)

		cmd.Parameters.Append(Parameters.DtAlteracao_ocEvLt)

		cmd.Parameters.Append(Parameters.UsrAlt_ocEvLt)

		cmd.Parameters.Append(Parameters.OrigemOcorrencia_ocEvLt)

	End Sub

#End Region

#Region "Properties Methods"

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Dim pkfields(1) declares upper bound 1, so the array holds exactly two names.
		Dim pkfields(1) As String
		' Key order NumOcorrencia_ocEvLt then NumRecLot_ocEvLt matches the parameter order in
		' LoadByPrimaryKey and GetDeleteCommand.
		pkfields(0) = "NumOcorrencia_ocEvLt"
		pkfields(1) = "NumRecLot_ocEvLt"
		Return pkfields
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. For
	''' example, Index 3 rewinds and calls MoveNext three times. Index 0 or less stays at the
	''' rewound position. Index at or above RowCount steps RowCount - 1 times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' When RowCount is 0 or 1 the upper bound is below 0 and no MoveNext runs; with
			' RowCount 0 every Index of 0 or more lands in this branch, since 0 >= 0.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Joins Proxy"
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' On the first access the proxy is created and handed to Query.SetJoins, so the query
			' and this property share one list; later accesses return the same proxy without
			' registering it again.
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validações de Dados"

	''' <summary>
	''' The only check run before AddNew, Insert and Alter; exceptions from ValidaDadosNotNull pass
	''' through unchanged because Throw without an argument keeps the original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
		Try
			ValidaDadosNotNull(objOcorrenciaEnvioLoteInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumOcorrencia_ocEvLt As Int32, ByVal NumRecLot_ocEvLt As Int64)
	End Sub

	' VALIDAR TODAS AS COLUNAS NOT NULL QUE NECESSITA DE VALORES NAO NULL
	Private Sub ValidaDadosNotNull(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
		' Names of failing columns are collected into one comma-separated string so a single
		' exception reports all of them, trailing comma included: if CodOcorrencia_ocEvLt and
		' UsrAlt_ocEvLt are Nothing the list is "CodOcorrencia_ocEvLt,UsrAlt_ocEvLt,".
		Dim strMensagem As String = ""
		Try
			' Is Nothing tests only for a missing string; an empty string passes and is later
			' copied as an empty value by the typed setter.
			If objOcorrenciaEnvioLoteInfo.CodOcorrencia_ocEvLt Is Nothing Then
				strMensagem = strMensagem & "CodOcorrencia_ocEvLt" & ","
			End If
			If objOcorrenciaEnvioLoteInfo.Descicao_ocEvLt Is Nothing Then
				strMensagem = strMensagem & "Descicao_ocEvLt" & ","
			End If
			If objOcorrenciaEnvioLoteInfo.DtAlteracao_ocEvLt = "#12:00:00 AM#" Then
				strMensagem = strMensagem & "DtAlteracao_ocEvLt" & ","
			End If
			If objOcorrenciaEnvioLoteInfo.UsrAlt_ocEvLt Is Nothing Then
				strMensagem = strMensagem & "UsrAlt_ocEvLt" & ","
			End If

			' Thrown only when at least one column failed; an empty string goes as the first
			' argument and the list of column names as the second.
			If strMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before any row is touched, so invalid data leaves the loaded rows as they
	''' were.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
		Try
			'Valida dados do objeto antes da inclusao.
			ValidaDados(objOcorrenciaEnvioLoteInfo)

			' Verifica se já existe o registro
			If Me.RowCount <> 0 Then

				' When rows are loaded the Info object's key is searched first and a row is added
				' only on EOF, so on a match the assignments below write to the row current after
				' the search; with nothing loaded a new row is always added.
				MyBase.FindByPrimaryKey(objOcorrenciaEnvioLoteInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Every column is copied into the current row; Localizacao_ocEvLt is the one column
			' whose null state on the Info object is carried over with SetColumnNull, the rest are
			' assigned by value.
			Me.NumRecLot_ocEvLt = objOcorrenciaEnvioLoteInfo.NumRecLot_ocEvLt

			Me.CodOcorrencia_ocEvLt = objOcorrenciaEnvioLoteInfo.CodOcorrencia_ocEvLt

			Me.Descicao_ocEvLt = objOcorrenciaEnvioLoteInfo.Descicao_ocEvLt

			Me.TipoOcorrencia_ocEvLt = objOcorrenciaEnvioLoteInfo.TipoOcorrencia_ocEvLt

			If objOcorrenciaEnvioLoteInfo.IsColumnNull(objOcorrenciaEnvioLoteInfo.ColumnNames().Localizacao_ocEvLt) Then
				Me.SetColumnNull(objOcorrenciaEnvioLoteInfo.ColumnNames().Localizacao_ocEvLt)
			Else
				Me.Localizacao_ocEvLt = objOcorrenciaEnvioLoteInfo.Localizacao_ocEvLt
			End If

			Me.NumOcorrencia_ocEvLt = objOcorrenciaEnvioLoteInfo.NumOcorrencia_ocEvLt

			Me.DtAlteracao_ocEvLt = objOcorrenciaEnvioLoteInfo.DtAlteracao_ocEvLt

			Me.UsrAlt_ocEvLt = objOcorrenciaEnvioLoteInfo.UsrAlt_ocEvLt

			Me.OrigemOcorrencia_ocEvLt = objOcorrenciaEnvioLoteInfo.OrigemOcorrencia_ocEvLt

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'INSERT
	Public Overloads Sub Insert(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
		Try

			'Valida dados do objeto antes da inclusao.
			ValidaDados(objOcorrenciaEnvioLoteInfo)
			' Insert and Alter hand the Info object straight to the base after validation and
			' leave the loaded rows alone, unlike Delete, which also removes the matching loaded
			' row.
			MyBase.Insert(objOcorrenciaEnvioLoteInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	'UPDATE
	Public Overloads Sub Alter(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
		Try
			'Valida dados do objeto antes da alteracao.
			ValidaDados(objOcorrenciaEnvioLoteInfo)
			MyBase.Alter(objOcorrenciaEnvioLoteInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	'DELETE
	Public Overloads Sub Delete(ByVal NumOcorrencia_ocEvLt As Int32, ByVal NumRecLot_ocEvLt As Int64)
		' Builds an Info object carrying only the two key values, its other fields left at their
		' defaults, and delegates to the Info overload, which does the work.
		Try
			ValidaDELETE(NumOcorrencia_ocEvLt, NumRecLot_ocEvLt)
			Dim objOcorrenciaEnvioLoteInfo As New OcorrenciaEnvioLoteInfo()

			objOcorrenciaEnvioLoteInfo.NumOcorrencia_ocEvLt = NumOcorrencia_ocEvLt

			objOcorrenciaEnvioLoteInfo.NumRecLot_ocEvLt = NumRecLot_ocEvLt

			' Resolves to the Delete overload taking an OcorrenciaEnvioLoteInfo, so this call does
			' not recurse into the key overload.
			Delete(objOcorrenciaEnvioLoteInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
		Dim objOcorrenciaEnvioLote As New OcorrenciaEnvioLote
		Try

			ValidaDELETE(objOcorrenciaEnvioLoteInfo.NumOcorrencia_ocEvLt, objOcorrenciaEnvioLoteInfo.NumRecLot_ocEvLt)
			' The base delete runs first; the loaded rows are brought in line only afterwards, and
			' only when something is loaded.
			MyBase.Delete(objOcorrenciaEnvioLoteInfo)

			If Me.RowCount <> 0 Then
				' Position and filter are stored before the search because the EOF test below
				' relies on FindByPrimaryKey moving the cursor, and RestaurarPosicaoFiltro puts
				' them back after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh Info object with only the key fields is used for the search, so other
				' values on the caller's object play no part in it.
				Dim objOcorrenciaEnvioLoteInfoNovo As New OcorrenciaEnvioLoteInfo()

				objOcorrenciaEnvioLoteInfoNovo.NumOcorrencia_ocEvLt = objOcorrenciaEnvioLoteInfo.NumOcorrencia_ocEvLt

				objOcorrenciaEnvioLoteInfoNovo.NumRecLot_ocEvLt = objOcorrenciaEnvioLoteInfo.NumRecLot_ocEvLt

				MyBase.FindByPrimaryKey(objOcorrenciaEnvioLoteInfoNovo)
				' SE EOF NO DELETE, O RESGISTRO JA TINHA SIDO APAGADO NA BASE
				If Not Me.DefaultView.EOF Then
					' Delete followed by AcceptChanges on the current row takes the row out of the
					' loaded view, matching the delete already sent through the base.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#Region "Retorna Dados do objeto para Update, Insert, Delete"
	''' <summary>
	''' With no current row, where BOF or EOF is true, the returned object keeps its default
	''' values and no column is read.
	''' </summary>
	Public Function GetInfoData() As OcorrenciaEnvioLoteInfo
		' Filled from the typed properties, so each value passes through the same base accessors
		' and conversions used elsewhere in this class.
		Dim objOcorrenciaEnvioLoteInfo As New OcorrenciaEnvioLoteInfo()

		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

			objOcorrenciaEnvioLoteInfo.NumRecLot_ocEvLt = Me.NumRecLot_ocEvLt

			objOcorrenciaEnvioLoteInfo.CodOcorrencia_ocEvLt = Me.CodOcorrencia_ocEvLt

			objOcorrenciaEnvioLoteInfo.Descicao_ocEvLt = Me.Descicao_ocEvLt

			objOcorrenciaEnvioLoteInfo.TipoOcorrencia_ocEvLt = Me.TipoOcorrencia_ocEvLt

			' Localizacao_ocEvLt is skipped when null, so the Info object keeps its own default
			' for it; the other columns are read without a null check.
			If Not Me.IsColumnNull(ColumnNames.Localizacao_ocEvLt) Then
				objOcorrenciaEnvioLoteInfo.Localizacao_ocEvLt = Me.Localizacao_ocEvLt
			End If

			objOcorrenciaEnvioLoteInfo.NumOcorrencia_ocEvLt = Me.NumOcorrencia_ocEvLt

			objOcorrenciaEnvioLoteInfo.DtAlteracao_ocEvLt = Me.DtAlteracao_ocEvLt

			objOcorrenciaEnvioLoteInfo.UsrAlt_ocEvLt = Me.UsrAlt_ocEvLt

			objOcorrenciaEnvioLoteInfo.OrigemOcorrencia_ocEvLt = Me.OrigemOcorrencia_ocEvLt

		End If

		Return objOcorrenciaEnvioLoteInfo
	End Function
#End Region

#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access with name, SqlDbType and size; size
	''' 0 is passed for fixed-size types and the VarChar sizes are 6, 1000, 500 and 8. Names are "@"
	''' plus the exact column name, because GetInsertCommand and AddJoinCondition strip the "@" to
	''' get the column, so renaming one would put a wrong column into the generated SQL.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumRecLot_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRecLot_ocEvLt", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodOcorrencia_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodOcorrencia_ocEvLt", SqlDbType.VarChar, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Descicao_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descicao_ocEvLt", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property TipoOcorrencia_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoOcorrencia_ocEvLt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Localizacao_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Localizacao_ocEvLt", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property NumOcorrencia_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOcorrencia_ocEvLt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlteracao_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_ocEvLt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ocEvLt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property OrigemOcorrencia_ocEvLt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrigemOcorrencia_ocEvLt", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames COM Helper Class'"
	''' <summary>
	''' Exposed through ComClass as instance properties returning the same strings as the
	''' ColumnNames constants, which are marked ComVisible(False); ColumnNamesCOM hands out one
	''' instance per entity.
	''' </summary>
	<ComClass()>
	Public Class OcorrenciaEnvioLoteColumnNames

		Public ReadOnly Property NumRecLot_ocEvLt() As String
			Get
				Return "NumRecLot_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property CodOcorrencia_ocEvLt() As String
			Get
				Return "CodOcorrencia_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property Descicao_ocEvLt() As String
			Get
				Return "Descicao_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property TipoOcorrencia_ocEvLt() As String
			Get
				Return "TipoOcorrencia_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property Localizacao_ocEvLt() As String
			Get
				Return "Localizacao_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property NumOcorrencia_ocEvLt() As String
			Get
				Return "NumOcorrencia_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ocEvLt() As String
			Get
				Return "DtAlteracao_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ocEvLt() As String
			Get
				Return "UsrAlt_ocEvLt"
			End Get
		End Property

		Public ReadOnly Property OrigemOcorrencia_ocEvLt() As String
			Get
				Return "OrigemOcorrencia_ocEvLt"
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames Helper Class'"

	''' <summary>
	''' Column name constants used by the typed and s_ properties, IsColumnNull, and the where,
	''' aggregate and join helpers; each must equal the database column and its Parameters name
	''' without the "@".
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const NumRecLot_ocEvLt As String = "NumRecLot_ocEvLt"

		Public Const CodOcorrencia_ocEvLt As String = "CodOcorrencia_ocEvLt"

		Public Const Descicao_ocEvLt As String = "Descicao_ocEvLt"

		Public Const TipoOcorrencia_ocEvLt As String = "TipoOcorrencia_ocEvLt"

		Public Const Localizacao_ocEvLt As String = "Localizacao_ocEvLt"

		Public Const NumOcorrencia_ocEvLt As String = "NumOcorrencia_ocEvLt"

		Public Const DtAlteracao_ocEvLt As String = "DtAlteracao_ocEvLt"

		Public Const UsrAlt_ocEvLt As String = "UsrAlt_ocEvLt"

		Public Const OrigemOcorrencia_ocEvLt As String = "OrigemOcorrencia_ocEvLt"

	End Class

#End Region

#Region "Fields"
	''' <summary>
	''' Plain holder of one Field per column with no logic of its own; the typed properties pass
	''' these slots to GetField.
	''' </summary>
	Private Class MyFields

		Private _NumRecLot_ocEvLt As Field
		Private _CodOcorrencia_ocEvLt As Field
		Private _Descicao_ocEvLt As Field
		Private _TipoOcorrencia_ocEvLt As Field
		Private _Localizacao_ocEvLt As Field
		Private _NumOcorrencia_ocEvLt As Field
		Private _DtAlteracao_ocEvLt As Field
		Private _UsrAlt_ocEvLt As Field
		Private _OrigemOcorrencia_ocEvLt As Field

		Public Property NumRecLot_ocEvLt() As Field
			Get
				Return _NumRecLot_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_NumRecLot_ocEvLt = Value
			End Set
		End Property

		Public Property CodOcorrencia_ocEvLt() As Field
			Get
				Return _CodOcorrencia_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_CodOcorrencia_ocEvLt = Value
			End Set
		End Property

		Public Property Descicao_ocEvLt() As Field
			Get
				Return _Descicao_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_Descicao_ocEvLt = Value
			End Set
		End Property

		Public Property TipoOcorrencia_ocEvLt() As Field
			Get
				Return _TipoOcorrencia_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_TipoOcorrencia_ocEvLt = Value
			End Set
		End Property

		Public Property Localizacao_ocEvLt() As Field
			Get
				Return _Localizacao_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_Localizacao_ocEvLt = Value
			End Set
		End Property

		Public Property NumOcorrencia_ocEvLt() As Field
			Get
				Return _NumOcorrencia_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_NumOcorrencia_ocEvLt = Value
			End Set
		End Property

		Public Property DtAlteracao_ocEvLt() As Field
			Get
				Return _DtAlteracao_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_DtAlteracao_ocEvLt = Value
			End Set
		End Property

		Public Property UsrAlt_ocEvLt() As Field
			Get
				Return _UsrAlt_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_UsrAlt_ocEvLt = Value
			End Set
		End Property

		Public Property OrigemOcorrencia_ocEvLt() As Field
			Get
				Return _OrigemOcorrencia_ocEvLt
			End Get
			Set(ByVal Value As Field)
				_OrigemOcorrencia_ocEvLt = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds where conditions on the entity's Query. TearOff creates and registers a new
	''' WhereParameter on every access, while the named properties keep the first one per column, so
	''' repeated use of Where.NumRecLot_ocEvLt refers to a single condition and TearOff is the way
	''' to add a second condition on the same column.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If (_tearOff Is Nothing) Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumRecLot_ocEvLt() As WhereParameter
				Get
					' Every condition built here starts with Operand.Equal and is registered under
					' the entity's QuerySource before it is returned, so registration happens even
					' if the caller discards the returned object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRecLot_ocEvLt, Parameters.NumRecLot_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOcorrencia_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOcorrencia_ocEvLt, Parameters.CodOcorrencia_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descicao_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descicao_ocEvLt, Parameters.Descicao_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOcorrencia_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOcorrencia_ocEvLt, Parameters.TipoOcorrencia_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Localizacao_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Localizacao_ocEvLt, Parameters.Localizacao_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOcorrencia_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOcorrencia_ocEvLt, Parameters.NumOcorrencia_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_ocEvLt, Parameters.DtAlteracao_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ocEvLt, Parameters.UsrAlt_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemOcorrencia_ocEvLt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemOcorrencia_ocEvLt, Parameters.OrigemOcorrencia_ocEvLt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class

#End Region

		''' <summary>
		''' Cached after the first access; the cache is cleared only by WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumRecLot_ocEvLt() As WhereParameter
			Get
				If _NumRecLot_ocEvLt_W Is Nothing Then
					_NumRecLot_ocEvLt_W = TearOff.NumRecLot_ocEvLt
				End If
				Return _NumRecLot_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property CodOcorrencia_ocEvLt() As WhereParameter
			Get
				If _CodOcorrencia_ocEvLt_W Is Nothing Then
					_CodOcorrencia_ocEvLt_W = TearOff.CodOcorrencia_ocEvLt
				End If
				Return _CodOcorrencia_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property Descicao_ocEvLt() As WhereParameter
			Get
				If _Descicao_ocEvLt_W Is Nothing Then
					_Descicao_ocEvLt_W = TearOff.Descicao_ocEvLt
				End If
				Return _Descicao_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property TipoOcorrencia_ocEvLt() As WhereParameter
			Get
				If _TipoOcorrencia_ocEvLt_W Is Nothing Then
					_TipoOcorrencia_ocEvLt_W = TearOff.TipoOcorrencia_ocEvLt
				End If
				Return _TipoOcorrencia_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property Localizacao_ocEvLt() As WhereParameter
			Get
				If _Localizacao_ocEvLt_W Is Nothing Then
					_Localizacao_ocEvLt_W = TearOff.Localizacao_ocEvLt
				End If
				Return _Localizacao_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property NumOcorrencia_ocEvLt() As WhereParameter
			Get
				If _NumOcorrencia_ocEvLt_W Is Nothing Then
					_NumOcorrencia_ocEvLt_W = TearOff.NumOcorrencia_ocEvLt
				End If
				Return _NumOcorrencia_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ocEvLt() As WhereParameter
			Get
				If _DtAlteracao_ocEvLt_W Is Nothing Then
					_DtAlteracao_ocEvLt_W = TearOff.DtAlteracao_ocEvLt
				End If
				Return _DtAlteracao_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ocEvLt() As WhereParameter
			Get
				If _UsrAlt_ocEvLt_W Is Nothing Then
					_UsrAlt_ocEvLt_W = TearOff.UsrAlt_ocEvLt
				End If
				Return _UsrAlt_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property OrigemOcorrencia_ocEvLt() As WhereParameter
			Get
				If _OrigemOcorrencia_ocEvLt_W Is Nothing Then
					_OrigemOcorrencia_ocEvLt_W = TearOff.OrigemOcorrencia_ocEvLt
				End If
				Return _OrigemOcorrencia_ocEvLt_W
			End Get
		End Property

		Private _NumRecLot_ocEvLt_W As WhereParameter = Nothing
		Private _CodOcorrencia_ocEvLt_W As WhereParameter = Nothing
		Private _Descicao_ocEvLt_W As WhereParameter = Nothing
		Private _TipoOcorrencia_ocEvLt_W As WhereParameter = Nothing
		Private _Localizacao_ocEvLt_W As WhereParameter = Nothing
		Private _NumOcorrencia_ocEvLt_W As WhereParameter = Nothing
		Private _DtAlteracao_ocEvLt_W As WhereParameter = Nothing
		Private _UsrAlt_ocEvLt_W As WhereParameter = Nothing
		Private _OrigemOcorrencia_ocEvLt_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from Query together: since the cached
		''' objects are the ones registered, clearing only the cache would make the next access
		''' register a second parameter for the same column.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumRecLot_ocEvLt_W = Nothing
			_CodOcorrencia_ocEvLt_W = Nothing
			_Descicao_ocEvLt_W = Nothing
			_TipoOcorrencia_ocEvLt_W = Nothing
			_Localizacao_ocEvLt_W = Nothing
			_NumOcorrencia_ocEvLt_W = Nothing
			_DtAlteracao_ocEvLt_W = Nothing
			_UsrAlt_ocEvLt_W = Nothing
			_OrigemOcorrencia_ocEvLt_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same structure as WhereClause for aggregates: TearOff registers a new AggregateParameter
	''' through AddAggregateParameter on each access, without passing QuerySource, and the named
	''' properties cache one per column until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If (_tearOff Is Nothing) Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumRecLot_ocEvLt() As AggregateParameter
			Get
				If _NumRecLot_ocEvLt_W Is Nothing Then
					_NumRecLot_ocEvLt_W = TearOff.NumRecLot_ocEvLt
				End If
				Return _NumRecLot_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property CodOcorrencia_ocEvLt() As AggregateParameter
			Get
				If _CodOcorrencia_ocEvLt_W Is Nothing Then
					_CodOcorrencia_ocEvLt_W = TearOff.CodOcorrencia_ocEvLt
				End If
				Return _CodOcorrencia_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property Descicao_ocEvLt() As AggregateParameter
			Get
				If _Descicao_ocEvLt_W Is Nothing Then
					_Descicao_ocEvLt_W = TearOff.Descicao_ocEvLt
				End If
				Return _Descicao_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property TipoOcorrencia_ocEvLt() As AggregateParameter
			Get
				If _TipoOcorrencia_ocEvLt_W Is Nothing Then
					_TipoOcorrencia_ocEvLt_W = TearOff.TipoOcorrencia_ocEvLt
				End If
				Return _TipoOcorrencia_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property Localizacao_ocEvLt() As AggregateParameter
			Get
				If _Localizacao_ocEvLt_W Is Nothing Then
					_Localizacao_ocEvLt_W = TearOff.Localizacao_ocEvLt
				End If
				Return _Localizacao_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property NumOcorrencia_ocEvLt() As AggregateParameter
			Get
				If _NumOcorrencia_ocEvLt_W Is Nothing Then
					_NumOcorrencia_ocEvLt_W = TearOff.NumOcorrencia_ocEvLt
				End If
				Return _NumOcorrencia_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ocEvLt() As AggregateParameter
			Get
				If _DtAlteracao_ocEvLt_W Is Nothing Then
					_DtAlteracao_ocEvLt_W = TearOff.DtAlteracao_ocEvLt
				End If
				Return _DtAlteracao_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ocEvLt() As AggregateParameter
			Get
				If _UsrAlt_ocEvLt_W Is Nothing Then
					_UsrAlt_ocEvLt_W = TearOff.UsrAlt_ocEvLt
				End If
				Return _UsrAlt_ocEvLt_W
			End Get
		End Property

		Public ReadOnly Property OrigemOcorrencia_ocEvLt() As AggregateParameter
			Get
				If _OrigemOcorrencia_ocEvLt_W Is Nothing Then
					_OrigemOcorrencia_ocEvLt_W = TearOff.OrigemOcorrencia_ocEvLt
				End If
				Return _OrigemOcorrencia_ocEvLt_W
			End Get
		End Property

		Private _NumRecLot_ocEvLt_W As AggregateParameter = Nothing
		Private _CodOcorrencia_ocEvLt_W As AggregateParameter = Nothing
		Private _Descicao_ocEvLt_W As AggregateParameter = Nothing
		Private _TipoOcorrencia_ocEvLt_W As AggregateParameter = Nothing
		Private _Localizacao_ocEvLt_W As AggregateParameter = Nothing
		Private _NumOcorrencia_ocEvLt_W As AggregateParameter = Nothing
		Private _DtAlteracao_ocEvLt_W As AggregateParameter = Nothing
		Private _UsrAlt_ocEvLt_W As AggregateParameter = Nothing
		Private _OrigemOcorrencia_ocEvLt_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the aggregate parameters from Query, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumRecLot_ocEvLt_W = Nothing
			_CodOcorrencia_ocEvLt_W = Nothing
			_Descicao_ocEvLt_W = Nothing
			_TipoOcorrencia_ocEvLt_W = Nothing
			_Localizacao_ocEvLt_W = Nothing
			_NumOcorrencia_ocEvLt_W = Nothing
			_DtAlteracao_ocEvLt_W = Nothing
			_UsrAlt_ocEvLt_W = Nothing
			_OrigemOcorrencia_ocEvLt_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumRecLot_ocEvLt() As AggregateParameter
				Get
					' Aggregate parameters carry the column name and its Parameter but no operand,
					' unlike where conditions.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRecLot_ocEvLt, Parameters.NumRecLot_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOcorrencia_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOcorrencia_ocEvLt, Parameters.CodOcorrencia_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descicao_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descicao_ocEvLt, Parameters.Descicao_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOcorrencia_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOcorrencia_ocEvLt, Parameters.TipoOcorrencia_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Localizacao_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Localizacao_ocEvLt, Parameters.Localizacao_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOcorrencia_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOcorrencia_ocEvLt, Parameters.NumOcorrencia_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_ocEvLt, Parameters.DtAlteracao_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ocEvLt, Parameters.UsrAlt_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemOcorrencia_ocEvLt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemOcorrencia_ocEvLt, Parameters.OrigemOcorrencia_ocEvLt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the entity's join list and adds conditions on this table's
	''' columns to it. Conditions live in the JoinConditions dictionary keyed by column text, so
	''' asking twice for the same column returns the existing condition rather than adding another.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If (_tearOff Is Nothing) Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result column names go straight to the JoinParameter; ClearResultColumn empties that
		''' same list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cached conditions together so no cached property keeps
		''' returning a condition that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumRecLot_ocEvLt_J = Nothing
			Me._CodOcorrencia_ocEvLt_J = Nothing
			Me._Descicao_ocEvLt_J = Nothing
			Me._TipoOcorrencia_ocEvLt_J = Nothing
			Me._Localizacao_ocEvLt_J = Nothing
			Me._NumOcorrencia_ocEvLt_J = Nothing
			Me._DtAlteracao_ocEvLt_J = Nothing
			Me._UsrAlt_ocEvLt_J = Nothing
			Me._OrigemOcorrencia_ocEvLt_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			Dim ja As JoinCondition

			' With no FromJoinClause the key is the bare column from the parameter name; otherwise
			' it is qualified with the other join's alias, so a clause with alias L and
			' Parameters.NumRecLot_ocEvLt gives the key [L].[NumRecLot_ocEvLt].
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & _
					"[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' An existing condition under the same key is returned as is, so the Operand of a
			' repeated call is ignored and only the first call's Operand applies.
			If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				ja = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions take the key as column text together with the given Parameter and
				' Operand; the remaining arguments are fixed for every call.
				ja = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ja)
			End If

			Return ja

		End Function

		''' <summary>
		''' Cached per JoinClause instance; JoinsProxy.Item returns a new JoinClause on each call,
		''' so this cache only spans one instance, while the dictionary lookup in TearOff keeps
		''' repeated requests on one condition.
		''' </summary>
		Public ReadOnly Property NumRecLot_ocEvLt() As JoinCondition
			Get
				If _NumRecLot_ocEvLt_J Is Nothing Then
					_NumRecLot_ocEvLt_J = TearOff.NumRecLot_ocEvLt
				End If
				Return _NumRecLot_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property CodOcorrencia_ocEvLt() As JoinCondition
			Get
				If _CodOcorrencia_ocEvLt_J Is Nothing Then
					_CodOcorrencia_ocEvLt_J = TearOff.CodOcorrencia_ocEvLt
				End If
				Return _CodOcorrencia_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property Descicao_ocEvLt() As JoinCondition
			Get
				If _Descicao_ocEvLt_J Is Nothing Then
					_Descicao_ocEvLt_J = TearOff.Descicao_ocEvLt
				End If
				Return _Descicao_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property TipoOcorrencia_ocEvLt() As JoinCondition
			Get
				If _TipoOcorrencia_ocEvLt_J Is Nothing Then
					_TipoOcorrencia_ocEvLt_J = TearOff.TipoOcorrencia_ocEvLt
				End If
				Return _TipoOcorrencia_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property Localizacao_ocEvLt() As JoinCondition
			Get
				If _Localizacao_ocEvLt_J Is Nothing Then
					_Localizacao_ocEvLt_J = TearOff.Localizacao_ocEvLt
				End If
				Return _Localizacao_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property NumOcorrencia_ocEvLt() As JoinCondition
			Get
				If _NumOcorrencia_ocEvLt_J Is Nothing Then
					_NumOcorrencia_ocEvLt_J = TearOff.NumOcorrencia_ocEvLt
				End If
				Return _NumOcorrencia_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ocEvLt() As JoinCondition
			Get
				If _DtAlteracao_ocEvLt_J Is Nothing Then
					_DtAlteracao_ocEvLt_J = TearOff.DtAlteracao_ocEvLt
				End If
				Return _DtAlteracao_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ocEvLt() As JoinCondition
			Get
				If _UsrAlt_ocEvLt_J Is Nothing Then
					_UsrAlt_ocEvLt_J = TearOff.UsrAlt_ocEvLt
				End If
				Return _UsrAlt_ocEvLt_J
			End Get
		End Property

		Public ReadOnly Property OrigemOcorrencia_ocEvLt() As JoinCondition
			Get
				If _OrigemOcorrencia_ocEvLt_J Is Nothing Then
					_OrigemOcorrencia_ocEvLt_J = TearOff.OrigemOcorrencia_ocEvLt
				End If
				Return _OrigemOcorrencia_ocEvLt_J
			End Get
		End Property

		Private _NumRecLot_ocEvLt_J As JoinCondition = Nothing
		Private _CodOcorrencia_ocEvLt_J As JoinCondition = Nothing
		Private _Descicao_ocEvLt_J As JoinCondition = Nothing
		Private _TipoOcorrencia_ocEvLt_J As JoinCondition = Nothing
		Private _Localizacao_ocEvLt_J As JoinCondition = Nothing
		Private _NumOcorrencia_ocEvLt_J As JoinCondition = Nothing
		Private _DtAlteracao_ocEvLt_J As JoinCondition = Nothing
		Private _UsrAlt_ocEvLt_J As JoinCondition = Nothing
		Private _OrigemOcorrencia_ocEvLt_J As JoinCondition = Nothing

#Region "JoinParameter Tear Offs"
		''' <summary>
		''' Looks up the bare column name in JoinConditions and adds a new condition only when
		''' absent, passing the table name OcorrenciaEnvioLote as the last argument; because
		''' AddJoinCondition without a FromJoinClause uses the same bare key, both paths share one
		''' entry per column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumRecLot_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumRecLot_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.NumRecLot_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.NumRecLot_ocEvLt, Parameters.NumRecLot_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOcorrencia_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodOcorrencia_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.CodOcorrencia_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.CodOcorrencia_ocEvLt, Parameters.CodOcorrencia_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descicao_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descicao_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.Descicao_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.Descicao_ocEvLt, Parameters.Descicao_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOcorrencia_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoOcorrencia_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.TipoOcorrencia_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.TipoOcorrencia_ocEvLt, Parameters.TipoOcorrencia_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Localizacao_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Localizacao_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.Localizacao_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.Localizacao_ocEvLt, Parameters.Localizacao_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOcorrencia_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumOcorrencia_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.NumOcorrencia_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.NumOcorrencia_ocEvLt, Parameters.NumOcorrencia_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.DtAlteracao_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.DtAlteracao_ocEvLt, Parameters.DtAlteracao_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_ocEvLt, Parameters.UsrAlt_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemOcorrencia_ocEvLt() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.OrigemOcorrencia_ocEvLt) Then
						where = _clause.JoinConditions(ColumnNames.OrigemOcorrencia_ocEvLt)
					Else
						where = New JoinCondition(ColumnNames.OrigemOcorrencia_ocEvLt, Parameters.OrigemOcorrencia_ocEvLt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEnvioLote")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
#End Region

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' List of joins registered with the query through the Joins property; it adds only an indexer
	''' by alias on top of ListJoinsParameter.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

#Region "Default Constructor"
		Public Sub New()
		End Sub
#End Region

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Returns Nothing for an alias not in the list; for a known alias a new JoinClause
				' wraps the stored JoinParameter on every call, so conditions persist in the
				' JoinParameter rather than in the wrapper.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class
#End Region

End Class
