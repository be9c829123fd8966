Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' A strongly typed Entity
''' </summary>
Public MustInherit Class _StatusEscritura
	Inherits SqlClientEntity
	Public Sub New() 
		' Table name used by every statement this class builds. LoadByPrimaryKey,
		' GetInsertCommand and GetDeleteCommand put it in square brackets.
		Me.QuerySource = "StatusEscritura"
	End Sub
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean 
		
		Dim parameters As ListDictionary = Nothing
		
		
   		
   		' No parameters are bound; every row of the table is loaded.
   		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_ste As Integer) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary

		Dim pkWhere As String = ""
		
		parameters.Add(_StatusEscritura.Parameters.Codigo_ste, Codigo_ste)
		
   		' The parameter declarations go first in the command text, and the SELECT is appended
   		' after them. This keeps the key value out of the SQL text and passes it as the
   		' parameter added above.
   		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
   		' pkWhere is still empty at this point, so the text ends in "WHERE ". The key
   		' condition is added only when strSQL and pkWhere are joined in the final LoadFromSql
   		' call. Both steps are needed to get a complete WHERE.
   		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkWhere
   		
   		pkWhere = MyBase.GetWherePrimaryKey()
   			
   
   		Return MyBase.LoadFromSql(strSQL + pkWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
   		
	End Function

	Private ark As StatusEscrituraColumnNames
	
	''' <summary>
	''' Created on first call and reused afterwards, so COM callers always get the same names
	''' object.
	''' </summary>
	Public Function ColumnNamesCOM() As StatusEscrituraColumnNames
		If ark Is Nothing Then
			ark = new StatusEscrituraColumnNames()
		End If
		
		Return ark
	End Function

	public overridable Property Codigo_ste() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_ste,"Codigo_ste"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Codigo_ste,"Codigo_ste"), Value)
		End Set
	End Property

	public overridable Property Desc_ste() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Desc_ste,"Desc_ste"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Desc_ste,"Desc_ste"), Value)
		End Set
	End Property

	public overridable Property Anexos_ste() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ste,"Anexos_ste"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_ste,"Anexos_ste"), Value)
		End Set
	End Property

	public overridable Property Status_ste() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Status_ste,"Status_ste"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Status_ste,"Status_ste"), Value)
		End Set
	End Property

	public overridable Property DataCad_ste() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ste,"DataCad_ste"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ste,"DataCad_ste"), Value)
		End Set
	End Property

	public overridable Property UsrCad_ste() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ste,"UsrCad_ste"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_ste,"UsrCad_ste"), Value)
		End Set
	End Property

	public overridable Property AdicionarStatusNaVenda_ste() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AdicionarStatusNaVenda_ste,"AdicionarStatusNaVenda_ste"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AdicionarStatusNaVenda_ste,"AdicionarStatusNaVenda_ste"), Value)
		End Set
	End Property


	''' <summary>
	''' Strongly typed accessor that handles supplying a proper value in case the
	''' underlying value is DbNull.Value. If you check the IsColumnNull and supply a 
	''' value, the method will `unnull` the column in addition to setting the value.
	''' </summary>
	Public Overridable Property s_Codigo_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.Codigo_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_ste, "Codigo_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is stored as a null column, not as a value. The getter returns
			' String.Empty for null, so "" and null cannot be told apart through the s_
			' properties. The same rule holds for every s_ property below, so an empty
			' Desc_ste or UsrCad_ste is always saved as null.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Codigo_ste)
			Else
				' Non-empty text is converted to the column type through the typed property.
				Me.Codigo_ste = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desc_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.Desc_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_ste, "Desc_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Desc_ste)
			Else
				Me.Desc_ste = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_ste, "Anexos_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_ste)
			Else
				Me.Anexos_ste = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.Status_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Status_ste, "Status_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Status_ste)
			Else
				Me.Status_ste = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ste, "DataCad_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_ste)
			Else
				Me.DataCad_ste = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ste, "UsrCad_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_ste)
			Else
				Me.UsrCad_ste = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AdicionarStatusNaVenda_ste() As String
		Get
			If Me.IsColumnNull(ColumnNames.AdicionarStatusNaVenda_ste) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AdicionarStatusNaVenda_ste, "AdicionarStatusNaVenda_ste"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.AdicionarStatusNaVenda_ste)
			Else
				Me.AdicionarStatusNaVenda_ste = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity and reused, so filters built through Where accumulate on the
	''' same query.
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
	''' Created once per entity and reused, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		Dim campos As StringBuilder = new StringBuilder
		Dim valores As StringBuilder = new StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The column name comes from the parameter name with "@" removed, so each parameter
		' name must equal its column name. For example, "@Desc_ste" becomes "[Desc_ste]".
		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			campos.Append("[")
			campos.Append(parameter.Name.Replace("@", ""))
			campos.Append("],")
			valores.Append("?,")
		Next

		' The "?" markers are positional, so the column list and the value list must come from
		' the same parameter walk. Each list loses its trailing comma here. With the seven
		' parameters from CreateParameters this gives
		' "[Codigo_ste],...,[AdicionarStatusNaVenda_ste]" and "?,?,?,?,?,?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))
   			
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the INSERT; the statement text comes from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
   		
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim campos As StringBuilder = new StringBuilder
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the key is bound for a delete; the other columns play no part in choosing the
		' row.
		cmd.Parameters.Append(_StatusEscritura.Parameters.Codigo_ste)
		' The declaration for the single key parameter starts the command text. The DELETE is
		' added after it, so the row is chosen by the parameter value and not by text built
		' into the SQL.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' strSQL refers to the same command object as cmd, so the += below extends
		' cmd.CommandText itself.
		Dim strSQL As UAUADODB.Command = cmd
		strSQL.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order of these Append calls sets both the column order and the "?" order in the
	''' INSERT. Reordering is safe only while every insert and update builder reads
	''' cmd.Parameters itself. A column added to the table needs a line here as well as a
	''' Parameters property.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    	
		cmd.Parameters.Append(_StatusEscritura.Parameters.Codigo_ste)
		cmd.Parameters.Append(_StatusEscritura.Parameters.Desc_ste)
		cmd.Parameters.Append(_StatusEscritura.Parameters.Anexos_ste)
		cmd.Parameters.Append(_StatusEscritura.Parameters.Status_ste)
		cmd.Parameters.Append(_StatusEscritura.Parameters.DataCad_ste)
		cmd.Parameters.Append(_StatusEscritura.Parameters.UsrCad_ste)
		cmd.Parameters.Append(_StatusEscritura.Parameters.AdicionarStatusNaVenda_ste)
		
	End Sub
	
	''' <summary>
	''' Codigo_ste is the only key column. LoadByPrimaryKey and GetDeleteCommand each bind
	''' exactly this one parameter to match.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Codigo_ste" }
	End Function
    	

    ''' <summary>
    ''' Positions the cursor at a zero-based row. An Index at or past RowCount moves
    ''' RowCount - 1 times, ending on the last row. For example, RowCount 3 and Index 5 give
    ''' two moves.
    ''' An Index of 0 or below stays on the first row. Otherwise Index moves are made, so Index
    ''' 2 lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()    '   Move Back to the Begining

            For innerLoop As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()       '   Move the cursor forward
            Next
            Exit Sub
        End If

        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If

        ' Rewind always comes first, so the result does not depend on where the cursor was
        ' before.
        MyBase.Rewind()
        For innerLoop As Integer = 0 To Index - 1
            MyBase.MoveNext()       '   Move the cursor forward
        Next
    End Sub

	Private _joins As JoinsProxy = nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is registered with the query only once, on first access. Later
			' accesses return the same list, so joins added through it stay attached to this
			' entity's query.
			If (_joins is Nothing) Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
    ''' Método que carrega os dados passados pelo objStatusEscrituraInfo 
    ''' e passa-os para o método de ValidaDadosNotNull.
    ''' </summary>
    ''' <param name="objStatusEscrituraInfo">Contém os valores da chave primária que serão passados para o método 
    ''' ValidaDadosNotNull juntamanete com as variável passadas pelo Programa chamador</param>
    ''' <remarks>A principal finalidade é garantir que o cadatrado das informações no banco de daos esteja completo, não permitindo que sejam inseridos dados nula nas colunas da tabela.
    ''' No caso de uma tabela exemplo <TABELA> que contivesse os campos: Campo1, Campo2, Campo3
    ''' O Método ValidaDados nesta tabela pode passar somente o campo1 por parametro sendo validado corretamente, não podendo ser null, e ser definido como obrigatório no campo (Status).
    ''' Os demais dados como Campo2, Campo3 podem ser definidos como Null.
    ''' </remarks>
	Private Sub ValidaDados(ByVal objStatusEscrituraInfo As StatusEscrituraInfo)
		Try    
			'Funções que fazem a validação da entrada de dados vindo do Programa chamador 
			ValidaDadosNotNull(objStatusEscrituraInfo)
		
		Catch ex As Exception                                                                                       

			Throw

		End Try
	End Sub
    
	''' <summary>
    ''' Método que carrega os dados passados pelo objStatusEscrituraInfo 
    ''' e passa-os para o método de ValidaDadosColunas.
    ''' </summary>
    ''' <param name="Codigo_ste">É a chave primária que será utilizo nos métodos do DELETE a qual pode ter validação 
    ''' individual do registro a ser excluido.</param>
    ''' <remarks>A principal finalidade é garantir que o cadatrado das informações no banco de daos esteja completo, não permitindo que sejam inseridos dados nula nas colunas da tabela.
    ''' No caso de uma tabela exemplo <TABELA> que contivesse como chave primária os campos: Campo1, Campo2, Campo3
    ''' O Método ValidaDELETE pode validar se o registro pode ser excluido ou não de acordo com o que a regra de negócios exigir, e cada campo ter informações que sejam compatíveis
    ''' com oque foir passado pelo programa chamador.</remarks>
	Private Sub ValidaDELETE(ByVal Codigo_ste As Integer)
		Try
            
		Catch ex As Exception

			Throw

		End Try
	End Sub

	''' <summary>
    ''' Método que receberá como parâmetro os dados passado pelo Objeto objStatusEscrituraInfo, 
    ''' e só permitirá que sejam preenchidos o objeto caso o informação não esteja em um formato adequado e valide o programa.
    ''' </summary>
    ''' <param name="objStatusEscrituraInfo">Carrega as informações que serão validadas contidas no objetos
    ''' e se todos os campos obrigatorios estão preenchidos o método retorna sem erro permitindo o uso dos métodos de INSERT e UPDATE.
    ''' </param>
    ''' <remarks>Método que recebe como parâmetro ValidaDados o objeto objStatusEscrituraInfo</remarks>
    Private Sub ValidaDadosNotNull(ByVal objStatusEscrituraInfo As StatusEscrituraInfo)
        'Declaração de Variavéis locais 
        Dim vstrMensagem As String = ""

        Try

		

		' Any text collected in vstrMensagem is raised as an ExceptionValoresInvalidos, which
		' stops Insert, Alter and AddNew before they touch the row.
		if vstrMensagem <> "" Then
			Throw New ExceptionValoresInvalidos("", vstrMensagem)
		end if
   		
        Catch ex As Exception

			Throw
   			
        End Try
    End Sub
   		
	''' <summary>
	''' Método de adição de registro na tabela(caso não exista), 
    ''' mantendo o comportamento do DAL nativamente.
    ''' </summary>
    ''' <param name="objStatusEscrituraInfo">É o Objeto que irá conter as informações que serão incluidas na tabela
    ''' do banco de dados.
    ''' </param>
    ''' <remarks>Os dados validados que devem ser maiores ou diferente de zero e se contém dado na coluna Status, se todas os dados estão
    ''' sendo passados corretamente, então o método ADDNEW efetuará a seguinte operação:
    ''' 1º NÃO ESTÁ NULO então: caso já exista o registro(updade) senão: caso não tenha sido incluido ainda é feito então um INSERT.
    ''' 2º É NULO então: Não faz nada
    ''' </remarks>
	Public Overloads Sub AddNew(ByVal objStatusEscrituraInfo As StatusEscrituraInfo)
	
		' Validation runs before any row is added or changed, so a validation failure leaves
		' the recordset as it was.
		Try
			ValidaDados(objStatusEscrituraInfo)
					
			' With rows already loaded, a row with the same Codigo_ste is reused and
			' overwritten instead of being added twice. A new row is added only when the
			' search ends at EOF. With nothing loaded, a new row is always added.
			If MyBase.RowCount <> 0 Then 	
				MyBase.FindByPrimaryKey(objStatusEscrituraInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
		
			' Codigo_ste, Status_ste and AdicionarStatusNaVenda_ste are copied without a null
			' check. The other columns copy a null from the info object as a null.
			Me.Codigo_ste = objStatusEscrituraInfo.Codigo_ste

			If objStatusEscrituraInfo.IsColumnNull(objStatusEscrituraInfo.ColumnNames().Desc_ste) Then
				SetColumnNull(objStatusEscrituraInfo.ColumnNames().Desc_ste)
			Else
				Me.Desc_ste = objStatusEscrituraInfo.Desc_ste
			End If

			If objStatusEscrituraInfo.IsColumnNull(objStatusEscrituraInfo.ColumnNames().Anexos_ste) Then
				SetColumnNull(objStatusEscrituraInfo.ColumnNames().Anexos_ste)
			Else
				Me.Anexos_ste = objStatusEscrituraInfo.Anexos_ste
			End If

			Me.Status_ste = objStatusEscrituraInfo.Status_ste

			If objStatusEscrituraInfo.IsColumnNull(objStatusEscrituraInfo.ColumnNames().DataCad_ste) Then
				SetColumnNull(objStatusEscrituraInfo.ColumnNames().DataCad_ste)
			Else
				Me.DataCad_ste = objStatusEscrituraInfo.DataCad_ste
			End If

			If objStatusEscrituraInfo.IsColumnNull(objStatusEscrituraInfo.ColumnNames().UsrCad_ste) Then
				SetColumnNull(objStatusEscrituraInfo.ColumnNames().UsrCad_ste)
			Else
				Me.UsrCad_ste = objStatusEscrituraInfo.UsrCad_ste
			End If

			Me.AdicionarStatusNaVenda_ste = objStatusEscrituraInfo.AdicionarStatusNaVenda_ste

		Catch ex As Exception

			Throw
   			
		End Try
	End Sub
    	

	''' <summary>
	''' Método de INSERT de registro na tabela, 
    ''' mantendo o comportamento do DAL nativamente.
    ''' </summary>
    ''' <param name="objStatusEscrituraInfo">É o Objeto que irá conter as informações que serão incluidas na tabela
    ''' do banco de dados.
    ''' </param>
    ''' <remarks>Os dados validados que devem ser maiores ou diferente de zero e se contém dado na coluna Status, se todas os dados estão
    ''' sendo passados corretamente, então o método INSERT efetuará a seguinte operação:
    ''' 1º NÃO ESTÁ NULO então: É feito um INSERT no banco de dados com as informações passadas pelo objStatusEscrituraInfo
    ''' 2º É NULO então: Não faz nada
    ''' </remarks>
    Public Sub Insert(ByVal objStatusEscrituraInfo As StatusEscrituraInfo)
        Try
            ValidaDados(objStatusEscrituraInfo)

            MyBase.Insert(objStatusEscrituraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Método de UPDATE de registro na tabela, 
    ''' mantendo o comportamento do DAL nativamente.
    ''' </summary>
    ''' <param name="objStatusEscrituraInfo">É o Objeto que irá conter as informações que serão incluidas na tabela
    ''' do banco de dados.
    ''' </param>
    ''' <remarks>Os dados validados que devem ser maiores ou diferente de zero e se contém dado na coluna Status, se todas os dados estão
    ''' sendo passados corretamente, então o método UPDATE efetuará a seguinte operação:
    ''' 1º NÃO ESTÁ NULO então: É feito um UPDATE no banco de dados com as informações passadas pelo objStatusEscrituraInfo
    ''' 2º É NULO então: Não faz nada
    ''' </remarks>
    Public Sub Alter(ByVal objStatusEscrituraInfo As StatusEscrituraInfo)
        Try
            ValidaDados(objStatusEscrituraInfo)

            MyBase.Alter(objStatusEscrituraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
    ''' Método de DELETE de registro na tabela, 
    ''' mantendo o comportamento do DAL nativamente.
    ''' </summary>
    ''' <param name="Codigo_ste">Nesta sobrecarga do objeto DELETE somente é passado o valor da chave primária a ser
    ''' excluida, este número passado é utilizado para a criação de um novo objStatusEscrituraInfo com o valor da Tabela.
    ''' </param>
    ''' <remarks>Este procedimento serve para quando temos somente o Id da chave primária, mas não possuimos o objeto inteiro 
    ''' no seu programa, e precisamos eliminar aquela linha.
    ''' </remarks>
    Public Sub Delete(ByVal Codigo_ste As Integer)
        Try
            ' The delete rule for the key is checked before the info object is built and the
            ' delete is run.
            ValidaDELETE(Codigo_ste)
            Dim ObjStatusEscrituraInfoValidar As New StatusEscrituraInfo

            ObjStatusEscrituraInfoValidar.Codigo_ste = Codigo_ste

            Delete(ObjStatusEscrituraInfoValidar)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
    ''' Método de DELETE de registro na tabela, 
    ''' mantendo o comportamento do DAL nativamente.
    ''' </summary>
    ''' <param name="objStatusEscrituraInfo">É passado todo o objeto com as informações a serem excluidas na tabela.
    ''' </param>
    ''' <remarks>Este procedimento pega o valores da chave primária da Tabela e procura a mesma, caso existe o registro
    ''' dentro do objeto origem o registro é excluido, Portanto O Set BOF e Set EOF devem ser obrigatóriamente 
    ''' Falsos para o programa excluir corretamente o registro.
    ''' </remarks>
    Public Sub Delete(ByVal objStatusEscrituraInfo As StatusEscrituraInfo)
        'Declaração de Variável local com objeto temporário do Business Object "StatusEscritura"
        Dim objStatusEscritura As StatusEscritura    '   Define Bus Object In Memory
        objStatusEscritura = New StatusEscritura

        Try
            ValidaDELETE(objStatusEscrituraInfo.Codigo_ste)

            MyBase.Delete(objStatusEscrituraInfo)

            ' The database delete has already been done above. This block also removes the
            ' same row from the loaded recordset, so the in-memory rows agree with the table.
            ' With no rows loaded there is nothing to remove.
            If MyBase.RowCount <> 0 Then
                ' The search below moves the cursor and may change the filter. Saving the
                ' position first and restoring it at the end leaves the caller's place in the
                ' recordset unchanged.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A new info object holding only the key is searched for, so the other values
                ' in the caller's object do not affect which row is found.
                Dim objInfo As StatusEscrituraInfo = New StatusEscrituraInfo
                objInfo.Codigo_ste = objStatusEscrituraInfo.Codigo_ste

                MyBase.FindByPrimaryKey(objInfo)
                ' The loaded row is removed only when the search found it. A key that is not
                ' loaded changes nothing locally.
                If Not (Me.DefaultView.EOF) Then
                    ' Only the current row, the one just found, is deleted.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que retorna as informações na Tabela DEFAULT através de um objeto do tipo StatusEscrituraInfo
    ''' Este Método irá atribuir os valores contidos no Data Access Layer e atribuir para o Business Layer
    ''' </summary>
    ''' <returns>Retornará todos os valores obtido durante a requisição GetByIds.
    ''' </returns>
    ''' <remarks>Toda vez que o programa necessitar dos valores que estao contidos nas variaveis de registro de dados de uma tabela,
    ''' este método é chamado para obter todos os valores que possam estar contido na tabela.
    ''' </remarks>
    Public Function GetInfoData() As StatusEscrituraInfo
        Dim objStatusEscrituraInfo As New StatusEscrituraInfo

        ' The values are skipped when EOF or BOF holds, which is when the view has no
        ' current row. In that case a StatusEscrituraInfo with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objStatusEscrituraInfo.Codigo_ste = Me.Codigo_ste

            ' A null column is left unset on the returned object, so the caller can still test
            ' it for null.
            If Not IsColumnNull("Desc_ste") Then
                objStatusEscrituraInfo.Desc_ste = Me.Desc_ste
            End If

            If Not IsColumnNull("Anexos_ste") Then
                objStatusEscrituraInfo.Anexos_ste = Me.Anexos_ste
            End If

            ' Codigo_ste, Status_ste and AdicionarStatusNaVenda_ste are copied without a null
            ' check.
            objStatusEscrituraInfo.Status_ste = Me.Status_ste

            If Not IsColumnNull("DataCad_ste") Then
                objStatusEscrituraInfo.DataCad_ste = Me.DataCad_ste
            End If

            If Not IsColumnNull("UsrCad_ste") Then
                objStatusEscrituraInfo.UsrCad_ste = Me.UsrCad_ste
            End If

            objStatusEscrituraInfo.AdicionarStatusNaVenda_ste = Me.AdicionarStatusNaVenda_ste

        End If
        Return objStatusEscrituraInfo
    End Function
   		#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
		
		''' <summary>
		''' The name, with "@" removed, must equal the column name, because GetInsertCommand and
		''' AddJoinCondition build column names from it.
		''' </summary>
		Public Shared ReadOnly Property Codigo_ste() As UAUADODB.Parameter
			Get
				' Each read creates a new parameter object, so a command never shares a
				' parameter instance with another command. Size 0 is used for the fixed-width
				' types. The VarChar sizes are 50 for Desc_ste and 8 for UsrCad_ste.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ste", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Desc_ste() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_ste", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_ste() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ste", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_ste() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_ste", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_ste() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ste", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_ste() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ste", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property AdicionarStatusNaVenda_ste() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AdicionarStatusNaVenda_ste", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
	
	End Class
	#End Region	

	#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
		Public Const Codigo_ste As String = "Codigo_ste"
		Public Const Desc_ste As String = "Desc_ste"
		Public Const Anexos_ste As String = "Anexos_ste"
		Public Const Status_ste As String = "Status_ste"
		Public Const DataCad_ste As String = "DataCad_ste"
		Public Const UsrCad_ste As String = "UsrCad_ste"
		Public Const AdicionarStatusNaVenda_ste As String = "AdicionarStatusNaVenda_ste"

	End Class
	#End Region	

	''' <summary>
	''' COM-visible copy of the column names. The ColumnNames constants above are hidden from
	''' COM.
	''' </summary>
	<ComClass()> _
	Public Class StatusEscrituraColumnNames 

		Public ReadOnly Property Codigo_ste() As String
			Get
				Return "Codigo_ste"
			End Get
		End Property

		Public ReadOnly Property Desc_ste() As String
			Get
				Return "Desc_ste"
			End Get
		End Property

		Public ReadOnly Property Anexos_ste() As String
			Get
				Return "Anexos_ste"
			End Get
		End Property

		Public ReadOnly Property Status_ste() As String
			Get
				Return "Status_ste"
			End Get
		End Property

		Public ReadOnly Property DataCad_ste() As String
			Get
				Return "DataCad_ste"
			End Get
		End Property

		Public ReadOnly Property UsrCad_ste() As String
			Get
				Return "UsrCad_ste"
			End Get
		End Property

		Public ReadOnly Property AdicionarStatusNaVenda_ste() As String
			Get
				Return "AdicionarStatusNaVenda_ste"
			End Get
		End Property

	End Class
	
    #Region "MyFields Struct"
	''' <summary>
	''' Holds the cached Field references passed to GetField together with the column name for
	''' each typed property.
	''' </summary>
	Private fields As New MyFields()

	Private Class MyFields
		Public Property Codigo_ste As UAUADODB.Field 
		Public Property Desc_ste As UAUADODB.Field 
		Public Property Anexos_ste As UAUADODB.Field 
		Public Property Status_ste As UAUADODB.Field 
		Public Property DataCad_ste As UAUADODB.Field 
		Public Property UsrCad_ste As UAUADODB.Field 
		Public Property AdicionarStatusNaVenda_ste As UAUADODB.Field 
	End Class
	#End Region	

	#Region "WhereClause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read of a TearOff property builds a new parameter and adds it to the
			''' query. Reading it twice adds two conditions on the column. The WhereClause
			''' properties below cache the first one, so repeated reads through Where refer to a
			''' single condition.
			''' </summary>
			Public ReadOnly Property Codigo_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_ste, Parameters.Codigo_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_ste, Parameters.Desc_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ste, Parameters.Anexos_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_ste, Parameters.Status_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ste, Parameters.DataCad_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ste, Parameters.UsrCad_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdicionarStatusNaVenda_ste() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AdicionarStatusNaVenda_ste, Parameters.AdicionarStatusNaVenda_ste, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so Where.Codigo_ste always names the same condition
		''' until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_ste() As WhereParameter 
			Get
				If _Codigo_ste_W Is Nothing Then
					_Codigo_ste_W = TearOff.Codigo_ste
				End If
				Return _Codigo_ste_W
			End Get
		End Property

		Public ReadOnly Property Desc_ste() As WhereParameter 
			Get
				If _Desc_ste_W Is Nothing Then
					_Desc_ste_W = TearOff.Desc_ste
				End If
				Return _Desc_ste_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ste() As WhereParameter 
			Get
				If _Anexos_ste_W Is Nothing Then
					_Anexos_ste_W = TearOff.Anexos_ste
				End If
				Return _Anexos_ste_W
			End Get
		End Property

		Public ReadOnly Property Status_ste() As WhereParameter 
			Get
				If _Status_ste_W Is Nothing Then
					_Status_ste_W = TearOff.Status_ste
				End If
				Return _Status_ste_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ste() As WhereParameter 
			Get
				If _DataCad_ste_W Is Nothing Then
					_DataCad_ste_W = TearOff.DataCad_ste
				End If
				Return _DataCad_ste_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ste() As WhereParameter 
			Get
				If _UsrCad_ste_W Is Nothing Then
					_UsrCad_ste_W = TearOff.UsrCad_ste
				End If
				Return _UsrCad_ste_W
			End Get
		End Property

		Public ReadOnly Property AdicionarStatusNaVenda_ste() As WhereParameter 
			Get
				If _AdicionarStatusNaVenda_ste_W Is Nothing Then
					_AdicionarStatusNaVenda_ste_W = TearOff.AdicionarStatusNaVenda_ste
				End If
				Return _AdicionarStatusNaVenda_ste_W
			End Get
		End Property
		
		Private _Codigo_ste_W As WhereParameter = Nothing
		Private _Desc_ste_W As WhereParameter = Nothing
		Private _Anexos_ste_W As WhereParameter = Nothing
		Private _Status_ste_W As WhereParameter = Nothing
		Private _DataCad_ste_W As WhereParameter = Nothing
		Private _UsrCad_ste_W As WhereParameter = Nothing
		Private _AdicionarStatusNaVenda_ste_W As WhereParameter = Nothing

		''' <summary>
		''' The caches must be cleared together with the query's where parameters. Otherwise a
		''' later read would return a parameter that is no longer part of the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_ste_W = Nothing
			_Desc_ste_W = Nothing
			_Anexos_ste_W = Nothing
			_Status_ste_W = Nothing
			_DataCad_ste_W = Nothing
			_UsrCad_ste_W = Nothing
			_AdicionarStatusNaVenda_ste_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
					''' <summary>
					''' Like the where tear-offs, each read adds a new aggregate parameter to
					''' the query; the cached properties below add one per column.
					''' </summary>
					Public ReadOnly Property Codigo_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_ste, Parameters.Codigo_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Desc_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_ste, Parameters.Desc_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Anexos_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ste, Parameters.Anexos_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Status_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_ste, Parameters.Status_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataCad_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ste, Parameters.DataCad_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UsrCad_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ste, Parameters.UsrCad_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property AdicionarStatusNaVenda_ste() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AdicionarStatusNaVenda_ste, Parameters.AdicionarStatusNaVenda_ste)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

					Public ReadOnly Property Codigo_ste() As AggregateParameter 
						Get
							If _Codigo_ste_W Is Nothing Then
								_Codigo_ste_W = TearOff.Codigo_ste
							End If
							Return _Codigo_ste_W
						End Get
					End Property

					Public ReadOnly Property Desc_ste() As AggregateParameter 
						Get
							If _Desc_ste_W Is Nothing Then
								_Desc_ste_W = TearOff.Desc_ste
							End If
							Return _Desc_ste_W
						End Get
					End Property

					Public ReadOnly Property Anexos_ste() As AggregateParameter 
						Get
							If _Anexos_ste_W Is Nothing Then
								_Anexos_ste_W = TearOff.Anexos_ste
							End If
							Return _Anexos_ste_W
						End Get
					End Property

					Public ReadOnly Property Status_ste() As AggregateParameter 
						Get
							If _Status_ste_W Is Nothing Then
								_Status_ste_W = TearOff.Status_ste
							End If
							Return _Status_ste_W
						End Get
					End Property

					Public ReadOnly Property DataCad_ste() As AggregateParameter 
						Get
							If _DataCad_ste_W Is Nothing Then
								_DataCad_ste_W = TearOff.DataCad_ste
							End If
							Return _DataCad_ste_W
						End Get
					End Property

					Public ReadOnly Property UsrCad_ste() As AggregateParameter 
						Get
							If _UsrCad_ste_W Is Nothing Then
								_UsrCad_ste_W = TearOff.UsrCad_ste
							End If
							Return _UsrCad_ste_W
						End Get
					End Property

					Public ReadOnly Property AdicionarStatusNaVenda_ste() As AggregateParameter 
						Get
							If _AdicionarStatusNaVenda_ste_W Is Nothing Then
								_AdicionarStatusNaVenda_ste_W = TearOff.AdicionarStatusNaVenda_ste
							End If
							Return _AdicionarStatusNaVenda_ste_W
						End Get
					End Property

		Private _Codigo_ste_W As AggregateParameter = Nothing
		Private _Desc_ste_W As AggregateParameter = Nothing
		Private _Anexos_ste_W As AggregateParameter = Nothing
		Private _Status_ste_W As AggregateParameter = Nothing
		Private _DataCad_ste_W As AggregateParameter = Nothing
		Private _UsrCad_ste_W As AggregateParameter = Nothing
		Private _AdicionarStatusNaVenda_ste_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and the query's list together, so the next
		''' read registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_ste_W = Nothing
		_Desc_ste_W = Nothing
		_Anexos_ste_W = Nothing
		_Status_ste_W = Nothing
		_DataCad_ste_W = Nothing
		_UsrCad_ste_W = Nothing
		_AdicionarStatusNaVenda_ste_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		
	End Class
	#End Region	

	#Region "StatusEscrituraJoinClauses"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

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

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffJoinParameter

			Public Sub New(JParameter As JoinParameter)
				Me._clause = JParameter
			End Sub
	
			Public ReadOnly Property Codigo_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Conditions are keyed by column name within the join. A second access
					' returns the condition already registered and does not add another one.
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_ste)) Then
						where = new JoinCondition(ColumnNames.Codigo_ste, Parameters.Codigo_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.Codigo_ste)
						End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Desc_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_ste)) Then
						where = new JoinCondition(ColumnNames.Desc_ste, Parameters.Desc_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.Desc_ste)
						End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Anexos_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ste)) Then
						where = new JoinCondition(ColumnNames.Anexos_ste, Parameters.Anexos_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.Anexos_ste)
						End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Status_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_ste)) Then
						where = new JoinCondition(ColumnNames.Status_ste, Parameters.Status_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.Status_ste)
						End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ste)) Then
						where = new JoinCondition(ColumnNames.DataCad_ste, Parameters.DataCad_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.DataCad_ste)
						End If
					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ste)) Then
						where = new JoinCondition(ColumnNames.UsrCad_ste, Parameters.UsrCad_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_ste)
						End If
					Return where
				End Get
			End Property
			Public ReadOnly Property AdicionarStatusNaVenda_ste() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not (Me._clause.JoinConditions.ContainsKey(ColumnNames.AdicionarStatusNaVenda_ste)) Then
						where = new JoinCondition(ColumnNames.AdicionarStatusNaVenda_ste, Parameters.AdicionarStatusNaVenda_ste, "", WhereParameter.Operand.Equal, False, Nothing, "StatusEscritura")
						Me._clause.AddJoinCondition(where)
						Else
						where = Me._clause.JoinConditions(ColumnNames.AdicionarStatusNaVenda_ste)
						End If
					Return where
				End Get
			End Property
			Private _clause as JoinParameter
		End Class
		#End Region	

		#Region "JoinClause Methods"
		'Some simple sugar methods to add additional join conditions into the existing join columns. 
        Public Sub AddResultColumn(ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()          
        End Sub

        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()          
            _Codigo_ste_J = Nothing
            _Desc_ste_J = Nothing
            _Anexos_ste_J = Nothing
            _Status_ste_J = Nothing
            _DataCad_ste_J = Nothing
            _UsrCad_ste_J = Nothing
            _AdicionarStatusNaVenda_ste_J = Nothing
        End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition
			Dim key As String
			' With no source clause the key is the bare column name. With one, it is qualified
			' by that clause's alias. For example, alias "V" and parameter "@Codigo_ste" give
			' "[V].[Codigo_ste]". This key is also how a later call finds the condition again.
			If FromJoinClause is Nothing Then
				key = ColumnParameter.Name.Replace("@","")
			Else
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			' An existing condition with the same key is returned instead of a duplicate being
			' added, so repeated calls for one column are safe.
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				where = _joinparameter.JoinConditions(key)
			Else
				where = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			
			Return where
		End Function
		#End Region	

		Public ReadOnly Property Codigo_ste() As JoinCondition
			Get
				If _Codigo_ste_J Is Nothing Then
					_Codigo_ste_J = TearOff.Codigo_ste
				End If
				Return _Codigo_ste_J
			End Get
		End Property

		Public ReadOnly Property Desc_ste() As JoinCondition
			Get
				If _Desc_ste_J Is Nothing Then
					_Desc_ste_J = TearOff.Desc_ste
				End If
				Return _Desc_ste_J
			End Get
		End Property

		Public ReadOnly Property Anexos_ste() As JoinCondition
			Get
				If _Anexos_ste_J Is Nothing Then
					_Anexos_ste_J = TearOff.Anexos_ste
				End If
				Return _Anexos_ste_J
			End Get
		End Property

		Public ReadOnly Property Status_ste() As JoinCondition
			Get
				If _Status_ste_J Is Nothing Then
					_Status_ste_J = TearOff.Status_ste
				End If
				Return _Status_ste_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ste() As JoinCondition
			Get
				If _DataCad_ste_J Is Nothing Then
					_DataCad_ste_J = TearOff.DataCad_ste
				End If
				Return _DataCad_ste_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ste() As JoinCondition
			Get
				If _UsrCad_ste_J Is Nothing Then
					_UsrCad_ste_J = TearOff.UsrCad_ste
				End If
				Return _UsrCad_ste_J
			End Get
		End Property

		Public ReadOnly Property AdicionarStatusNaVenda_ste() As JoinCondition
			Get
				If _AdicionarStatusNaVenda_ste_J Is Nothing Then
					_AdicionarStatusNaVenda_ste_J = TearOff.AdicionarStatusNaVenda_ste
				End If
				Return _AdicionarStatusNaVenda_ste_J
			End Get
		End Property

		Private _Codigo_ste_J As JoinCondition = Nothing
		Private _Desc_ste_J As JoinCondition = Nothing
		Private _Anexos_ste_J As JoinCondition = Nothing
		Private _Status_ste_J As JoinCondition = Nothing
		Private _DataCad_ste_J As JoinCondition = Nothing
		Private _UsrCad_ste_J As JoinCondition = Nothing
		Private _AdicionarStatusNaVenda_ste_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	#End Region	

	#Region "JoinsProxy"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an alias that has not been joined. Each lookup wraps the stored
		''' join in a new JoinClause, so the per-column caches of a JoinClause last only as long
		''' as the caller keeps that instance.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property
	
	End Class
	#End Region	

End Class
