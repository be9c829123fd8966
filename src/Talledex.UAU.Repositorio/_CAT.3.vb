' Maps one CAT table row to a SQL Server entity whose primary key, Num_cat, is an identity column,
' and builds the ADO insert, update and delete commands for it. CreateParameters sets the one
' parameter order that both the insert and update commands use, and the insert relies on Num_cat
' being last in that order. The public AddNew, Insert, Alter and Delete methods all run the
' not-null checks in ValidaDadosNotNull before any data changes, then pass the CATInfo on to the
' base class. The in-memory rows are shared state: AddNew reuses a row that the key lookup finds,
' and Delete also removes the matching cached row.
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CAT
	Inherits SqlClientEntity


#Region "Query Dynamic"

	''' <summary>
	''' The s_ properties present a column as a string and use the empty string to mean NULL. A NULL
	''' column reads back as "", and assigning "" sets the column to NULL instead of parsing it, so
	''' a round trip keeps NULLs NULL.
	''' </summary>
	Public Overridable Property s_CodPais_Cat As String
		Get
			If IsColumnNull("CodPais_Cat") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.CodPais_Cat, "CodPais_Cat"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodPais_Cat")
				Return
			End If
			CodPais_Cat = SetStringAsString(value)
		End Set
	End Property

	Public Overridable Property s_TipoTabPais_Cat As String
		Get
			If IsColumnNull("TipoTabPais_Cat") Then
				Return String.Empty
			End If
			' The column holds a short, so the value is formatted from that number. On write,
			' SetShortAsString must be able to parse the text, and a non-numeric, non-empty string
			' fails there.
			Return GetShortAsString(GetField(fields.TipoTabPais_Cat, "TipoTabPais_Cat"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("TipoTabPais_Cat")
				Return
			End If
			TipoTabPais_Cat = SetShortAsString(value)
		End Set
	End Property

	Public Overridable Property s_CodPostal_cat As String
		Get
			If IsColumnNull("CodPostal_cat") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.CodPostal_cat, "CodPostal_cat"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodPostal_cat")
				Return
			End If
			CodPostal_cat = SetStringAsString(value)
		End Set
	End Property

	Public Overridable Property s_ObraLocAcid_Cat As String
		Get
			If IsColumnNull("ObraLocAcid_Cat") Then
				Return String.Empty
			End If
			Return GetStringAsString(GetField(fields.ObraLocAcid_Cat, "ObraLocAcid_Cat"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ObraLocAcid_Cat")
				Return
			End If
			ObraLocAcid_Cat = SetStringAsString(value)
		End Set
	End Property

	Public Overridable Property s_DataReferencia_cat As String
		Get
			If IsColumnNull("DataReferencia_cat") Then
				Return String.Empty
			End If
			' The date is formatted through GetDateTimeAsString, and SetDateTimeAsString parses it
			' back on write. Any non-empty value must therefore be a date string that those
			' helpers accept.
			Return GetDateTimeAsString(GetField(fields.DataReferencia_cat, "DataReferencia_cat"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataReferencia_cat")
				Return
			End If
			DataReferencia_cat = SetDateTimeAsString(value)
		End Set
	End Property

	Public Overridable Property s_Num_cat As String
		Get
			If IsColumnNull("Num_cat") Then
				Return String.Empty
			End If
			Return GetIntegerAsString(GetField(fields.Num_cat, "Num_cat"))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Num_cat")
				Return
			End If
			Num_cat = SetIntegerAsString(value)
		End Set
	End Property

	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is built on first use and then kept, so conditions added through Where
			' build up on one instance for the life of this entity.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' The same lazy pattern applies here: one AggregateClause per entity, created the
			' first time it is asked for.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region

#Region "Insert, Update, Delete, Load and QueryObject Custom Methods"
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim parm As UAUADODB.Parameter

		Dim colFields As StringBuilder = New StringBuilder
		Dim colParameters As StringBuilder = New StringBuilder

		'Joga na coleção os parametros que serão atribuidos aos campos
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends Num_cat last. The loop below leaves it out of the column and
		' placeholder lists, so the INSERT has one "?" for each of the other columns.
		CreateParameters(cmd)
		'Percorre a coleção de parametros e passa para a variável
		For Each parm In cmd.Parameters
			' The identity column is skipped because the database generates its value. With the
			' parameter list as it stands, that gives one fewer column than parameters.
			If (parm.Name <> Parameters.Num_cat.Name) Then
				colFields.Append("[")
				' Parameter names may carry an "@" prefix, and it is stripped to get the bare
				' column name, which is then bracketed, e.g. "@Tipo_cat" becomes "[Tipo_cat],".
				colFields.Append(parm.Name.Replace("@", ""))
				colFields.Append("],")
				colParameters.Append("?,")
			End If
		Next
		'Aqui devemos criar agora a cláusula values do insert
		'e colocar nele os parametros que estao dentro da variavel colParameters

		'Aqui serão passados os parametros de retorno do banco de dados
		'Num_cat
		Dim parmRetorno As New UAUADODB.Parameter

		'Adiciona os parametros de retorno na coleção de parametros
		cmd.Parameters(Parameters.Num_cat.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


		'No final deverá ser passada uma sql como esta, somente para exemplo
		'Insert into tabela (p1, p2,p3,pn) values (?,?,?,?) SELECT AtividadeID = SCOPE_IDENTITY()
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			QuerySource, _
			colFields.ToString(0, colFields.Length - 1), _
			colParameters.ToString(0, colParameters.Length - 1), "?")
		' Placeholders bind by position, so the final "?" in "SELECT ? = SCOPE_IDENTITY()" binds
		' to the last parameter in the collection, Num_cat, now marked as output. Moving Num_cat
		' earlier in CreateParameters would misalign every value. ToString(0, Length - 1) drops
		' the trailing comma from each list.
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		'Cria os parametros e passa para o objeto de comando
		CreateParameters(cmd)
		'Agora cria os parametros e adiciona na sessão update
		'setando em comandtext
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		' The SET and WHERE text comes from the base GetSQLUpdate, built from the same parameter
		' collection that CreateParameters fills.
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlText As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		'cria os campos
		cmd.Parameters.Append(Parameters.Num_cat)

		' The command text starts with whatever parameter declarations CriaDeclaracaoParametros
		' produces for the single Num_cat parameter. The DELETE is then appended, filtered by the
		' primary-key clause.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		End With

		Return cmd
	End Function

	''' <summary>
	''' The append order here is the positional order of the "?" placeholders in the insert. Num_cat
	''' must stay last, because GetInsertCommand binds the trailing SCOPE_IDENTITY placeholder to
	''' the final parameter. A new column should be added before it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumCapRH_cat)
		cmd.Parameters.Append(Parameters.HoraAcidente_cat)
		cmd.Parameters.Append(Parameters.HoraTrabAntes_cat)
		cmd.Parameters.Append(Parameters.TipoAcidente_cat)
		cmd.Parameters.Append(Parameters.Tipo_cat)
		cmd.Parameters.Append(Parameters.CodGerAcid_cat)
		cmd.Parameters.Append(Parameters.TipoGerAcid_cat)
		cmd.Parameters.Append(Parameters.IndObito_cat)
		cmd.Parameters.Append(Parameters.IndComunicPolicia_cat)
		cmd.Parameters.Append(Parameters.TipoLocalAcid_cat)
		cmd.Parameters.Append(Parameters.DescLocalAcid_cat)
		cmd.Parameters.Append(Parameters.NumBrrLocalAcid_cat)
		cmd.Parameters.Append(Parameters.NumLogrLocalAcid_cat)
		cmd.Parameters.Append(Parameters.DataAtendAtestado_cat)
		cmd.Parameters.Append(Parameters.HoraAtendAtestado_cat)
		cmd.Parameters.Append(Parameters.IndInternacao_cat)
		cmd.Parameters.Append(Parameters.DurTratamento_cat)
		cmd.Parameters.Append(Parameters.IndAfastamento_cat)
		cmd.Parameters.Append(Parameters.DiagProvavel_cat)
		cmd.Parameters.Append(Parameters.CodCID_cat)
		cmd.Parameters.Append(Parameters.CRMMedico_cat)
		cmd.Parameters.Append(Parameters.UFMedico_cat)
		cmd.Parameters.Append(Parameters.Observacao_cat)
		cmd.Parameters.Append(Parameters.NumCatOrigem_cat)
		cmd.Parameters.Append(Parameters.DataAlt_cat)
		cmd.Parameters.Append(Parameters.UsrAlt_cat)
		cmd.Parameters.Append(Parameters.DataAcidente_Cat)
		cmd.Parameters.Append(Parameters.NumEnd_cat)
		cmd.Parameters.Append(Parameters.Anexos_cat)
		cmd.Parameters.Append(Parameters.CodLesao_cat)
		cmd.Parameters.Append(Parameters.TipoLesao_cat)
		cmd.Parameters.Append(Parameters.CatEmitida_cat)
		cmd.Parameters.Append(Parameters.ObservEmitente_cat)
		cmd.Parameters.Append(Parameters.DescCompLesao_cat)
		cmd.Parameters.Append(Parameters.DataObito_cat)
		cmd.Parameters.Append(Parameters.EmpLocAcid_cat)
		cmd.Parameters.Append(Parameters.CodParteAtingida_Cat)
		cmd.Parameters.Append(Parameters.TipoTabParteAtingida_Cat)
		cmd.Parameters.Append(Parameters.Lateralidade_cat)
		cmd.Parameters.Append(Parameters.CodAgenteCausador_Cat)
		cmd.Parameters.Append(Parameters.TipoTabAgenteCausador_Cat)
		cmd.Parameters.Append(Parameters.DscLograd_cat)
		cmd.Parameters.Append(Parameters.CodPais_Cat)
		cmd.Parameters.Append(Parameters.TipoTabPais_Cat)
		cmd.Parameters.Append(Parameters.CodPostal_cat)
		cmd.Parameters.Append(Parameters.ObraLocAcid_Cat)
		cmd.Parameters.Append(Parameters.DataReferencia_cat)
		cmd.Parameters.Append(Parameters.Num_cat)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' New String(0) declares an array whose upper bound is 0, so it holds exactly one key
		' name.
		Return New String(0) {"Num_cat"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		' The same column is both the single primary key and the identity, which is why the insert
		' leaves it out and reads it back.
		Return "Num_cat"
	End Function


#End Region

	Public Sub Item(ByVal Index As Integer)
		'Implementação do método do FOX de mesmo nome
		Dim i As Integer
		' Positions on a zero-based index by rewinding and stepping forward. Index 2 means two
		' MoveNext calls, which lands on the third row. Any Index of RowCount or more steps
		' RowCount - 1 times, to the last row at RowCount - 1. Zero or negative stays on the
		' first row.
		If Index >= RowCount Then
			' With RowCount 0, an Index of 0 still lands here. The loop runs from 0 to -2, so no
			' MoveNext happens and only Rewind runs. With RowCount 1, the loop runs from 0 to -1
			' and the cursor stays on the only row.
			Rewind()
			For i = 0 To RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For i = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub


#Region "Proxy Joins"
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created once and registered with Query only at that moment, so later
			' calls return the same proxy and do not register it again.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get

	End Property
#End Region

#Region "Custom Methods Alteration"
	Private Sub ValidaDados(ByVal objCATInfo As CATInfo)
		Try
			' The only validation is the not-null check. The Try/Throw rethrows with the original
			' stack trace intact.
			ValidaDadosNotNull(objCATInfo)


		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Num_cat As Integer)

		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' The column names that fail the check are collected into one comma-terminated string, so the
	''' caller sees every missing field at once. For example, if CodGerAcid_cat and UsrAlt_cat are
	''' Nothing, the message data is "CodGerAcid_cat,UsrAlt_cat,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCATInfo As CATInfo)
		Dim _ValidaDados As String = ""
		Try

			If objCATInfo.CodGerAcid_cat Is Nothing Then
				_ValidaDados &= "CodGerAcid_cat,"
			End If
			' Date fields are not tested for Nothing. They are flagged when they equal the literal
			' "#12:00:00 AM#", which here marks a date left unset.
			If objCATInfo.DataAlt_cat = "#12:00:00 AM#" Then
				_ValidaDados &= "DataAlt_cat,"
			End If
			If objCATInfo.UsrAlt_cat Is Nothing Then
				_ValidaDados &= "UsrAlt_cat,"
			End If
			If objCATInfo.DataAcidente_Cat = "#12:00:00 AM#" Then
				_ValidaDados &= "DataAcidente_Cat,"
			End If
			If objCATInfo.CodParteAtingida_Cat Is Nothing Then
				_ValidaDados &= "CodParteAtingida_Cat,"
			End If
			If objCATInfo.CodAgenteCausador_Cat Is Nothing Then
				_ValidaDados &= "CodAgenteCausador_Cat,"
			End If
			If objCATInfo.DscLograd_cat Is Nothing Then
				_ValidaDados &= "DscLograd_cat,"
			End If
			If objCATInfo.DataReferencia_cat = "#12:00:00 AM#" Then
				_ValidaDados &= "DataReferencia_cat,"
			End If
			' An empty accumulator means all eight checked fields passed, and the method returns
			' without throwing.
			If _ValidaDados <> "" Then

				Throw New ExceptionValoresInvalidos("", _ValidaDados)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Custom Methods Insert, Update, Delete"

	'''<summary>
	''' Método de Inserção de Objetos
	''' Parametro de entrada um objeto CATInfo
	''' E serão validados os valores Not null de acordo com o table scheme
	'''</summary>
	Public Overloads Sub AddNew(ByVal objCATInfo As CATInfo)

		Try

			' Validation runs first, so a CATInfo that is missing a required field throws before
			' any row is added or changed.
			ValidaDados(objCATInfo)

			' A key lookup is only tried when rows are loaded. When the Num_cat is not found, a
			' new row is added. When it is found, no row is added, and the assignments below write
			' onto the row that the lookup left current.
			If RowCount <> 0 Then
				FindByPrimaryKey(objCATInfo)
				If DefaultView.EOF Then
					'Nao existe numero CAT cadastrado entao insere
					MyBase.AddNew()
				End If
			Else
				'Nao tem registros na tabela
				MyBase.AddNew()
			End If

			' The fields from here on are assigned straight from the CATInfo. These include the
			' columns that ValidaDadosNotNull checks, along with other columns that are assigned
			' directly without a null test.
			NumCapRH_cat = objCATInfo.NumCapRH_cat
			HoraAcidente_cat = objCATInfo.HoraAcidente_cat
			HoraTrabAntes_cat = objCATInfo.HoraTrabAntes_cat
			TipoAcidente_cat = objCATInfo.TipoAcidente_cat
			Tipo_cat = objCATInfo.Tipo_cat
			CodGerAcid_cat = objCATInfo.CodGerAcid_cat
			TipoGerAcid_cat = objCATInfo.TipoGerAcid_cat
			IndObito_cat = objCATInfo.IndObito_cat
			IndComunicPolicia_cat = objCATInfo.IndComunicPolicia_cat
			TipoLocalAcid_cat = objCATInfo.TipoLocalAcid_cat

			' For optional columns, a NULL in the source is passed on with SetColumnNull instead
			' of copying a default value, so NULL stays NULL in the target row. The same pattern
			' repeats for each nullable column below.
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().DescLocalAcid_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().DescLocalAcid_cat)
			Else
				DescLocalAcid_cat = objCATInfo.DescLocalAcid_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().NumBrrLocalAcid_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().NumBrrLocalAcid_cat)
			Else
				NumBrrLocalAcid_cat = objCATInfo.NumBrrLocalAcid_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().NumLogrLocalAcid_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().NumLogrLocalAcid_cat)
			Else
				NumLogrLocalAcid_cat = objCATInfo.NumLogrLocalAcid_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().DataAtendAtestado_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().DataAtendAtestado_cat)
			Else
				DataAtendAtestado_cat = objCATInfo.DataAtendAtestado_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().HoraAtendAtestado_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().HoraAtendAtestado_cat)
			Else
				HoraAtendAtestado_cat = objCATInfo.HoraAtendAtestado_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().IndInternacao_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().IndInternacao_cat)
			Else
				IndInternacao_cat = objCATInfo.IndInternacao_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().DurTratamento_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().DurTratamento_cat)
			Else
				DurTratamento_cat = objCATInfo.DurTratamento_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().IndAfastamento_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().IndAfastamento_cat)
			Else
				IndAfastamento_cat = objCATInfo.IndAfastamento_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().DiagProvavel_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().DiagProvavel_cat)
			Else
				DiagProvavel_cat = objCATInfo.DiagProvavel_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().CodCID_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().CodCID_cat)
			Else
				CodCID_cat = objCATInfo.CodCID_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().CRMMedico_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().CRMMedico_cat)
			Else
				CRMMedico_cat = objCATInfo.CRMMedico_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().UFMedico_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().UFMedico_cat)
			Else
				UFMedico_cat = objCATInfo.UFMedico_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().Observacao_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().Observacao_cat)
			Else
				Observacao_cat = objCATInfo.Observacao_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().NumCatOrigem_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().NumCatOrigem_cat)
			Else
				NumCatOrigem_cat = objCATInfo.NumCatOrigem_cat
			End If

			' These three are written without a null test. DataAlt_cat and UsrAlt_cat are among
			' the columns that ValidaDadosNotNull checks.
			DataAlt_cat = objCATInfo.DataAlt_cat
			UsrAlt_cat = objCATInfo.UsrAlt_cat
			DataAcidente_Cat = objCATInfo.DataAcidente_Cat

			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().NumEnd_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().NumEnd_cat)
			Else
				NumEnd_cat = objCATInfo.NumEnd_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().Anexos_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().Anexos_cat)
			Else
				Anexos_cat = objCATInfo.Anexos_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().CodLesao_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().CodLesao_cat)
			Else
				CodLesao_cat = objCATInfo.CodLesao_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().TipoLesao_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().TipoLesao_cat)
			Else
				TipoLesao_cat = objCATInfo.TipoLesao_cat
			End If

			CatEmitida_cat = objCATInfo.CatEmitida_cat

			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().ObservEmitente_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().ObservEmitente_cat)
			Else
				ObservEmitente_cat = objCATInfo.ObservEmitente_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().DescCompLesao_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().DescCompLesao_cat)
			Else
				DescCompLesao_cat = objCATInfo.DescCompLesao_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().DataObito_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().DataObito_cat)
			Else
				DataObito_cat = objCATInfo.DataObito_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().EmpLocAcid_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().EmpLocAcid_cat)
			Else
				EmpLocAcid_cat = objCATInfo.EmpLocAcid_cat
			End If

			CodParteAtingida_Cat = objCATInfo.CodParteAtingida_Cat

			TipoTabParteAtingida_Cat = objCATInfo.TipoTabParteAtingida_Cat

			Lateralidade_cat = objCATInfo.Lateralidade_cat

			CodAgenteCausador_Cat = objCATInfo.CodAgenteCausador_Cat

			TipoTabAgenteCausador_Cat = objCATInfo.TipoTabAgenteCausador_Cat

			DscLograd_cat = objCATInfo.DscLograd_cat

			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().CodPais_Cat) Then
				SetColumnNull(objCATInfo.ColumnNames().CodPais_Cat)
			Else
				CodPais_Cat = objCATInfo.CodPais_Cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().TipoTabPais_Cat) Then
				SetColumnNull(objCATInfo.ColumnNames().TipoTabPais_Cat)
			Else
				TipoTabPais_Cat = objCATInfo.TipoTabPais_Cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().CodPostal_cat) Then
				SetColumnNull(objCATInfo.ColumnNames().CodPostal_cat)
			Else
				CodPostal_cat = objCATInfo.CodPostal_cat
			End If
			If objCATInfo.IsColumnNull(objCATInfo.ColumnNames().ObraLocAcid_Cat) Then
				SetColumnNull(objCATInfo.ColumnNames().ObraLocAcid_Cat)
			Else
				ObraLocAcid_Cat = objCATInfo.ObraLocAcid_Cat
			End If

			' No save is done here, so the added or changed row stays pending in memory until the
			' base class persists it.
			DataReferencia_cat = objCATInfo.DataReferencia_cat

		Catch ex As Exception
			Throw

		End Try

	End Sub
	''' <summary>
	''' Método de Inserção de Objetos
	''' Parametro de entrada um objeto CATInfo
	''' E serão validados os valores Not null de acordo com o table scheme
	''' Ao final será retornado a nova PK do objeto inserido.
	'''</summary>
	Public Function Insert(ByVal objCATInfo As CATInfo) As Int32

		Try

			ValidaDados(objCATInfo)

			'Ao apelar para o insert convencional, com alterações no objeto CATInfo inseriremos o registro na hora
			MyBase.Insert(objCATInfo)
			' The value returned is read from the CATInfo after the base Insert runs. It is the
			' new identity only if the base writes the output Num_cat back into the object.
			' Otherwise it is whatever the caller had set.
			Return objCATInfo.Num_cat
		Catch ex As Exception
			Throw

		End Try

	End Function

	'''<summary>
	''' Método de Alteração de Objetos
	''' Parametro de entrada um objeto CATInfo
	'''</summary>
	Public Sub Alter(ByVal objCATInfo As CATInfo)

		Try

			ValidaDados(objCATInfo)

			' The update itself runs through the base Alter, after the same not-null validation
			' that the insert uses.
			MyBase.Alter(objCATInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	'''<summary>
	''' Método de remoção de Objetos
	'''</summary>
	Public Sub Delete(ByVal Num_cat As Int32)

		Try

			ValidaDELETE(Num_cat)
			'Instancia um info para passar adiante
			Dim objCATInfo As New CATInfo()
			' Only the key is set on a fresh CATInfo, because the delete command's only parameter
			' is Num_cat.
			objCATInfo.Num_cat = Num_cat
			Delete(objCATInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	'Método alternativo para poder passar o CATInfo que estiver sendo trabalhado pelo controller
	Public Sub Delete(ByVal objCATInfo As CATInfo)
		Dim objCATLocal As New CAT()
		Try

			ValidaDELETE(objCATInfo.Num_cat)
			'trecho personalizado
			MyBase.Delete(objCATInfo)
			'Se tiver registros
			If Not RowCount = 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and they are restored afterwards, so callers keep their place in the
				' loaded rows.
				ArmazenarPosicaoEFiltro()
				Dim objLocalInfo As New CATInfo
				objLocalInfo.Num_cat = objCATInfo.Num_cat
				FindByPrimaryKey(objLocalInfo)
				If Not DefaultView.EOF Then
					' The cached row is deleted from the view, and AcceptChanges commits that
					' removal locally, so it is not left pending as a change to be sent again.
					DefaultView.Delete()
					AcceptChanges()
				End If
				RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

End Class
