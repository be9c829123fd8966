' Maps the EventoTotalizador table onto an ADO recordset-backed entity. Typed properties read and
' write columns of the current row, and string versions of them turn empty text into database NULL
' and back. The Get*Command overrides build the INSERT, UPDATE and DELETE text that the base class
' runs. Methods taking an Info object check required fields, then either fill the current row or
' pass the object to the base Insert, Alter or Delete; after a delete they also remove the row
' from the loaded rows. The nested Parameters and ColumnNames types supply the column names and
' ADO parameters used by every command, filter, aggregate and join builder here. Where, Aggregate
' and Joins are created lazily and add conditions to the entity's base Query object.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Abstract entity holding all column handling for EventoTotalizador. An instance works on one
''' loaded recordset and a cursor position, so most members act on whichever row is current.
''' </summary>
Public MustInherit Class _EventoTotalizador
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one slot per column, passed with the column name to GetField on every property access.
	''' The nested MyFields type has only a getter and setter for each slot.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' Built on the first read of Where and reused after that, so conditions added through it build
	''' up on this entity's Query until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Built on the first read of Aggregate and reused, so aggregate columns build up on the Query
	''' until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created and passed to Query.SetJoins the first time Joins is read. Later reads return the
	''' same proxy without registering it again.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' Every SQL string built in this class uses QuerySource as the table name, so it is set
		' here before any load or command can be built.
		Me.QuerySource = "EventoTotalizador"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class. The Info overload further down is the one that
	''' validates and copies values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table. No parameters are needed, so Nothing is passed for the
	''' parameter list.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows whose key equals Num_evtt. The parameter declaration text from
	''' CriaDeclaracaoParametros goes in front of the SELECT, and the key predicate comes from the
	''' base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_evtt As Long) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""
		parametros.Add(Parameters.Num_evtt, Num_evtt)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sWhere is still empty here. It is filled on the next line and appended at the call, so
		' the final text is the declarations, then SELECT * FROM [EventoTotalizador] WHERE, then
		' the base key predicate.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns one column-name object per entity instance. A Static local in an instance method
	''' lives once per instance in VB, so the first call builds the object and later calls return
	''' the same one.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoTotalizadorColumnNames
		Static sf As EventoTotalizadorColumnNames
		If sf Is Nothing Then
			sf = New EventoTotalizadorColumnNames()
		End If
		Return sf
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes one column of the row under the cursor. GetField
	''' receives both the MyFields slot and the column name, and the Get/Set helper for the
	''' property's type does the conversion.
	''' </summary>
	Public Overridable Property NumEvtCon_evtt() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumEvtCon_evtt, "NumEvtCon_evtt"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.NumEvtCon_evtt, "NumEvtCon_evtt"), Value)
		End Set
	End Property

	Public Overridable Property CodEmp_evtt() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_evtt, "CodEmp_evtt"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodEmp_evtt, "CodEmp_evtt"), Value)
		End Set
	End Property

	Public Overridable Property TipoEvento_evtt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoEvento_evtt, "TipoEvento_evtt"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoEvento_evtt, "TipoEvento_evtt"), Value)
		End Set
	End Property

	Public Overridable Property NrRecArqBase_evtt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NrRecArqBase_evtt, "NrRecArqBase_evtt"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NrRecArqBase_evtt, "NrRecArqBase_evtt"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte holds 0 to 255, the same range as the TinyInt parameter declared for this column.
	''' </summary>
	Public Overridable Property IndApuracao_evtt() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IndApuracao_evtt, "IndApuracao_evtt"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IndApuracao_evtt, "IndApuracao_evtt"), Value)
		End Set
	End Property

	Public Overridable Property DtFolha_evtt() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtFolha_evtt, "DtFolha_evtt"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtFolha_evtt, "DtFolha_evtt"), Value)
		End Set
	End Property

	Public Overridable Property XMLEvento_evtt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.XMLEvento_evtt, "XMLEvento_evtt"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.XMLEvento_evtt, "XMLEvento_evtt"), Value)
		End Set
	End Property

	Public Overridable Property DtCadastro_evtt() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtCadastro_evtt, "DtCadastro_evtt"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtCadastro_evtt, "DtCadastro_evtt"), Value)
		End Set
	End Property

	Public Overridable Property UsrCadastro_evtt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCadastro_evtt, "UsrCadastro_evtt"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCadastro_evtt, "UsrCadastro_evtt"), Value)
		End Set
	End Property

	''' <summary>
	''' Num_evtt is the key column. GetPrimaryKeyFields lists only it, and both the delete command
	''' and LoadByPrimaryKey bind only its parameter.
	''' </summary>
	Public Overridable Property Num_evtt() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_evtt, "Num_evtt"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_evtt, "Num_evtt"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' These are string versions of the typed properties. A NULL column reads as String.Empty, and
	''' any other value is formatted by the Get*AsString helper for its type.
	''' </summary>
	Public Overridable Property s_NumEvtCon_evtt() As String
		Get
			If MyBase.IsColumnNull("NumEvtCon_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumEvtCon_evtt, "NumEvtCon_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			' Nothing also counts as empty here, because VB's string = treats Nothing and "" as
			' equal, so assigning either one stores NULL.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumEvtCon_evtt")
			Else
				' SetLongAsString turns the text into a Long before the typed setter stores it, so
				' text that does not convert fails at this step and the column is not written.
				Me.NumEvtCon_evtt = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmp_evtt() As String
		Get
			If MyBase.IsColumnNull("CodEmp_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_evtt, "CodEmp_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodEmp_evtt")
			Else
				Me.CodEmp_evtt = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, assigning an empty string through this property always stores NULL
	''' instead.
	''' </summary>
	Public Overridable Property s_TipoEvento_evtt() As String
		Get
			If MyBase.IsColumnNull("TipoEvento_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoEvento_evtt, "TipoEvento_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoEvento_evtt")
			Else
				Me.TipoEvento_evtt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NrRecArqBase_evtt() As String
		Get
			If MyBase.IsColumnNull("NrRecArqBase_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NrRecArqBase_evtt, "NrRecArqBase_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NrRecArqBase_evtt")
			Else
				Me.NrRecArqBase_evtt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IndApuracao_evtt() As String
		Get
			If MyBase.IsColumnNull("IndApuracao_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IndApuracao_evtt, "IndApuracao_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IndApuracao_evtt")
			Else
				Me.IndApuracao_evtt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is turned into a DateTime by SetDateTimeAsString, and reads are formatted by
	''' GetDateTimeAsString, so a round trip goes through both helpers' formats.
	''' </summary>
	Public Overridable Property s_DtFolha_evtt() As String
		Get
			If MyBase.IsColumnNull("DtFolha_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFolha_evtt, "DtFolha_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtFolha_evtt")
			Else
				Me.DtFolha_evtt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_XMLEvento_evtt() As String
		Get
			If MyBase.IsColumnNull("XMLEvento_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.XMLEvento_evtt, "XMLEvento_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("XMLEvento_evtt")
			Else
				Me.XMLEvento_evtt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtCadastro_evtt() As String
		Get
			If MyBase.IsColumnNull("DtCadastro_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCadastro_evtt, "DtCadastro_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtCadastro_evtt")
			Else
				Me.DtCadastro_evtt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCadastro_evtt() As String
		Get
			If MyBase.IsColumnNull("UsrCadastro_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCadastro_evtt, "UsrCadastro_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCadastro_evtt")
			Else
				Me.UsrCadastro_evtt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Assigning text here changes the key value of the current row, which the key predicate and
	''' the delete lookup then use.
	''' </summary>
	Public Overridable Property s_Num_evtt() As String
		Get
			If MyBase.IsColumnNull("Num_evtt") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_evtt, "Num_evtt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_evtt")
			Else
				Me.Num_evtt = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property
#End Region

	''' <summary>
	''' The first read creates a WhereClause bound to Me, and later reads return the same one, so
	''' its cached per-column conditions stay between reads.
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
	''' Lazily created like Where and bound to the same entity, so aggregates and filters both go to
	''' the one Query.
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
	''' Builds a positional INSERT. CreateParameters appends the ten column parameters, and the loop
	''' turns each parameter name into a bracketed column and a ? placeholder in the same order, so
	''' values bind by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim colunas As New StringBuilder()
		Dim valores As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each param As UAUADODB.Parameter In cmd.Parameters
			colunas.Append("[")
			' Parameter names carry a leading @, and removing it gives the column name:
			' @DtFolha_evtt becomes [DtFolha_evtt].
			colunas.Append(param.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma left by the loop, so "[A],[B]," becomes
		' "[A],[B]". With no parameters, Length - 1 would be -1 and throw, but CreateParameters
		' always appends ten. Num_evtt is in the column list, so the key value is inserted along
		' with the other columns.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same ten parameters as the insert. The statement text comes from the base
	''' GetSQLUpdate, which receives the collection in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Unlike insert and update, delete binds only the key parameter. The declaration text from
	''' CriaDeclaracaoParametros goes first, and the base key predicate is appended after WHERE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_evtt)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Sets the parameter order shared by insert and update. Adding or moving a column here changes
	''' the INSERT column list and its placeholders together, so they stay aligned. A new column
	''' still needs its own typed property, Parameters entry and ColumnNames entry, added
	''' separately.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumEvtCon_evtt)
		cmd.Parameters.Append(Parameters.CodEmp_evtt)
		cmd.Parameters.Append(Parameters.TipoEvento_evtt)
		cmd.Parameters.Append(Parameters.NrRecArqBase_evtt)
		cmd.Parameters.Append(Parameters.IndApuracao_evtt)
		cmd.Parameters.Append(Parameters.DtFolha_evtt)
		cmd.Parameters.Append(Parameters.XMLEvento_evtt)
		cmd.Parameters.Append(Parameters.DtCadastro_evtt)
		cmd.Parameters.Append(Parameters.UsrCadastro_evtt)
		cmd.Parameters.Append(Parameters.Num_evtt)
	End Sub

	''' <summary>
	''' Returns only Num_evtt, so the entity has a single-column key. The delete command's single
	''' parameter depends on that.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_evtt"}
	End Function

	''' <summary>
	''' Positions the cursor by walking forward from the first row. Index 0 or below leaves it on
	''' the first row, and Index 2 moves twice to reach the third row. Index equal to or above
	''' RowCount moves RowCount - 1 times, to the last row. Each call costs up to RowCount moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An empty recordset lands here for any Index, because RowCount is 0. Rewind runs, and the
		' loop from 0 to -2 never executes.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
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

	''' <summary>
	''' Query receives this same proxy object once, so joins added to the proxy later are on the
	''' object Query was given.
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

	''' <summary>
	''' Runs the not-null checks. The Catch only rethrows with a bare Throw, which keeps the
	''' original stack trace, so callers see the ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objEventoTotalizadorInfo As EventoTotalizadorInfo)
		Try
			ValidaDadosNotNull(objEventoTotalizadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_evtt As Long)
	End Sub

	''' <summary>
	''' Collects the name of every required field left unset, then throws once with all of them.
	''' String fields count as unset when they are Nothing, so an empty string passes. DateTime
	''' fields count as unset when they equal the midnight value parsed by CDate. NumEvtCon_evtt,
	''' CodEmp_evtt, IndApuracao_evtt and Num_evtt are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEventoTotalizadorInfo As EventoTotalizadorInfo)
		Dim campos As String = ""
		Try
			' A Nothing argument fails here with a NullReferenceException, which the Catch
			' rethrows.
			If objEventoTotalizadorInfo.TipoEvento_evtt Is Nothing Then
				campos &= "TipoEvento_evtt,"
			End If
			If objEventoTotalizadorInfo.NrRecArqBase_evtt Is Nothing Then
				campos &= "NrRecArqBase_evtt,"
			End If
			If objEventoTotalizadorInfo.DtFolha_evtt = CDate("#12:00:00 AM#") Then
				campos &= "DtFolha_evtt,"
			End If
			If objEventoTotalizadorInfo.XMLEvento_evtt Is Nothing Then
				campos &= "XMLEvento_evtt,"
			End If
			If objEventoTotalizadorInfo.DtCadastro_evtt = CDate("#12:00:00 AM#") Then
				campos &= "DtCadastro_evtt,"
			End If
			If objEventoTotalizadorInfo.UsrCadastro_evtt Is Nothing Then
				campos &= "UsrCadastro_evtt,"
			End If
			' Example: if TipoEvento_evtt is Nothing and DtFolha_evtt is unset, campos is
			' "TipoEvento_evtt,DtFolha_evtt," with the trailing comma kept. It goes to the
			' exception as the second argument, with an empty first argument.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info, then fills a row from it. When rows are loaded, the key lookup decides:
	''' if it leaves the view at EOF, no loaded row matched and a new row is added; otherwise the
	''' assignments below overwrite the row it found. With no rows loaded, a new row is always
	''' added. Because validation runs first, an Info that fails it adds no row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEventoTotalizadorInfo As EventoTotalizadorInfo)
		Try
			ValidaDados(objEventoTotalizadorInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEventoTotalizadorInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumEvtCon_evtt = objEventoTotalizadorInfo.NumEvtCon_evtt
			' CShort converts to the Short the property takes. A value outside -32768 to 32767
			' raises an OverflowException, and by then the row has already been added or chosen.
			Me.CodEmp_evtt = CShort(objEventoTotalizadorInfo.CodEmp_evtt)
			Me.TipoEvento_evtt = objEventoTotalizadorInfo.TipoEvento_evtt
			Me.NrRecArqBase_evtt = objEventoTotalizadorInfo.NrRecArqBase_evtt
			Me.IndApuracao_evtt = objEventoTotalizadorInfo.IndApuracao_evtt
			Me.DtFolha_evtt = objEventoTotalizadorInfo.DtFolha_evtt
			Me.XMLEvento_evtt = objEventoTotalizadorInfo.XMLEvento_evtt
			Me.DtCadastro_evtt = objEventoTotalizadorInfo.DtCadastro_evtt
			Me.UsrCadastro_evtt = objEventoTotalizadorInfo.UsrCadastro_evtt
			' The key is assigned last. The lookup above used the Info's key, so the row it found
			' and the key written here agree.
			Me.Num_evtt = objEventoTotalizadorInfo.Num_evtt
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same required-field checks as AddNew, then the base Insert writes the Info. If a
	''' check fails, the base is never called.
	''' </summary>
	Public Overloads Sub Insert(ByVal objEventoTotalizadorInfo As EventoTotalizadorInfo)
		Try
			ValidaDados(objEventoTotalizadorInfo)
			MyBase.Insert(objEventoTotalizadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates exactly as Insert does before handing the Info to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objEventoTotalizadorInfo As EventoTotalizadorInfo)
		Try
			ValidaDados(objEventoTotalizadorInfo)
			MyBase.Alter(objEventoTotalizadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the key and hands it to the Info overload. The other fields keep
	''' their defaults, which is enough because the delete paths do not run ValidaDados.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_evtt As Long)
		Try
			ValidaDELETE(Num_evtt)
			Dim objInfo As New EventoTotalizadorInfo()
			objInfo.Num_evtt = Num_evtt
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first, then removes the same row from the loaded rows. The
	''' position and filter are saved before the key lookup moves the cursor and restored
	''' afterwards, so the caller's place in the recordset is kept. If the key is not among the
	''' loaded rows, the lookup ends at EOF and nothing is removed locally.
	''' </summary>
	Public Overloads Sub Delete(ByVal objEventoTotalizadorInfo As EventoTotalizadorInfo)
		Try
			ValidaDELETE(objEventoTotalizadorInfo.Num_evtt)
			MyBase.Delete(objEventoTotalizadorInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' The lookup uses a fresh Info holding only the key, the same shape Delete(Long)
				' builds.
				Dim objInfo As New EventoTotalizadorInfo()
				objInfo.Num_evtt = objEventoTotalizadorInfo.Num_evtt
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' AcceptChanges with adAffectCurrent commits the removal for the current row
					' only, leaving pending changes on other rows as they are.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Reads the ten columns through the typed properties, so the copy reflects whichever row the
	''' cursor is on. Position the cursor with Item or a load first.
	''' </summary>
	Public Function GetInfoData() As EventoTotalizadorInfo
		Dim objInfo As New EventoTotalizadorInfo()
		' Fields are copied unless the recordset is at BOF or EOF, which is the case when it has
		' no current row. In that case a new Info with default values is returned, not Nothing.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objInfo.NumEvtCon_evtt = NumEvtCon_evtt
			objInfo.CodEmp_evtt = CodEmp_evtt
			objInfo.TipoEvento_evtt = TipoEvento_evtt
			objInfo.NrRecArqBase_evtt = NrRecArqBase_evtt
			objInfo.IndApuracao_evtt = IndApuracao_evtt
			objInfo.DtFolha_evtt = DtFolha_evtt
			objInfo.XMLEvento_evtt = XMLEvento_evtt
			objInfo.DtCadastro_evtt = DtCadastro_evtt
			objInfo.UsrCadastro_evtt = UsrCadastro_evtt
			objInfo.Num_evtt = Num_evtt
		End If
		Return objInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property call asks CriaADODBAParameter for a parameter with the @-prefixed column name,
	''' SQL type and size, instead of keeping one instance. GetInsertCommand and AddJoinCondition
	''' strip that @ prefix to get the column name back.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumEvtCon_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEvtCon_evtt", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodEmp_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_evtt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEvento_evtt() As UAUADODB.Parameter
			Get
				' Sizes are character limits for the VarChar columns: 5 here, 40 and 8 below.
				' Fixed-size types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEvento_evtt", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NrRecArqBase_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NrRecArqBase_evtt", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property IndApuracao_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndApuracao_evtt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtFolha_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtFolha_evtt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property XMLEvento_evtt() As UAUADODB.Parameter
			Get
				' The Text column is given Integer.MaxValue as its size.
				Return UAUADODBUtil.CriaADODBAParameter("@XMLEvento_evtt", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property

		Public Shared ReadOnly Property DtCadastro_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCadastro_evtt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCadastro_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCadastro_evtt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Num_evtt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_evtt", SqlDbType.BigInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' COM-visible version of ColumnNames that returns the same strings through instance
	''' properties. ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()>
	Public Class EventoTotalizadorColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property NumEvtCon_evtt() As String
			Get
				Return "NumEvtCon_evtt"
			End Get
		End Property

		Public ReadOnly Property CodEmp_evtt() As String
			Get
				Return "CodEmp_evtt"
			End Get
		End Property

		Public ReadOnly Property TipoEvento_evtt() As String
			Get
				Return "TipoEvento_evtt"
			End Get
		End Property

		Public ReadOnly Property NrRecArqBase_evtt() As String
			Get
				Return "NrRecArqBase_evtt"
			End Get
		End Property

		Public ReadOnly Property IndApuracao_evtt() As String
			Get
				Return "IndApuracao_evtt"
			End Get
		End Property

		Public ReadOnly Property DtFolha_evtt() As String
			Get
				Return "DtFolha_evtt"
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtt() As String
			Get
				Return "XMLEvento_evtt"
			End Get
		End Property

		Public ReadOnly Property DtCadastro_evtt() As String
			Get
				Return "DtCadastro_evtt"
			End Get
		End Property

		Public ReadOnly Property UsrCadastro_evtt() As String
			Get
				Return "UsrCadastro_evtt"
			End Get
		End Property

		Public ReadOnly Property Num_evtt() As String
			Get
				Return "Num_evtt"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used by the Where, Aggregate and Join builders. Each must equal the name of the
	''' matching Parameters entry without its @, or join conditions added by column name and by
	''' parameter stop sharing a key.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const NumEvtCon_evtt As String = "NumEvtCon_evtt"
		Public Const CodEmp_evtt As String = "CodEmp_evtt"
		Public Const TipoEvento_evtt As String = "TipoEvento_evtt"
		Public Const NrRecArqBase_evtt As String = "NrRecArqBase_evtt"
		Public Const IndApuracao_evtt As String = "IndApuracao_evtt"
		Public Const DtFolha_evtt As String = "DtFolha_evtt"
		Public Const XMLEvento_evtt As String = "XMLEvento_evtt"
		Public Const DtCadastro_evtt As String = "DtCadastro_evtt"
		Public Const UsrCadastro_evtt As String = "UsrCadastro_evtt"
		Public Const Num_evtt As String = "Num_evtt"
	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Private holder with one UAUADODB.Field per column, reached only through its plain
	''' properties. The entity passes these slots to GetField.
	''' </summary>
	Private Class MyFields
		Private _NumEvtCon_evtt As UAUADODB.Field
		Private _CodEmp_evtt As UAUADODB.Field
		Private _TipoEvento_evtt As UAUADODB.Field
		Private _NrRecArqBase_evtt As UAUADODB.Field
		Private _IndApuracao_evtt As UAUADODB.Field
		Private _DtFolha_evtt As UAUADODB.Field
		Private _XMLEvento_evtt As UAUADODB.Field
		Private _DtCadastro_evtt As UAUADODB.Field
		Private _UsrCadastro_evtt As UAUADODB.Field
		Private _Num_evtt As UAUADODB.Field

		Public Property NumEvtCon_evtt() As UAUADODB.Field
			Get
				Return _NumEvtCon_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumEvtCon_evtt = Value
			End Set
		End Property

		Public Property CodEmp_evtt() As UAUADODB.Field
			Get
				Return _CodEmp_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodEmp_evtt = Value
			End Set
		End Property

		Public Property TipoEvento_evtt() As UAUADODB.Field
			Get
				Return _TipoEvento_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoEvento_evtt = Value
			End Set
		End Property

		Public Property NrRecArqBase_evtt() As UAUADODB.Field
			Get
				Return _NrRecArqBase_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NrRecArqBase_evtt = Value
			End Set
		End Property

		Public Property IndApuracao_evtt() As UAUADODB.Field
			Get
				Return _IndApuracao_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IndApuracao_evtt = Value
			End Set
		End Property

		Public Property DtFolha_evtt() As UAUADODB.Field
			Get
				Return _DtFolha_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtFolha_evtt = Value
			End Set
		End Property

		Public Property XMLEvento_evtt() As UAUADODB.Field
			Get
				Return _XMLEvento_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_XMLEvento_evtt = Value
			End Set
		End Property

		Public Property DtCadastro_evtt() As UAUADODB.Field
			Get
				Return _DtCadastro_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtCadastro_evtt = Value
			End Set
		End Property

		Public Property UsrCadastro_evtt() As UAUADODB.Field
			Get
				Return _UsrCadastro_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCadastro_evtt = Value
			End Set
		End Property

		Public Property Num_evtt() As UAUADODB.Field
			Get
				Return _Num_evtt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_evtt = Value
			End Set
		End Property
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Each column appears twice. The TearOff version adds a new Equal WhereParameter to the
	''' entity's Query on every read, while the plain property keeps the first one it got and
	''' returns it again. Reading Where.Num_evtt twice adds one condition, but reading
	''' Where.TearOff.Num_evtt twice adds two.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Holds the entity whose Query receives every condition. The entity's Where property
		''' passes Me.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and reused on later reads.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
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

			Public ReadOnly Property NumEvtCon_evtt() As WhereParameter
				Get
					' Each read builds another WhereParameter with Operand.Equal and registers it
					' with the Query under QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvtCon_evtt, Parameters.NumEvtCon_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_evtt, Parameters.CodEmp_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEvento_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEvento_evtt, Parameters.TipoEvento_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NrRecArqBase_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NrRecArqBase_evtt, Parameters.NrRecArqBase_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndApuracao_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IndApuracao_evtt, Parameters.IndApuracao_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFolha_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFolha_evtt, Parameters.DtFolha_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property XMLEvento_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.XMLEvento_evtt, Parameters.XMLEvento_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCadastro_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCadastro_evtt, Parameters.DtCadastro_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCadastro_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCadastro_evtt, Parameters.UsrCadastro_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_evtt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_evtt, Parameters.Num_evtt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region	'TearOff's

		''' <summary>
		''' Cached, so only the first read goes through TearOff and registers a condition.
		''' </summary>
		Public ReadOnly Property NumEvtCon_evtt() As WhereParameter
			Get
				If _NumEvtCon_evtt_W Is Nothing Then
					_NumEvtCon_evtt_W = TearOff.NumEvtCon_evtt
				End If
				Return _NumEvtCon_evtt_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_evtt() As WhereParameter
			Get
				If _CodEmp_evtt_W Is Nothing Then
					_CodEmp_evtt_W = TearOff.CodEmp_evtt
				End If
				Return _CodEmp_evtt_W
			End Get
		End Property

		Public ReadOnly Property TipoEvento_evtt() As WhereParameter
			Get
				If _TipoEvento_evtt_W Is Nothing Then
					_TipoEvento_evtt_W = TearOff.TipoEvento_evtt
				End If
				Return _TipoEvento_evtt_W
			End Get
		End Property

		Public ReadOnly Property NrRecArqBase_evtt() As WhereParameter
			Get
				If _NrRecArqBase_evtt_W Is Nothing Then
					_NrRecArqBase_evtt_W = TearOff.NrRecArqBase_evtt
				End If
				Return _NrRecArqBase_evtt_W
			End Get
		End Property

		Public ReadOnly Property IndApuracao_evtt() As WhereParameter
			Get
				If _IndApuracao_evtt_W Is Nothing Then
					_IndApuracao_evtt_W = TearOff.IndApuracao_evtt
				End If
				Return _IndApuracao_evtt_W
			End Get
		End Property

		Public ReadOnly Property DtFolha_evtt() As WhereParameter
			Get
				If _DtFolha_evtt_W Is Nothing Then
					_DtFolha_evtt_W = TearOff.DtFolha_evtt
				End If
				Return _DtFolha_evtt_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtt() As WhereParameter
			Get
				If _XMLEvento_evtt_W Is Nothing Then
					_XMLEvento_evtt_W = TearOff.XMLEvento_evtt
				End If
				Return _XMLEvento_evtt_W
			End Get
		End Property

		Public ReadOnly Property DtCadastro_evtt() As WhereParameter
			Get
				If _DtCadastro_evtt_W Is Nothing Then
					_DtCadastro_evtt_W = TearOff.DtCadastro_evtt
				End If
				Return _DtCadastro_evtt_W
			End Get
		End Property

		Public ReadOnly Property UsrCadastro_evtt() As WhereParameter
			Get
				If _UsrCadastro_evtt_W Is Nothing Then
					_UsrCadastro_evtt_W = TearOff.UsrCadastro_evtt
				End If
				Return _UsrCadastro_evtt_W
			End Get
		End Property

		Public ReadOnly Property Num_evtt() As WhereParameter
			Get
				If _Num_evtt_W Is Nothing Then
					_Num_evtt_W = TearOff.Num_evtt
				End If
				Return _Num_evtt_W
			End Get
		End Property

		Private _NumEvtCon_evtt_W As WhereParameter = Nothing
		Private _CodEmp_evtt_W As WhereParameter = Nothing
		Private _TipoEvento_evtt_W As WhereParameter = Nothing
		Private _NrRecArqBase_evtt_W As WhereParameter = Nothing
		Private _IndApuracao_evtt_W As WhereParameter = Nothing
		Private _DtFolha_evtt_W As WhereParameter = Nothing
		Private _XMLEvento_evtt_W As WhereParameter = Nothing
		Private _DtCadastro_evtt_W As WhereParameter = Nothing
		Private _UsrCadastro_evtt_W As WhereParameter = Nothing
		Private _Num_evtt_W As WhereParameter = Nothing

		''' <summary>
		''' Clears all ten cached conditions and flushes the Query's where list, so the next read of
		''' a plain property registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumEvtCon_evtt_W = Nothing
		_CodEmp_evtt_W = Nothing
		_TipoEvento_evtt_W = Nothing
		_NrRecArqBase_evtt_W = Nothing
		_IndApuracao_evtt_W = Nothing
		_DtFolha_evtt_W = Nothing
		_XMLEvento_evtt_W = Nothing
		_DtCadastro_evtt_W = Nothing
		_UsrCadastro_evtt_W = Nothing
		_Num_evtt_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	'WhereClause


#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same two-level pattern as WhereClause for aggregate columns: TearOff registers a
	''' new AggregateParameter with the Query on each read, and the plain properties cache the first
	''' one.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so every aggregate goes to its Query.
		''' </summary>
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

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEvtCon_evtt() As AggregateParameter
				Get
					' Each read adds another AggregateParameter. Unlike the where builder, no
					' operand is given.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvtCon_evtt, Parameters.NumEvtCon_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_evtt, Parameters.CodEmp_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEvento_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEvento_evtt, Parameters.TipoEvento_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NrRecArqBase_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NrRecArqBase_evtt, Parameters.NrRecArqBase_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndApuracao_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndApuracao_evtt, Parameters.IndApuracao_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFolha_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFolha_evtt, Parameters.DtFolha_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property XMLEvento_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.XMLEvento_evtt, Parameters.XMLEvento_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCadastro_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCadastro_evtt, Parameters.DtCadastro_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCadastro_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCadastro_evtt, Parameters.UsrCadastro_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_evtt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_evtt, Parameters.Num_evtt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Cached, so repeated reads register the aggregate only once.
		''' </summary>
		Public ReadOnly Property NumEvtCon_evtt() As AggregateParameter
			Get
				If _NumEvtCon_evtt_W Is Nothing Then
					_NumEvtCon_evtt_W = TearOff.NumEvtCon_evtt
				End If
				Return _NumEvtCon_evtt_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_evtt() As AggregateParameter
			Get
				If _CodEmp_evtt_W Is Nothing Then
					_CodEmp_evtt_W = TearOff.CodEmp_evtt
				End If
				Return _CodEmp_evtt_W
			End Get
		End Property

		Public ReadOnly Property TipoEvento_evtt() As AggregateParameter
			Get
				If _TipoEvento_evtt_W Is Nothing Then
					_TipoEvento_evtt_W = TearOff.TipoEvento_evtt
				End If
				Return _TipoEvento_evtt_W
			End Get
		End Property

		Public ReadOnly Property NrRecArqBase_evtt() As AggregateParameter
			Get
				If _NrRecArqBase_evtt_W Is Nothing Then
					_NrRecArqBase_evtt_W = TearOff.NrRecArqBase_evtt
				End If
				Return _NrRecArqBase_evtt_W
			End Get
		End Property

		Public ReadOnly Property IndApuracao_evtt() As AggregateParameter
			Get
				If _IndApuracao_evtt_W Is Nothing Then
					_IndApuracao_evtt_W = TearOff.IndApuracao_evtt
				End If
				Return _IndApuracao_evtt_W
			End Get
		End Property

		Public ReadOnly Property DtFolha_evtt() As AggregateParameter
			Get
				If _DtFolha_evtt_W Is Nothing Then
					_DtFolha_evtt_W = TearOff.DtFolha_evtt
				End If
				Return _DtFolha_evtt_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtt() As AggregateParameter
			Get
				If _XMLEvento_evtt_W Is Nothing Then
					_XMLEvento_evtt_W = TearOff.XMLEvento_evtt
				End If
				Return _XMLEvento_evtt_W
			End Get
		End Property

		Public ReadOnly Property DtCadastro_evtt() As AggregateParameter
			Get
				If _DtCadastro_evtt_W Is Nothing Then
					_DtCadastro_evtt_W = TearOff.DtCadastro_evtt
				End If
				Return _DtCadastro_evtt_W
			End Get
		End Property

		Public ReadOnly Property UsrCadastro_evtt() As AggregateParameter
			Get
				If _UsrCadastro_evtt_W Is Nothing Then
					_UsrCadastro_evtt_W = TearOff.UsrCadastro_evtt
				End If
				Return _UsrCadastro_evtt_W
			End Get
		End Property

		Public ReadOnly Property Num_evtt() As AggregateParameter
			Get
				If _Num_evtt_W Is Nothing Then
					_Num_evtt_W = TearOff.Num_evtt
				End If
				Return _Num_evtt_W
			End Get
		End Property

		Private _NumEvtCon_evtt_W As AggregateParameter = Nothing
		Private _CodEmp_evtt_W As AggregateParameter = Nothing
		Private _TipoEvento_evtt_W As AggregateParameter = Nothing
		Private _NrRecArqBase_evtt_W As AggregateParameter = Nothing
		Private _IndApuracao_evtt_W As AggregateParameter = Nothing
		Private _DtFolha_evtt_W As AggregateParameter = Nothing
		Private _XMLEvento_evtt_W As AggregateParameter = Nothing
		Private _DtCadastro_evtt_W As AggregateParameter = Nothing
		Private _UsrCadastro_evtt_W As AggregateParameter = Nothing
		Private _Num_evtt_W As AggregateParameter = Nothing

		''' <summary>
		''' Forgets the cached aggregates and flushes the Query's aggregate list, so the next read
		''' starts a new set.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumEvtCon_evtt_W = Nothing
		_CodEmp_evtt_W = Nothing
		_TipoEvento_evtt_W = Nothing
		_NrRecArqBase_evtt_W = Nothing
		_IndApuracao_evtt_W = Nothing
		_DtFolha_evtt_W = Nothing
		_XMLEvento_evtt_W = Nothing
		_DtCadastro_evtt_W = Nothing
		_UsrCadastro_evtt_W = Nothing
		_Num_evtt_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

#Region "JoinParameter class"
    ''' <summary>
    ''' Wraps one JoinParameter from the proxy. The column properties return join conditions for
    ''' this table's columns and reuse any condition already held under that column name.
    ''' AddJoinCondition links a column through another join clause's alias. Conditions live in the
    ''' JoinParameter, while the _J caches and the TearOff live in this wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The wrapped JoinParameter is the one stored in the proxy under an alias, and every
        ''' condition added here goes into it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Built once per wrapper around the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter, which holds the list of result columns.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and this wrapper's caches together. Clearing only
        ''' the list would leave the properties returning conditions that are no longer in it.
        ''' Because the method is Protected, only subclasses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumEvtCon_evtt_J = Nothing
            _CodEmp_evtt_J = Nothing
            _TipoEvento_evtt_J = Nothing
            _NrRecArqBase_evtt_J = Nothing
            _IndApuracao_evtt_J = Nothing
            _DtFolha_evtt_J = Nothing
            _XMLEvento_evtt_J = Nothing
            _DtCadastro_evtt_J = Nothing
            _UsrCadastro_evtt_J = Nothing
            _Num_evtt_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column and creates it only when its key is absent. Without
        ''' FromJoinClause the key is the bare column name; with one, the key is qualified by that
        ''' clause's alias, so alias E2 with Parameters.Num_evtt gives [E2].[Num_evtt]. An existing
        ''' key is returned as it is, so the Operand of a later call is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim fromColumn As String

            If (FromJoinClause Is Nothing) Then
                ' This is the same key the TearOff uses for the column, so
                ' AddJoinCondition(Nothing, Parameters.Num_evtt) and the Num_evtt property share
                ' one condition.
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim jcondition As JoinCondition
            If (Me._joinparameter.JoinConditions.ContainsKey(fromColumn)) Then
                jcondition = Me._joinparameter.JoinConditions(fromColumn)
            Else
                ' Passes Nothing as the last argument, where the TearOff properties pass
                ' "EventoTotalizador".
                jcondition = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jcondition)
            End If

            Return jcondition
        End Function



        ''' <summary>
        ''' Cached in this wrapper. JoinsProxy.Item builds a new wrapper for each lookup, so a later
        ''' lookup starts with empty caches but still finds the condition in the JoinParameter
        ''' through TearOff.
        ''' </summary>
        Public ReadOnly Property NumEvtCon_evtt() As JoinCondition
            Get
                If _NumEvtCon_evtt_J Is Nothing Then
                    _NumEvtCon_evtt_J = Me.TearOff.NumEvtCon_evtt
                End If
                Return _NumEvtCon_evtt_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_evtt() As JoinCondition
            Get
                If _CodEmp_evtt_J Is Nothing Then
                    _CodEmp_evtt_J = Me.TearOff.CodEmp_evtt
                End If
                Return _CodEmp_evtt_J
            End Get
        End Property

        Public ReadOnly Property TipoEvento_evtt() As JoinCondition
            Get
                If _TipoEvento_evtt_J Is Nothing Then
                    _TipoEvento_evtt_J = Me.TearOff.TipoEvento_evtt
                End If
                Return _TipoEvento_evtt_J
            End Get
        End Property

        Public ReadOnly Property NrRecArqBase_evtt() As JoinCondition
            Get
                If _NrRecArqBase_evtt_J Is Nothing Then
                    _NrRecArqBase_evtt_J = Me.TearOff.NrRecArqBase_evtt
                End If
                Return _NrRecArqBase_evtt_J
            End Get
        End Property

        Public ReadOnly Property IndApuracao_evtt() As JoinCondition
            Get
                If _IndApuracao_evtt_J Is Nothing Then
                    _IndApuracao_evtt_J = Me.TearOff.IndApuracao_evtt
                End If
                Return _IndApuracao_evtt_J
            End Get
        End Property

        Public ReadOnly Property DtFolha_evtt() As JoinCondition
            Get
                If _DtFolha_evtt_J Is Nothing Then
                    _DtFolha_evtt_J = Me.TearOff.DtFolha_evtt
                End If
                Return _DtFolha_evtt_J
            End Get
        End Property

        Public ReadOnly Property XMLEvento_evtt() As JoinCondition
            Get
                If _XMLEvento_evtt_J Is Nothing Then
                    _XMLEvento_evtt_J = Me.TearOff.XMLEvento_evtt
                End If
                Return _XMLEvento_evtt_J
            End Get
        End Property

        Public ReadOnly Property DtCadastro_evtt() As JoinCondition
            Get
                If _DtCadastro_evtt_J Is Nothing Then
                    _DtCadastro_evtt_J = Me.TearOff.DtCadastro_evtt
                End If
                Return _DtCadastro_evtt_J
            End Get
        End Property

        Public ReadOnly Property UsrCadastro_evtt() As JoinCondition
            Get
                If _UsrCadastro_evtt_J Is Nothing Then
                    _UsrCadastro_evtt_J = Me.TearOff.UsrCadastro_evtt
                End If
                Return _UsrCadastro_evtt_J
            End Get
        End Property

        Public ReadOnly Property Num_evtt() As JoinCondition
            Get
                If _Num_evtt_J Is Nothing Then
                    _Num_evtt_J = Me.TearOff.Num_evtt
                End If
                Return _Num_evtt_J
            End Get
        End Property

        Private _NumEvtCon_evtt_J As JoinCondition = Nothing
        Private _CodEmp_evtt_J As JoinCondition = Nothing
        Private _TipoEvento_evtt_J As JoinCondition = Nothing
        Private _NrRecArqBase_evtt_J As JoinCondition = Nothing
        Private _IndApuracao_evtt_J As JoinCondition = Nothing
        Private _DtFolha_evtt_J As JoinCondition = Nothing
        Private _XMLEvento_evtt_J As JoinCondition = Nothing
        Private _DtCadastro_evtt_J As JoinCondition = Nothing
        Private _UsrCadastro_evtt_J As JoinCondition = Nothing
        Private _Num_evtt_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
        ''' <summary>
        ''' Column conditions keyed by ColumnNames. An existing entry is returned; otherwise a new
        ''' Equal condition naming this table is added, so repeated reads never add a second entry
        ''' for the same column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself rather than the JoinClause, so it adds directly to
            ''' the stored conditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumEvtCon_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEvtCon_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.NumEvtCon_evtt)
                    Else
                        ' The last argument names this table, and every column property here
                        ' passes the same value.
                        where = New JoinCondition(ColumnNames.NumEvtCon_evtt, Parameters.NumEvtCon_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property CodEmp_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.CodEmp_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.CodEmp_evtt, Parameters.CodEmp_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property TipoEvento_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEvento_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.TipoEvento_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.TipoEvento_evtt, Parameters.TipoEvento_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NrRecArqBase_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NrRecArqBase_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.NrRecArqBase_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.NrRecArqBase_evtt, Parameters.NrRecArqBase_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property IndApuracao_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndApuracao_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.IndApuracao_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.IndApuracao_evtt, Parameters.IndApuracao_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DtFolha_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtFolha_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.DtFolha_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.DtFolha_evtt, Parameters.DtFolha_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property XMLEvento_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.XMLEvento_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.XMLEvento_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.XMLEvento_evtt, Parameters.XMLEvento_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DtCadastro_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtCadastro_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.DtCadastro_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.DtCadastro_evtt, Parameters.DtCadastro_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property UsrCadastro_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCadastro_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCadastro_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCadastro_evtt, Parameters.UsrCadastro_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property Num_evtt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_evtt) Then
                        where = _clause.JoinConditions(ColumnNames.Num_evtt)
                    Else
                        where = New JoinCondition(ColumnNames.Num_evtt, Parameters.Num_evtt, "", WhereParameter.Operand.Equal, False, Nothing, "EventoTotalizador")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

    End Class

#End Region

#Region "JoinsProxy Class"
    ''' <summary>
    ''' Joins list registered with the entity's Query. Lookups by alias wrap the stored
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


    	Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    		Get
    			' An unknown alias gives Nothing instead of raising, so callers check before using
    			' the clause. A known alias gets a new JoinClause each time, all sharing the same
    			' JoinParameter.
    			If MyBase.Contains(JoinedAlias) Then
    	    		Return New JoinClause(MyBase.Item(JoinedAlias))
    	    	Else
    	    		Return Nothing
    	    	End If
    		End Get
    	End Property
    End Class
#End Region

End Class
