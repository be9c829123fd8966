' Maps the ConfigGestaoFinImobParcelasPreFin table, keyed by Empresa_cgpre, Obra_cgpre and
' TipoPar_cgpre, onto an ADODB-based SqlClientEntity whose current row is read and written through
' typed and string properties. Rows come in through LoadAll or LoadByPrimaryKey. They are saved
' through insert, update and delete commands built here from one shared set of parameter
' definitions, and through AddNew, Insert, Alter and Delete wrappers that check an Info object
' first. The nested WhereClause, AggregateClause and JoinClause types register filter, aggregate
' and join parameters on the base Query object, caching one parameter per column until their Reset
' or Clear method runs. Column names appear both in the ColumnNames constants and, with "@"
' stripped, in the Parameters names, so the two have to agree.
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
'''		Apresenta os métodos responsáveis por comunicar com o Banco de Dados para manipulação da pasta de repositório da tabela.
''' </summary>
Public MustInherit Class _ConfigGestaoFinImobParcelasPreFin
	Inherits SqlClientEntity
	''' <summary>
	''' Holds one Field slot per column, handed with the column name to GetField on every property
	''' read and write; the slots start as Nothing.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' These three are created lazily by Where, Aggregate and Joins, so each entity keeps at most
	''' one clause object of each kind for its lifetime.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#Region "Construtor"
	' Na implementação existe o de inicializar as consultas para a clausula principal
	' e inicializar a fonte de dados em QuerySource
	Public Sub New()
		' QuerySource names the table for every statement built in this class (LoadAll,
		' LoadByPrimaryKey, the insert and delete text and each WhereParameter registration), so
		' it is set here before any of them can run.
		Me.QuerySource = "ConfigGestaoFinImobParcelasPreFin"
	End Sub

	' ----------------------------------------------------------------
	'  public override void AddNew()
	' ----------------------------------------------------------------
	Public Overrides Sub AddNew()
		' Adds an empty row through the base class; the overload taking an Info object further
		' down fills the new row's fields.
		MyBase.AddNew()
	End Sub
#End Region

#Region "Métodos de interface pública"
	''' <summary>
	'''	Lista toda a tabela ConfigGestaoFinImobParcelasPreFin
	''' </summary>
	''' <example> 
	'''	Esse método pode ser chamado da seguinte forma:
	'''	
	'''	Visual Basic
	''' <code>
	''' Dim objConfigGestaoFinImobParcelasPreFin As New ConfigGestaoFinImobParcelasPreFin
	''' objConfigGestaoFinImobParcelasPreFin.LoadAll()
	''' While Not objConfigGestaoFinImobParcelasPreFin.EOF
	'''		Console.WriteLine(objConfigGestaoFinImobParcelasPreFin.Column1)
	'''		Console.WriteLine(objConfigGestaoFinImobParcelasPreFin.Column2)
	'''		objConfigGestaoFinImobParcelasPreFin.MoveNext()
	''' End While
	''' </code>
	''' </example>
	Public Function LoadAll() As Boolean
		' The table name goes in without brackets here, unlike the other statements built in this
		' class; the Boolean comes straight from LoadFromSql.
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Carrega um registro de acordo com as chaves primárias informadas.
	''' </summary>
	''' <returns>Retorna verdadeiro caso exista e tenha carregado e falso se não existir o registro.</returns>
	Public Overridable Function LoadByPrimaryKey(
					ByVal Empresa_cgpre As Short, _
					ByVal Obra_cgpre As String, _
					ByVal TipoPar_cgpre As String) As Boolean

		' The three key values go into the list in key order, named after the matching Parameters
		' entries, so CriaDeclaracaoParametros can turn them into a declaration block placed
		' before the SELECT.
		Dim parms As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String

		wherePrimaryKey = ""

		parms.Add(_ConfigGestaoFinImobParcelasPreFin.Parameters.Empresa_cgpre, Empresa_cgpre)
		parms.Add(_ConfigGestaoFinImobParcelasPreFin.Parameters.Obra_cgpre, Obra_cgpre)
		parms.Add(_ConfigGestaoFinImobParcelasPreFin.Parameters.TipoPar_cgpre, TipoPar_cgpre)

		Dim sSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' At this point wherePrimaryKey is still empty, so sSQL ends in "WHERE "; the condition
		' itself is fetched on the next line and appended only when the query is sent.
		sSQL &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		' The text sent is the parameter declarations, then SELECT * FROM [table] WHERE, then the
		' condition from GetWherePrimaryKey, run with the same three key values.
		Return MyBase.LoadFromSql(sSQL & wherePrimaryKey, parms)
	End Function

	''' <summary>
	''' Responde com os nomes das colunas utilizadas pela tabela. Sua diferença com o método
	''' ColumnNames é que esse método é responsável por ser apresentada nos clientes COM+
	''' </summary>
	''' <value></value>
	''' <remarks>
	''' </remarks>
	Public Function ColumnNamesCOM() As ConfigGestaoFinImobParcelasPreFinColumnNames
		' A Static local in an instance method lives per object, so each entity builds its
		' column-name wrapper on the first call and returns that same instance afterwards.
		Static wColumnNames As ConfigGestaoFinImobParcelasPreFinColumnNames
		If (wColumnNames Is Nothing) Then
			wColumnNames = New ConfigGestaoFinImobParcelasPreFinColumnNames()
		End If
		Return wColumnNames
	End Function
#End Region

#Region "Propriedades de acesso a tabela ConfigGestaoFinImobParcelasPreFin"
	''' <summary><para>Field: Empresa_cgpre</para></summary>
	Public Overridable Property Empresa_cgpre As Short
		Get
			' Each typed property reads or writes the current row's column; Empresa_cgpre is
			' declared as a SQL smallint in Parameters, matching the Short type.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cgpre, "Empresa_cgpre"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_cgpre, "Empresa_cgpre"), value)
		End Set
	End Property

	''' <summary><para>Field: Obra_cgpre</para></summary>
	Public Overridable Property Obra_cgpre As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_cgpre, "Obra_cgpre"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_cgpre, "Obra_cgpre"), value)
		End Set
	End Property

	''' <summary><para>Field: TipoPar_cgpre</para></summary>
	Public Overridable Property TipoPar_cgpre As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoPar_cgpre, "TipoPar_cgpre"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoPar_cgpre, "TipoPar_cgpre"), value)
		End Set
	End Property

	''' <summary><para>Field: Desconto_cgpre</para></summary>
	Public Overridable Property Desconto_cgpre As Byte
		Get
			' Desconto_cgpre is declared as a tinyint, so only values from 0 to 255 pass through
			' this Byte property.
			Return MyBase.GetByte(MyBase.GetField(fields.Desconto_cgpre, "Desconto_cgpre"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Desconto_cgpre, "Desconto_cgpre"), value)
		End Set
	End Property

	''' <summary><para>Fill the field Empresa_cgpre with a String</para></summary>
	Public Overridable Property s_Empresa_cgpre As String
		Get
			' The string form maps a database NULL to an empty string, so the getter never has to
			' convert a missing value.
			If MyBase.IsColumnNull("Empresa_cgpre") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cgpre, "Empresa_cgpre"))
		End Get
		Set
			' An empty string stores NULL instead of being parsed; any other text is converted by
			' SetShortAsString and written through the typed Empresa_cgpre property, so "12"
			' stores the short 12.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_cgpre")
			Else
				Empresa_cgpre = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary><para>Fill the field Obra_cgpre with a String</para></summary>
	Public Overridable Property s_Obra_cgpre As String
		Get
			If MyBase.IsColumnNull("Obra_cgpre") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cgpre, "Obra_cgpre"))
		End Get
		Set
			' Through this property an empty string and NULL are the same value: empty text clears
			' the column, and a NULL column reads back as empty text.
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_cgpre")
			Else
				Obra_cgpre = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary><para>Fill the field TipoPar_cgpre with a String</para></summary>
	Public Overridable Property s_TipoPar_cgpre As String
		Get
			If MyBase.IsColumnNull("TipoPar_cgpre") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_cgpre, "TipoPar_cgpre"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoPar_cgpre")
			Else
				TipoPar_cgpre = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary><para>Fill the field Desconto_cgpre with a String</para></summary>
	Public Overridable Property s_Desconto_cgpre As String
		Get
			If MyBase.IsColumnNull("Desconto_cgpre") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Desconto_cgpre, "Desconto_cgpre"))
		End Get
		Set
			' Empty text clears the column to NULL; other text goes through SetByteAsString before
			' reaching the Byte property.
			If String.Empty = value Then
				MyBase.SetColumnNull("Desconto_cgpre")
			Else
				Desconto_cgpre = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

#End Region

#Region "Propriedades de acesso a clausula WHERE para campos da tabela ConfigGestaoFinImobParcelasPreFin"
	' - Propriedade com o nome da coluna que represneta uma variavel do tipo WhereParameter
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created on first use and kept, so parameters cached inside it survive across reads
			' of Where until WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

#End Region

#Region "Propriedades de acesso a clausula AGGREGATE para campos da tabela ConfigGestaoFinImobParcelasPreFin"
	' - Propriedade com o nome da coluna que represneta uma variavel do tipo AggregateParameter
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created on first use and kept, so cached aggregate parameters survive until
			' AggregateClauseReset is called.
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region

#Region "Métodos e Funções de apoio"
	' ----------------------------------------------------------------
	' 		protected override Command GetInsertCommand()
	' ----------------------------------------------------------------
	Protected Overrides Function GetInsertCommand() As Command
		' The insert text is built from the parameter list rather than from a fixed column list,
		' so a parameter added in CreateParameters becomes a column of the INSERT.
		Dim cmd As Command = New Command
		Dim column_names As New System.text.StringBuilder
		Dim column_values As New System.text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Each parameter name minus its "@" becomes a bracketed column name with one "?"
		' placeholder; for the four parameters this yields
		' "[Empresa_cgpre],[Obra_cgpre],[TipoPar_cgpre],[Desconto_cgpre]" and "?,?,?,?".
		For Each p As Parameter In cmd.Parameters
			column_names.Append("[")
			column_names.Append(p.Name.Replace("@", ""))
			column_names.Append("],")
			column_values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list; CreateParameters always
		' appends four parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
						, QuerySource, column_names.ToString(0, column_names.Length - 1) _
						, column_values.ToString(0, column_values.Length - 1))

		Return cmd
	End Function

	' ----------------------------------------------------------------
	' 	protected override Command GetUpdateCommand()
	' ----------------------------------------------------------------
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The update carries all four parameters, keys included, and leaves the SQL text to
		' GetSQLUpdate.
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		' ----------  return the Command object - will be used by the DAL for execution ------
		Return cmd
	End Function

	' ----------------------------------------------------------------
	' protected override Command GetDeleteCommand()
	' ----------------------------------------------------------------
	Protected Overrides Function GetDeleteCommand() As Command
		Dim wherePrimaryKey As New System.Text.StringBuilder
		Dim cmd As Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields,
		' since the delete needs no Desconto_cgpre value.
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.Empresa_cgpre)
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.Obra_cgpre)
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.TipoPar_cgpre)
		' The declaration block derived from the parameters comes first, then the DELETE with the
		' primary-key condition from the base class.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	' ----------------------------------------------------------------
	' private void CreateParameters(Command cmd)
	' ----------------------------------------------------------------
	Private Sub CreateParameters(cmd As Command)
		' The order here sets the column order of the INSERT and the parameter order passed to
		' GetSQLUpdate.
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.Empresa_cgpre)
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.Obra_cgpre)
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.TipoPar_cgpre)
		cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPreFin.Parameters.Desconto_cgpre)
	End Sub

	' ----------------------------------------------------------------
	'  protected override string[] GetPrimaryKeyFields
	' ----------------------------------------------------------------
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Dim field_names(2) gives three slots, indexes 0 to 2, one per key column, in the same
		' order as the key parameters in LoadByPrimaryKey and GetDeleteCommand.
		Dim field_names(2) As String
		field_names(0) = "Empresa_cgpre"
		field_names(1) = "Obra_cgpre"
		field_names(2) = "TipoPar_cgpre"

		Return field_names
	End Function

	''' <summary>
	''' Positions the current row by zero-based index by rewinding and stepping forward, so the cost
	''' grows with Index; Index 3 rewinds and calls MoveNext three times, landing on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim counter As Integer

		' An Index at or past RowCount steps RowCount - 1 times, leaving the position on
		' the last row. With RowCount 5 and Index 7, the row is advanced 4 times.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For counter = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both leave the position on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		For counter = 0 To (Index - 1)
			Me.MoveNext()
		Next
	End Sub


#Region "Propriedades do Aplicador de Junções"

	''' <summary>
	''' Created once per entity; the first read hands the proxy to the base Query through SetJoins,
	''' so joins added to it later are seen by that query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
#End Region

#Region "Criação de Métodos de Validação da Classe"
	''' <summary>
	''' The exception from ValidaDadosNotNull is rethrown unchanged, so callers receive it as it was
	''' thrown.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigGestaoFinImobParcelasPreFinInfo As ConfigGestaoFinImobParcelasPreFinInfo)
		Try
			ValidaDadosNotNull(objConfigGestaoFinImobParcelasPreFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_cgpre As Short, ByVal Obra_cgpre As String, ByVal TipoPar_cgpre As String)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objConfigGestaoFinImobParcelasPreFinInfo As ConfigGestaoFinImobParcelasPreFinInfo)
		Dim stringNotNull As String = ""

		Try
			' Each null string key adds its name and a comma, so with both null the text passed on
			' is "Obra_cgpre,TipoPar_cgpre," with the trailing comma included.
			If (objConfigGestaoFinImobParcelasPreFinInfo.Obra_cgpre Is Nothing) Then stringNotNull &= "Obra_cgpre,"
			If (objConfigGestaoFinImobParcelasPreFinInfo.TipoPar_cgpre Is Nothing) Then stringNotNull &= "TipoPar_cgpre,"

			If (stringNotNull <> "") Then
				Throw New ExceptionValoresInvalidos("", stringNotNull)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Criação de Métodos Add, Insert, Alter, Delete e GetInfoData"

	''' <summary>
	''' Insere dados na tabela sem aceitar duplicidade.
	''' </summary>
	''' <param name="objConfigGestaoFinImobParcelasPreFinInfo"></param>
	''' <remarks></remarks>
	Public Overloads Sub AddNew(ByVal objConfigGestaoFinImobParcelasPreFinInfo As ConfigGestaoFinImobParcelasPreFinInfo)
		' Validation runs first, so an Info object with a null Obra_cgpre or TipoPar_cgpre throws
		' before any row is added.
		Try
			ValidaDados(objConfigGestaoFinImobParcelasPreFinInfo)
			' When rows are already loaded, FindByPrimaryKey looks for the same key; a new row is
			' added only if the view ends at EOF, otherwise no row is added and the assignments
			' below write into whatever row is current.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objConfigGestaoFinImobParcelasPreFinInfo)
				If Me.DefaultView.EOF Then
					'Nenhum acho um registro que identifca que ja existe no bd...segue o fluxo e insere os dados
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to search, so a new row is added every
				' time.
				MyBase.AddNew()
			End If
			' The four fields are copied onto the current row, which is either the one just added
			' or the one left current by the search above.
			Empresa_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.Empresa_cgpre
			Obra_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.Obra_cgpre
			TipoPar_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.TipoPar_cgpre
			Desconto_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.Desconto_cgpre
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere dados na tabela sem verificar se existe ou não o registro na tabela.
	''' </summary>
	''' <param name="objConfigGestaoFinImobParcelasPreFinInfo"></param>
	''' <remarks></remarks>
	Public Sub Insert(ByVal objConfigGestaoFinImobParcelasPreFinInfo As ConfigGestaoFinImobParcelasPreFinInfo)
		Try
			' Same null check as AddNew, then the base Insert receives the whole Info object with
			' no lookup in the loaded rows.
			ValidaDados(objConfigGestaoFinImobParcelasPreFinInfo)
			MyBase.Insert(objConfigGestaoFinImobParcelasPreFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Atualiza dados na tabela.
	''' </summary>
	''' <param name="objConfigGestaoFinImobParcelasPreFinInfo"></param>
	''' <remarks></remarks>
	Public Sub Alter(ByVal objConfigGestaoFinImobParcelasPreFinInfo As ConfigGestaoFinImobParcelasPreFinInfo)
		Try
			' Same null check as Insert, then the base Alter receives the whole Info object.
			ValidaDados(objConfigGestaoFinImobParcelasPreFinInfo)
			MyBase.Alter(objConfigGestaoFinImobParcelasPreFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deleta dados na tabela.
	''' </summary>
	''' <param name="Empresa_cgpre"></param>
	''' <param name="Obra_cgpre"></param>
	''' <param name="TipoPar_cgpre"></param>
	''' <remarks></remarks>
	Public Sub Delete(ByVal Empresa_cgpre As Short, ByVal Obra_cgpre As String, ByVal TipoPar_cgpre As String)
		Try
			ValidaDELETE(Empresa_cgpre, Obra_cgpre, TipoPar_cgpre)
			' Only the three key fields are copied into a fresh Info object, so Desconto_cgpre
			' keeps its default value; the Info overload below does the deleting.
			Dim objConfigGestaoFinImobParcelasPreFinInfoCriteria As New ConfigGestaoFinImobParcelasPreFinInfo
			objConfigGestaoFinImobParcelasPreFinInfoCriteria.Empresa_cgpre = Empresa_cgpre
			objConfigGestaoFinImobParcelasPreFinInfoCriteria.Obra_cgpre = Obra_cgpre
			objConfigGestaoFinImobParcelasPreFinInfoCriteria.TipoPar_cgpre = TipoPar_cgpre
			Delete(objConfigGestaoFinImobParcelasPreFinInfoCriteria)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deleta dados na tabela.
	''' </summary>
	''' <param name="objConfigGestaoFinImobParcelasPreFinInfo"></param>
	''' <remarks></remarks>
	Public Sub Delete(ByVal objConfigGestaoFinImobParcelasPreFinInfo As ConfigGestaoFinImobParcelasPreFinInfo)
		Dim objConfigGestaoFinImobParcelasPreFin As New ConfigGestaoFinImobParcelasPreFin
		Try
			ValidaDELETE(objConfigGestaoFinImobParcelasPreFinInfo.Empresa_cgpre, objConfigGestaoFinImobParcelasPreFinInfo.Obra_cgpre, objConfigGestaoFinImobParcelasPreFinInfo.TipoPar_cgpre)
			' The base Delete runs first; the steps after it only bring the rows loaded in this
			' entity in line with it.
			MyBase.Delete(objConfigGestaoFinImobParcelasPreFinInfo)
			' With rows loaded, the current position and filter are saved, the same key is
			' searched for, a found row is deleted from the view and AcceptChanges is called, and
			' then the saved position and filter are restored.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				Dim objConfigGestaoFinImobParcelasPreFinInfoCriteria As New ConfigGestaoFinImobParcelasPreFinInfo
				objConfigGestaoFinImobParcelasPreFinInfoCriteria.Empresa_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.Empresa_cgpre
				objConfigGestaoFinImobParcelasPreFinInfoCriteria.Obra_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.Obra_cgpre
				objConfigGestaoFinImobParcelasPreFinInfoCriteria.TipoPar_cgpre = objConfigGestaoFinImobParcelasPreFinInfo.TipoPar_cgpre
				Me.FindByPrimaryKey(objConfigGestaoFinImobParcelasPreFinInfoCriteria)
				' If no loaded row has that key, the loaded rows are left as they were and only
				' the position and filter are saved and restored.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row's four columns into a new Info object, the reverse of what AddNew
	''' does with an Info object.
	''' </summary>
	Public Function GetInfoData() As ConfigGestaoFinImobParcelasPreFinInfo
		Dim objConfigGestaoFinImobParcelasPreFinInfo As New ConfigGestaoFinImobParcelasPreFinInfo
		' A view with no current row is at BOF or EOF, so the returned object keeps its
		' default values and no field is read.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objConfigGestaoFinImobParcelasPreFinInfo.Empresa_cgpre = Empresa_cgpre
			objConfigGestaoFinImobParcelasPreFinInfo.Obra_cgpre = Obra_cgpre
			objConfigGestaoFinImobParcelasPreFinInfo.TipoPar_cgpre = TipoPar_cgpre
			objConfigGestaoFinImobParcelasPreFinInfo.Desconto_cgpre = Desconto_cgpre
		End If
		Return objConfigGestaoFinImobParcelasPreFinInfo
	End Function

#End Region
#End Region

#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters
		Public Shared ReadOnly Property Empresa_cgpre As Parameter
			Get
				' The name with "@" stripped is used as the column name in GetInsertCommand and
				' AddJoinCondition, so it must match the column; size 0 is passed for the
				' fixed-size numeric types.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgpre", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_cgpre As Parameter
			Get
				' Obra_cgpre is declared as a varchar of size 5, and TipoPar_cgpre below as a
				' varchar of size 3.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgpre", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_cgpre As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cgpre", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Desconto_cgpre As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desconto_cgpre", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class
#End Region

#Region "ColumnNames"
#Region "ColumnNamesCOM"
	''' <summary>
	'''		Efetua a manipulação com os nomes das colunas com a opção I "INTERFACE" no gerador. - Parte Classe
	''' </summary>
	<ComClass()>
	Public Class ConfigGestaoFinImobParcelasPreFinColumnNames

		''' <summary>
		''' Read-only wrappers over the ColumnNames constants for COM clients, which cannot see the
		''' ColumnNames class because it is marked ComVisible(False).
		''' </summary>
		Public ReadOnly Property Empresa_cgpre As String
			Get
				Return ColumnNames.Empresa_cgpre
			End Get
		End Property

		Public ReadOnly Property Obra_cgpre As String
			Get
				Return ColumnNames.Obra_cgpre
			End Get
		End Property

		Public ReadOnly Property TipoPar_cgpre As String
			Get
				Return ColumnNames.TipoPar_cgpre
			End Get
		End Property

		Public ReadOnly Property Desconto_cgpre As String
			Get
				Return ColumnNames.Desconto_cgpre
			End Get
		End Property
	End Class
#End Region

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		''' <summary>
		''' These constants also serve as column names for WhereParameter and AggregateParameter and
		''' as keys in the join-condition dictionaries.
		''' </summary>
		Public Const Empresa_cgpre As String = "Empresa_cgpre"
		Public Const Obra_cgpre As String = "Obra_cgpre"
		Public Const TipoPar_cgpre As String = "TipoPar_cgpre"
		Public Const Desconto_cgpre As String = "Desconto_cgpre"
	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Private holder for the Field references used by the typed properties; it isn't reachable
	''' outside the entity.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_cgpre As UAUADODB.Field
		Public Property Obra_cgpre As UAUADODB.Field
		Public Property TipoPar_cgpre As UAUADODB.Field
		Public Property Desconto_cgpre As UAUADODB.Field
	End Class
#End Region

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause
		' ----------------------------------------------------------------
		' 		public WhereClause(BusinessEntity entity)
		' ----------------------------------------------------------------
		Public Sub New(entity As DAL.BusinessEntity)
			' The entity gives access to its Query and QuerySource, under which every
			' WhereParameter created here is registered.
			Me._entity = entity
		End Sub

		' ----------------------------------------------------------------
		' 	public TearOffWhereParameter WhereParameter
		' ----------------------------------------------------------------
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built once per WhereClause and shared by all four cached column properties.
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		' ----------------------------------------------------------------
		' 	Public ReadOnly Property Empresa_cgpre() As WhereParameter
		' ----------------------------------------------------------------
		Public ReadOnly Property Empresa_cgpre() As WhereParameter
			Get
				' The first read takes a parameter from TearOff, which registers it with the
				' query; later reads return the cached one, so reading Where.Empresa_cgpre twice
				' still adds a single condition.
				If _Empresa_cgpre_W Is Nothing Then
					_Empresa_cgpre_W = TearOff.Empresa_cgpre
				End If
				Return _Empresa_cgpre_W
			End Get
		End Property


		' ----------------------------------------------------------------
		' 	Public ReadOnly Property Obra_cgpre() As WhereParameter
		' ----------------------------------------------------------------
		Public ReadOnly Property Obra_cgpre() As WhereParameter
			Get
				If _Obra_cgpre_W Is Nothing Then
					_Obra_cgpre_W = TearOff.Obra_cgpre
				End If
				Return _Obra_cgpre_W
			End Get
		End Property


		' ----------------------------------------------------------------
		' 	Public ReadOnly Property TipoPar_cgpre() As WhereParameter
		' ----------------------------------------------------------------
		Public ReadOnly Property TipoPar_cgpre() As WhereParameter
			Get
				If _TipoPar_cgpre_W Is Nothing Then
					_TipoPar_cgpre_W = TearOff.TipoPar_cgpre
				End If
				Return _TipoPar_cgpre_W
			End Get
		End Property


		' ----------------------------------------------------------------
		' 	Public ReadOnly Property Desconto_cgpre() As WhereParameter
		' ----------------------------------------------------------------
		Public ReadOnly Property Desconto_cgpre() As WhereParameter
			Get
				If _Desconto_cgpre_W Is Nothing Then
					_Desconto_cgpre_W = TearOff.Desconto_cgpre
				End If
				Return _Desconto_cgpre_W
			End Get
		End Property


		''' <summary>
		''' Clears the four cached parameters and flushes every where parameter on the query, so the
		''' next property read registers a fresh one.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_cgpre_W = Nothing
			_Obra_cgpre_W = Nothing
			_TipoPar_cgpre_W = Nothing
			_Desconto_cgpre_W = Nothing
			_entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_cgpre_W As WhereParameter = Nothing
		Private _Obra_cgpre_W As WhereParameter = Nothing
		Private _TipoPar_cgpre_W As WhereParameter = Nothing
		Private _Desconto_cgpre_W As WhereParameter = Nothing

		Private _entity As DAL.BusinessEntity

		Private _tearOff As TearOffWhereParameter

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			' ----------------------------------------------------------------
			' 		public TearOffWhereParameter(WhereClause clause)
			' ----------------------------------------------------------------
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub

		#Region "Where Clause"
			Public ReadOnly Property Empresa_cgpre() As WhereParameter
				Get
					' Every read of a TearOff property creates and registers a new WhereParameter;
					' reading TearOff.Obra_cgpre twice puts two conditions on the query, which is
					' how one column can get more than one condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cgpre, Parameters.Empresa_cgpre)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cgpre() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cgpre, Parameters.Obra_cgpre)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_cgpre() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cgpre, Parameters.TipoPar_cgpre)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_cgpre() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desconto_cgpre, Parameters.Desconto_cgpre)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		#End Region

			Private _clause as WhereClause
		End Class
	End Class
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause
		Public Sub New(entity As DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_cgpre() As AggregateParameter
			Get
				' The first read registers an aggregate parameter through TearOff and later reads
				' return the cached one, the same scheme as WhereClause.
				If _Empresa_cgpre_W Is Nothing Then
					_Empresa_cgpre_W = TearOff.Empresa_cgpre
				End If
				Return _Empresa_cgpre_W
			End Get
		End Property

		Public ReadOnly Property Obra_cgpre() As AggregateParameter
			Get
				If _Obra_cgpre_W Is Nothing Then
					_Obra_cgpre_W = TearOff.Obra_cgpre
				End If
				Return _Obra_cgpre_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_cgpre() As AggregateParameter
			Get
				If _TipoPar_cgpre_W Is Nothing Then
					_TipoPar_cgpre_W = TearOff.TipoPar_cgpre
				End If
				Return _TipoPar_cgpre_W
			End Get
		End Property

		Public ReadOnly Property Desconto_cgpre() As AggregateParameter
			Get
				If _Desconto_cgpre_W Is Nothing Then
					_Desconto_cgpre_W = TearOff.Desconto_cgpre
				End If
				Return _Desconto_cgpre_W
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_cgpre() As AggregateParameter
				Get
					' Each read adds a new AggregateParameter to the query; unlike the where
					' parameters, no table name is passed with it.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cgpre, Parameters.Empresa_cgpre)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cgpre() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cgpre, Parameters.Obra_cgpre)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_cgpre() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cgpre, Parameters.TipoPar_cgpre)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_cgpre() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desconto_cgpre, Parameters.Desconto_cgpre)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property



			Private _clause as AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Clears the four cached aggregate parameters and flushes all aggregate parameters on the
		''' query, so the next read registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_cgpre_W = Nothing
			_Obra_cgpre_W = Nothing
			_TipoPar_cgpre_W = Nothing
			_Desconto_cgpre_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub

		Private _Empresa_cgpre_W As AggregateParameter = Nothing
		Private _Obra_cgpre_W As AggregateParameter = Nothing
		Private _TipoPar_cgpre_W As AggregateParameter = Nothing
		Private _Desconto_cgpre_W As AggregateParameter = Nothing

		Private _entity As DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause

		''' <summary>
		''' Wraps one JoinParameter; every condition and result column added through this clause
		''' goes into that parameter.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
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

		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable
		End Sub
		''' <summary>
		''' Clears the parameter's conditions and the four cached ones together, so the cache never
		''' points at a condition no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_cgpre_J = Nothing
			Me._Obra_cgpre_J = Nothing
			Me._TipoPar_cgpre_J = Nothing
			Me._Desconto_cgpre_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As _ConfigGestaoFinImobParcelasPreFin.JoinClause,ColumnParameter As UAUADODB.Parameter, Optional Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
			Dim column AS String
			IF FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim joincondition as DAL.JoinCondition

			' A condition already stored under that key is returned as it is, so repeated calls
			' add no duplicate and the Operand of a later call is not applied.
			IF Me._joinparameter.JoinConditions.ContainsKey(column) THen
				joincondition = Me._joinparameter.JoinConditions(column)
			Else
				joincondition = New DAL.JoinCondition(column, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(joincondition)
			End IF

			Return joincondition
		End Function

		Public ReadOnly Property Empresa_cgpre() As DAL.JoinCondition
			Get
				' Cached per JoinClause instance; since TearOff also reuses any condition already
				' in the dictionary, the cache mainly saves that lookup.
				If _Empresa_cgpre_J Is Nothing Then
					_Empresa_cgpre_J = Me.TearOff.Empresa_cgpre
				End If
				Return _Empresa_cgpre_J
			End Get
		End Property

		Public ReadOnly Property Obra_cgpre() As DAL.JoinCondition
			Get
				If _Obra_cgpre_J Is Nothing Then
					_Obra_cgpre_J = Me.TearOff.Obra_cgpre
				End If
				Return _Obra_cgpre_J
			End Get
		End Property

		Public ReadOnly Property TipoPar_cgpre() As DAL.JoinCondition
			Get
				If _TipoPar_cgpre_J Is Nothing Then
					_TipoPar_cgpre_J = Me.TearOff.TipoPar_cgpre
				End If
				Return _TipoPar_cgpre_J
			End Get
		End Property

		Public ReadOnly Property Desconto_cgpre() As DAL.JoinCondition
			Get
				If _Desconto_cgpre_J Is Nothing Then
					_Desconto_cgpre_J = Me.TearOff.Desconto_cgpre
				End If
				Return _Desconto_cgpre_J
			End Get
		End Property

		Private _Empresa_cgpre_J As DAL.JoinCondition = Nothing
		Private _Obra_cgpre_J As DAL.JoinCondition = Nothing
		Private _TipoPar_cgpre_J As DAL.JoinCondition = Nothing
		Private _Desconto_cgpre_J As DAL.JoinCondition = Nothing

		Private _joinparameter As DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_cgpre() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Conditions are keyed by the bare column name, and an existing one is
					' returned, so each column has at most one such condition per JoinParameter; a
					' new one uses Equal and carries the table name as its last argument.
					IF Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cgpre) THen
						where = Me._clause.JoinConditions(ColumnNames.Empresa_cgpre)
					Else
						where = New DAL.JoinCondition(ColumnNames.Empresa_cgpre, Parameters.Empresa_cgpre, [String].Empty, DAL.WhereParameter.Operand.Equal, false, Nothing, "ConfigGestaoFinImobParcelasPreFin")
						Me._clause.AddJoinCondition(where)
					End IF

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cgpre() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					IF Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cgpre) THen
						where = Me._clause.JoinConditions(ColumnNames.Obra_cgpre)
					Else
						where = New DAL.JoinCondition(ColumnNames.Obra_cgpre, Parameters.Obra_cgpre, [String].Empty, DAL.WhereParameter.Operand.Equal, false, Nothing, "ConfigGestaoFinImobParcelasPreFin")
						Me._clause.AddJoinCondition(where)
					End IF

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_cgpre() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					IF Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cgpre) THen
						where = Me._clause.JoinConditions(ColumnNames.TipoPar_cgpre)
					Else
						where = New DAL.JoinCondition(ColumnNames.TipoPar_cgpre, Parameters.TipoPar_cgpre, [String].Empty, DAL.WhereParameter.Operand.Equal, false, Nothing, "ConfigGestaoFinImobParcelasPreFin")
						Me._clause.AddJoinCondition(where)
					End IF

					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_cgpre() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					IF Me._clause.JoinConditions.ContainsKey(ColumnNames.Desconto_cgpre) THen
						where = Me._clause.JoinConditions(ColumnNames.Desconto_cgpre)
					Else
						where = New DAL.JoinCondition(ColumnNames.Desconto_cgpre, Parameters.Desconto_cgpre, [String].Empty, DAL.WhereParameter.Operand.Equal, false, Nothing, "ConfigGestaoFinImobParcelasPreFin")
						Me._clause.AddJoinCondition(where)
					End IF

					Return where
				End Get
			End Property


			private _clause as DAL.JoinParameter
		End Class
	End Class


	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' A known alias gets a new JoinClause wrapper on every read, and an unknown alias gives
		''' Nothing, so callers must check the result before using it.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' Each new wrapper starts with empty cache fields; the conditions themselves
					' are held by the JoinParameter passed in.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class

#End Region

End Class
