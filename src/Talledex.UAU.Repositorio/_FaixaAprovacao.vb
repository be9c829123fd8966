' Reads and writes rows of the FaixaAprovacao table, keyed by NumEstAp_faixaAp and Num_FaixaAp, on
' top of SqlClientEntity and ADO commands. Load methods fill the entity's row set. Typed and
' string properties then read and write the current row through GetField, and Item and GetInfoData
' move along that row set or copy from it. Insert, Alter and the Delete overloads validate and
' then delegate to the base, and the overrides supply it with INSERT, UPDATE and DELETE commands
' built from the Parameters factory. The Where, Aggregate and Joins helpers are created lazily,
' register conditions on the shared base Query, and cache them until their reset methods clear
' both.
#Region " Imports (System) "
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
#End Region

#Region " Imports "
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices

#End Region


Partial Public MustInherit Class _FaixaAprovacao
Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Fields"

		''' <summary>
		''' Holds one Field slot per column. Each typed property passes its slot, with the column
		''' name, to GetField, so all five property pairs read and write through this single
		''' instance.
		''' </summary>
		Private fields As MyFields = New MyFields()
		''' <summary>
		''' Created on the first read of Where and reused afterwards, so the where parameters cached
		''' inside it stay attached to this entity's Query until WhereClauseReset.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Follows the same lazy pattern for Aggregate; its cached aggregate parameters live until
		''' AggregateClauseReset.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Filled on the first call to ColumnNamesCOM and kept for the life of the entity.
		''' </summary>
		Private _columnNamesCOM As FaixaAprovacaoColumnNames

	#End Region
	
	#Region "Default Constructor"	
	
		Public Sub New() 
			MyBase.New()
			' Table name used by every statement built here (load, insert, delete) and by the
			' where registrations, so changing it retargets all of them at once.
			Me.QuerySource = "FaixaAprovacao"
		End Sub
	
	#End Region	
	
	#Region "AddNew Method"
	
		''' <summary>
		''' Plain pass-through to the base. The overload taking a FaixaAprovacaoInfo, further down,
		''' is the one that looks up the key first and copies values.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
			
		End Sub
		
	#End Region	
	
	#Region "Load Methods"
	
		Public Function LoadAll() As Boolean
	
			' Loads every row of the table with no filter and no parameters. The result becomes
			' the row set that the properties, Item and GetInfoData read from.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	
		End Function


		''' <summary>
		''' Procura Um registro por sua chave primária
		''' </summary>
		''' <param name="NumEstAp_faixaAp">
		''' <para>
		''' Descrição: NumEstAp_faixaAp
		''' </para>
		''' </param>
		''' <param name="Num_FaixaAp">
		''' <para>
		''' Descrição: Num_FaixaAp
		''' </para>
		''' </param>
		''' <returns>Boolean - True = Registro encontrado. False = Registro não encontrado.</returns>
		Public Overridable Function LoadByPrimaryKey(NumEstAp_faixaAp As Int32, Num_FaixaAp As Int32) As Boolean

			' Parameters go in Num_FaixaAp first, then NumEstAp_faixaAp, which is the reverse of
			' the argument order. The same list feeds both the declaration text and LoadFromSql,
			' so keep the two in step when adding a key column.
			Dim listaParametros As ListDictionary = New ListDictionary()
			Dim sqlSaida As String = ""

			listaParametros.Add(_FaixaAprovacao.Parameters.Num_FaixaAp,Num_FaixaAp)
			'Newlines são Importantes!
			listaParametros.Add(_FaixaAprovacao.Parameters.NumEstAp_faixaAp,NumEstAp_faixaAp)

			' The declaration text built from the parameter list forms the start of the batch, and
			' the SELECT follows it.
			Dim sqlSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
			' sqlSaida is still empty here, so this text ends at "WHERE ". The key condition is
			' attached only when the return concatenates sqlSaida, after GetWherePrimaryKey fills
			' it just below.
			sqlSelect = sqlSelect + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlSaida
			sqlSaida = Me.GetWherePrimaryKey()
			' Returns the base's result for the combined batch; the summary documents True as a
			' found row and False as none.
			Return MyBase.LoadFromSql(sqlSelect + sqlSaida, listaParametros)

		End Function		

        #End Region		
	
	#Region "Properties"
	
		''' <summary>
		''' Returns one FaixaAprovacaoColumnNames per entity, created on the first call. Its
		''' properties give the same strings as the ColumnNames constants.
		''' </summary>
		Public Function ColumnNamesCOM() As FaixaAprovacaoColumnNames

			If _columnNamesCOM Is Nothing Then
				_columnNamesCOM = New FaixaAprovacaoColumnNames
			End If
			Return _columnNamesCOM

		End Function

		''' <summary>
		''' Each typed accessor follows one pattern. GetField pairs the slot in fields with the
		''' column name, then GetInteger/SetInteger or GetDouble/SetDouble read or write that column
		''' on the current row.
		''' </summary>
		Public Overridable Property Num_FaixaAp As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_FaixaAp, ColumnNames.Num_FaixaAp))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.Num_FaixaAp, ColumnNames.Num_FaixaAp), Value)
			End Set
		End Property

		Public Overridable Property NumEstAp_faixaAp As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumEstAp_faixaAp, ColumnNames.NumEstAp_faixaAp))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumEstAp_faixaAp, ColumnNames.NumEstAp_faixaAp), Value)
			End Set
		End Property

		''' <summary>
		''' ValorInicial and ValorFinal use the Double accessors and the other three columns use the
		''' Integer ones, which matches the types chosen for them in Parameters.
		''' </summary>
		Public Overridable Property ValorInicial_faixaAp As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValorInicial_faixaAp, ColumnNames.ValorInicial_faixaAp))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(fields.ValorInicial_faixaAp, ColumnNames.ValorInicial_faixaAp), Value)
			End Set
		End Property

		Public Overridable Property ValorFinal_faixaAp As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValorFinal_faixaAp, ColumnNames.ValorFinal_faixaAp))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(fields.ValorFinal_faixaAp, ColumnNames.ValorFinal_faixaAp), Value)
			End Set
		End Property

		Public Overridable Property QtdeAprovacao_faixaAp As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.QtdeAprovacao_faixaAp, ColumnNames.QtdeAprovacao_faixaAp))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.QtdeAprovacao_faixaAp, ColumnNames.QtdeAprovacao_faixaAp), Value)
			End Set
		End Property

	#End Region	
		
	#Region "String Properties"

		''' <summary>
		''' The string accessors map a null column to String.Empty and back. Reading a null column
		''' gives "", and assigning "" calls SetColumnNull instead of converting. VB compares a
		''' Nothing string as equal to "", so assigning Nothing also nulls the column.
		''' </summary>
		Public Overridable Property s_Num_FaixaAp As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_FaixaAp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_FaixaAp, ColumnNames.Num_FaixaAp))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Num_FaixaAp)
				Else
					' Non-empty text is converted by SetIntegerAsString and stored through the
					' typed setter; for example, "12" stores 12 in Num_FaixaAp.
					Me.Num_FaixaAp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumEstAp_faixaAp As String
			Get
				If Me.IsColumnNull(ColumnNames.NumEstAp_faixaAp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEstAp_faixaAp, ColumnNames.NumEstAp_faixaAp))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumEstAp_faixaAp)
				Else
					Me.NumEstAp_faixaAp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValorInicial_faixaAp As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorInicial_faixaAp) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorInicial_faixaAp, ColumnNames.ValorInicial_faixaAp))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValorInicial_faixaAp)
				Else
					' Doubles take the same route through SetDoubleAsString. Only an exactly empty
					' string is treated as null; a single space goes to the conversion.
					Me.ValorInicial_faixaAp = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValorFinal_faixaAp As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorFinal_faixaAp) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFinal_faixaAp, ColumnNames.ValorFinal_faixaAp))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValorFinal_faixaAp)
				Else
					Me.ValorFinal_faixaAp = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_QtdeAprovacao_faixaAp As String
			Get
				If Me.IsColumnNull(ColumnNames.QtdeAprovacao_faixaAp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.QtdeAprovacao_faixaAp, ColumnNames.QtdeAprovacao_faixaAp))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.QtdeAprovacao_faixaAp)
				Else
					Me.QtdeAprovacao_faixaAp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

	#End Region		
	
	#Region "Where Clause"
	
		''' <summary>
		''' Lazily creates a WhereClause bound to this entity and returns that same instance
		''' afterwards, so the where parameters it caches build up on this entity's Query.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
			
				If (_whereClause Is Nothing) Then
					_whereClause = New WhereClause(Me)
				End If
		
				Return _whereClause

			End Get
		End Property
		
	#End Region	
	
	#Region "Aggregate Clause"
	
		''' <summary>
		''' Same lazy single instance, here for aggregates, bound to this entity.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
			
				If (_aggregateClause Is Nothing) Then
					_aggregateClause = New AggregateClause(Me)
				End If
		
				Return _aggregateClause

			End Get
		End Property
		
	#End Region	
	
	#Region "Insert, Update, Delete, UpdateAll, and Delete Methods"
	
		''' <summary>
		''' Builds a parameterized INSERT with one bracketed column and one "?" placeholder per
		''' parameter, in the order CreateParameters appends them.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command

			Dim cmd As Command = New CommandClass()
			Dim cols As StringBuilder = New StringBuilder()
			Dim vals As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			Dim p As Parameter
			For Each p In cmd.Parameters
				cols.Append("[")
				' Column names come from the parameter names with "@" removed; for example,
				' "@ValorFinal_faixaAp" becomes [ValorFinal_faixaAp]. Every parameter name
				' therefore has to equal its column name.
				cols.Append(p.Name.Replace("@", ""))
				cols.Append("],")
				vals.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma from each list, so the five
			' parameters yield five columns and "?,?,?,?,?". Neither builder is empty here,
			' because CreateParameters always appends five.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))
			Return cmd

		End Function

		''' <summary>
		''' Gets all five parameters from CreateParameters and leaves building the UPDATE text to
		''' GetSQLUpdate in the base.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
			
			'Filtrar as colunas PK
			
			Dim cmd As Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		''' <summary>
		''' Appends only the two key parameters, Num_FaixaAp then NumEstAp_faixaAp, in the same
		''' order LoadByPrimaryKey uses.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command

			Dim whereSQL As New StringBuilder()
			Dim cmd As Command = New CommandClass()


			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.Num_FaixaAp)

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.NumEstAp_faixaAp)

			' The command text starts with the declaration built from the command's parameters,
			' and the DELETE with the key condition from GetWherePrimaryKey is appended after it.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			'Newlines são Importantes!
			cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

			Return cmd

		End Function

		''' <summary>
		''' Appends a fresh parameter for each of the five columns, and this order fixes the INSERT
		''' column and placeholder order. A new column needs an entry here to appear in INSERT and
		''' UPDATE.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.Num_FaixaAp)

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.NumEstAp_faixaAp)

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.ValorInicial_faixaAp)

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.ValorFinal_faixaAp)

			cmd.Parameters.Append(_FaixaAprovacao.Parameters.QtdeAprovacao_faixaAp)

		End Sub

		''' <summary>
		''' Lists the key columns as NumEstAp_faixaAp then Num_FaixaAp, which is not the order the
		''' key parameters are appended in LoadByPrimaryKey and GetDeleteCommand.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String ()
			'Impacto de Performance Insignificante
			Return New String() {"NumEstAp_faixaAp", "Num_FaixaAp"}

		End Function
    ''' <summary>
    ''' Moves the cursor rather than returning a row. Index is zero-based, so Index 2 rewinds and
    ''' calls MoveNext twice, leaving the third row current. An Index of 0 or less stays on the
    ''' first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index at or beyond RowCount walks RowCount - 1 steps from the start, to the last
        ' row. With 5 rows and Index 7, MoveNext runs 4 times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With no rows, Index 0 already enters this branch. The loop from 0 to -2 then runs no
            ' times, so only Rewind happens.
            For i = 0 To Me.RowCount - 2
                MoveNext()
            Next
            Exit Sub
        ElseIf Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If
        Me.Rewind()
        ' i runs from 0 to Index - 1, which gives exactly Index moves from the first row.
        For i = 0 To Index - 1 'comeca em 1, ao invés de zero
            MoveNext()
        Next
    End Sub
#End Region	

#Region "JoinsProxy"
    ''' <summary>
    ''' Created on the first read of Joins and handed once to the base Query through SetJoins. Later
    ''' reads return the same proxy, which is already registered.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
      Get
        If _joins Is Nothing Then
          _joins = New JoinsProxy
          MyBase.Query.SetJoins(_joins)
        End If

        Return _joins
      End Get
    End Property
#End Region

#Region "Validate"
#Region "Validate_Data_Methods"
	''' <summary>
	''' Valida os dados recebidos antes da inserção ou alteração
	''' caso encontre alguma não conformidade, dispara uma exceção (ExceptionNaoConformidade)
	''' </summary>
	''' <param name="objFaixaAprovacaoInfo"></param>
	''' <remarks></remarks>

	Private Sub ValidaDados(objFaixaAprovacaoInfo As FaixaAprovacaoInfo)
		' Insert, Alter and AddNew all validate through here. Failures from ValidaDadosNotNull are
		' rethrown with Throw, which keeps the original stack trace.
		Try
			ValidaDadosNotNull(objFaixaAprovacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Valida a exclusão antes da de fato ocorrer
	''' caso encontre alguma não conformidade, dispara uma exceção (ExceptionNaoConformidade)
	''' </summary>
	''' <remarks></remarks>
	''' 
	Private Sub ValidaDELETE(NumEstAp_faixaAp As Integer, Num_FaixaAp As Integer)
	End Sub

	''' <summary>
	''' Verifica se algum dado que não permite nulos, veio nulo.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Sub ValidaDadosNotNull(objFaixaAprovacaoInfo As FaixaAprovacaoInfo)
		' Meant to hold the text that describes invalid values. ExceptionValoresInvalidos is
		' raised only when sRetorno is non-empty, and that text goes in as the second argument.
		Dim sRetorno As String = ""
		Try
			If sRetorno <> "" Then
				Throw (New ExceptionValoresInvalidos("", sRetorno))
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region ''Validate_Data_Methods
#End Region ''Validate

#Region "Insert/Alter_Table_Methods"
	''' <summary>
	''' Prepara o registro para o AddNew
	'''	(Pode ser utilizado com uma clausula Filter para Fazer um AddNew Condicional) - No caso de não existir na tabela o PK Informado, ele efetua o AddNew
	''' </summary>
	''' <param name="objFaixaAprovacaoInfo" type="FaixaAprovacao"> <para>
	''' Objeto FaixaAprovacao preenchido.
	''' </para> </param>
	''' <remarks>
	''' </remarks>
	Public Overloads Sub AddNew(objFaixaAprovacaoInfo As FaixaAprovacaoInfo)
		' Validation runs first, so a rejected info object leaves the row set untouched.
		Try
			ValidaDados(objFaixaAprovacaoInfo)

			' When rows are loaded, FindByPrimaryKey looks for the info's key. If it is found, the
			' assignments below overwrite that existing row instead of adding one; a row is
			' appended only at EOF. With no rows loaded, a row is always appended.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objFaixaAprovacaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			'Seta Campos(Colunas) não nulas
			Me.Num_FaixaAp = objFaixaAprovacaoInfo.Num_FaixaAp
			' The key columns and ValorInicial are always copied, zero values included.
			Me.NumEstAp_faixaAp = objFaixaAprovacaoInfo.NumEstAp_faixaAp
			Me.ValorInicial_faixaAp = objFaixaAprovacaoInfo.ValorInicial_faixaAp

			'Seta Campos(Colunas) Nulas
			If objFaixaAprovacaoInfo.IsColumnNull(objFaixaAprovacaoInfo.ColumnNames.ValorFinal_faixaAp) Then
				' ValorFinal is the only column whose null state carries over: a null in the info
				' becomes a null column here instead of a copied value.
				Me.SetColumnNull(objFaixaAprovacaoInfo.ColumnNames.ValorFinal_faixaAp)
			Else
				Me.ValorFinal_faixaAp = objFaixaAprovacaoInfo.ValorFinal_faixaAp
			End If
			' QtdeAprovacao is copied as is, without the null check that ValorFinal gets.
			Me.QtdeAprovacao_faixaAp = objFaixaAprovacaoInfo.QtdeAprovacao_faixaAp

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Grava os dados do objeto FaixaAprovacao na tabela (AddNew + Update).
	''' </summary>
	''' <param name="objFaixaAprovacaoInfo"></param>
	''' <remarks></remarks>
	Public Sub Insert(objFaixaAprovacaoInfo As FaixaAprovacaoInfo)
		Try
			' Validates, then hands the info object to the base Insert, which the summary
			' describes as AddNew plus Update.
			ValidaDados(objFaixaAprovacaoInfo)
			MyBase.Insert(objFaixaAprovacaoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Altera os dados do objeto FaixaAprovacao na tabela.
	''' </summary>
	''' <param name="objFaixaAprovacaoInfo"></param>
	''' <remarks></remarks>
	Public Sub Alter(objFaixaAprovacaoInfo As FaixaAprovacaoInfo)
		Try
			' Same validate-then-delegate pattern, with the base Alter applying the change.
			ValidaDados(objFaixaAprovacaoInfo)
			MyBase.Alter(objFaixaAprovacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Delete_Table_Methods"


	'DELETE BY INFO


	''' <summary>
	''' Esta função cria as voariáveis temporárias e seta-as de acordo o PK. Aqui então, você pode
	''' efetuar todas validação e processos necessários ao delete.
	'''	Prepara o objeto FaixaAprovacao, a partir do PK, para exclusão física na tabela.
	''' </summary>
	''' <param name="NumEstAp_faixaAp" type="Int32">
	''' <para>
	''' Descrição: NumEstAp_faixaAp
	''' </para>
	''' </param>
	''' <param name="Num_FaixaAp" type="Int32">
	''' <para>
	''' Descrição: Num_FaixaAp
	''' </para>
	''' </param>
	''' <remarks>
	''' </remarks>
	Public Overloads Sub Delete(NumEstAp_faixaAp As Integer, Num_FaixaAp As Integer)
		Try
			' ValidaDELETE runs before the info object is built, so it receives the raw key
			' values.
			ValidaDELETE(NumEstAp_faixaAp, Num_FaixaAp)

			' Only the two key fields are set. The overload below uses just the key, both for the
			' base delete and for the local find.
			Dim objFaixaAprovacaoInfo As New FaixaAprovacaoInfo

			objFaixaAprovacaoInfo.Num_FaixaAp = Num_FaixaAp
			objFaixaAprovacaoInfo.NumEstAp_faixaAp = NumEstAp_faixaAp

			Me.Delete(objFaixaAprovacaoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Deleta FaixaAprovacao usando o objeto com PK populada.
	''' (Não necessita de Begin/Commit Trans, pois nele já está tratada está questão.
	'''	Prepara o objeto FaixaAprovacao, a partir do PK, para exclusão física na tabela.
	''' </summary>
	''' <param name="objFaixaAprovacaoInfo" type="FaixaAprovacao">
	''' <para>
	''' Objeto FaixaAprovacao, com sua PK populada.
	''' </para>
	''' </param>
	''' <remarks>
	''' </remarks>
	Public Overloads Sub Delete(objFaixaAprovacaoInfo As FaixaAprovacaoInfo)
		Dim objFaixaAprovacao As New FaixaAprovacao
		Try
			ValidaDELETE(objFaixaAprovacaoInfo.NumEstAp_faixaAp, objFaixaAprovacaoInfo.Num_FaixaAp)
			' The base Delete runs first. The block that follows then removes the matching row
			' from the rows loaded in this entity.
			MyBase.Delete(objFaixaAprovacaoInfo)

			'Deleta os filhos que ficaram pendentes
			If Me.RowCount <> 0 Then
				'Como o delete do filho pode alterar o SORT da tabela é necessário armazenar
				'o SORT da tabela em uso.
				ArmazenarPosicaoEFiltro()
				'Como a Views são constantes, sem problemas em criar uma InfoClass aqui para o delete
				' dos registros filhos.
				Dim objFaixaAprovacaoInfoFilho As New FaixaAprovacaoInfo ''ENTIDADEFILHO

				'Monta os parametro necessário para o Find
				objFaixaAprovacaoInfoFilho.Num_FaixaAp = objFaixaAprovacaoInfo.Num_FaixaAp
				' This info carries the same key as the deleted one, so the find below targets the
				' row just removed through the base.
				objFaixaAprovacaoInfoFilho.NumEstAp_faixaAp = objFaixaAprovacaoInfo.NumEstAp_faixaAp

				MyBase.FindByPrimaryKey(objFaixaAprovacaoInfoFilho)

				' If the key is not among the loaded rows, nothing is removed locally, and only
				' the saved position and filter are restored.
				If Not Me.DefaultView.EOF Then
					' Removes the row from the view, then calls AcceptChanges on the entity
					' straight away.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				'Retorno as condições de Sort em uso
				RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region


	''' <summary>
	''' Obtem a info class referente ao recordset atual
	''' </summary>
	''' <returns></returns>
	Public Function GetInfoData() As FaixaAprovacaoInfo
		Dim objFaixaAprovacaoInfo As New FaixaAprovacaoInfo
		' When the view is at EOF or BOF, no row is current and a blank info object is returned.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objFaixaAprovacaoInfo.Num_FaixaAp = Me.Num_FaixaAp
			objFaixaAprovacaoInfo.NumEstAp_faixaAp = Me.NumEstAp_faixaAp
			objFaixaAprovacaoInfo.ValorInicial_faixaAp = Me.ValorInicial_faixaAp
			' A null ValorFinal is left unset on the info object instead of being read through the
			' Double getter. The other four columns are read directly.
			If Not IsColumnNull("ValorFinal_faixaAp") Then
			    objFaixaAprovacaoInfo.ValorFinal_faixaAp = Me.ValorFinal_faixaAp
			End If
			objFaixaAprovacaoInfo.QtdeAprovacao_faixaAp = Me.QtdeAprovacao_faixaAp
		End If
		Return objFaixaAprovacaoInfo
	End Function


  #Region "Where Class"
  ''' <summary>
  ''' Exposes one cached WhereParameter per column. Each is registered on creation in the entity's
  ''' Query, under QuerySource, with the Equal operand.
  ''' </summary>
  <ComVisible(false)> Public Class WhereClause
  
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub
    
    
  
    ''' <summary>
    ''' Created once per WhereClause. Reading its properties directly registers a new WhereParameter
    ''' on every access, whereas the outer properties go through it only once per column.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
          If _tearOff Is Nothing Then
              _tearOff = new TearOffWhereParameter(Me)
          End If

          Return CType(_tearOff, TearOffWhereParameter)
      End Get
   End Property

    <ComVisible(false)> Public Class TearOffWhereParameter

  
    Public Sub New(ByVal clause As WhereClause)
      Me._clause = clause
    End Sub
  
  
    Public ReadOnly Property Num_FaixaAp() As WhereParameter
      Get
        ' Builds an Equal comparison from the column name and a freshly created parameter, and
        ' adds it to the query before returning it.
        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_FaixaAp, Parameters.Num_FaixaAp, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property NumEstAp_faixaAp() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEstAp_faixaAp, Parameters.NumEstAp_faixaAp, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property ValorInicial_faixaAp() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorInicial_faixaAp, Parameters.ValorInicial_faixaAp, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property ValorFinal_faixaAp() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFinal_faixaAp, Parameters.ValorFinal_faixaAp, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property QtdeAprovacao_faixaAp() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeAprovacao_faixaAp, Parameters.QtdeAprovacao_faixaAp, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property


    Private _clause as WhereClause
  End Class

    Public ReadOnly Property Num_FaixaAp() As WhereParameter 
      Get
        If _Num_FaixaAp_W Is Nothing Then
            ' The first read registers the parameter through TearOff, and later reads return the
            ' cached one. Repeated use of Where.Num_FaixaAp therefore adds a single condition.
            _Num_FaixaAp_W = TearOff.Num_FaixaAp
        End If
        Return _Num_FaixaAp_W
      End Get
    End Property

    Public ReadOnly Property NumEstAp_faixaAp() As WhereParameter 
      Get
        If _NumEstAp_faixaAp_W Is Nothing Then
            _NumEstAp_faixaAp_W = TearOff.NumEstAp_faixaAp
        End If
        Return _NumEstAp_faixaAp_W
      End Get
    End Property

    Public ReadOnly Property ValorInicial_faixaAp() As WhereParameter 
      Get
        If _ValorInicial_faixaAp_W Is Nothing Then
            _ValorInicial_faixaAp_W = TearOff.ValorInicial_faixaAp
        End If
        Return _ValorInicial_faixaAp_W
      End Get
    End Property

    Public ReadOnly Property ValorFinal_faixaAp() As WhereParameter 
      Get
        If _ValorFinal_faixaAp_W Is Nothing Then
            _ValorFinal_faixaAp_W = TearOff.ValorFinal_faixaAp
        End If
        Return _ValorFinal_faixaAp_W
      End Get
    End Property

    Public ReadOnly Property QtdeAprovacao_faixaAp() As WhereParameter 
      Get
        If _QtdeAprovacao_faixaAp_W Is Nothing Then
            _QtdeAprovacao_faixaAp_W = TearOff.QtdeAprovacao_faixaAp
        End If
        Return _QtdeAprovacao_faixaAp_W
      End Get
    End Property

    ''' <summary>
    ''' Per-column caches, filled on the first property read and cleared only by WhereClauseReset.
    ''' </summary>
    Private _Num_FaixaAp_W As WhereParameter = Nothing
    Private _NumEstAp_faixaAp_W As WhereParameter = Nothing
    Private _ValorInicial_faixaAp_W As WhereParameter = Nothing
    Private _ValorFinal_faixaAp_W As WhereParameter = Nothing
    Private _QtdeAprovacao_faixaAp_W As WhereParameter = Nothing

    ''' <summary>
    ''' Clears the five caches and flushes the where parameters from the query in one step, so the
    ''' next property read registers afresh. Clearing only one side would leave the cache and the
    ''' query out of step.
    ''' </summary>
    Public Sub WhereClauseReset()

    _Num_FaixaAp_W = Nothing
    _NumEstAp_faixaAp_W = Nothing
    _ValorInicial_faixaAp_W = Nothing
    _ValorFinal_faixaAp_W = Nothing
    _QtdeAprovacao_faixaAp_W = Nothing
      Me._entity.Query.FlushWhereParameters()

    End Sub
  
    Private _entity as BusinessEntity
    Private _tearOff as TearOffWhereParameter
  End Class
#End Region	

#Region "Aggregate Clause"
  ''' <summary>
  ''' Mirrors WhereClause for aggregates: each column's AggregateParameter is created, added to the
  ''' entity's Query once, and then cached.
  ''' </summary>
  <ComVisible(false)> Public Class AggregateClause
  
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub
    
    
  
    Public ReadOnly Property TearOff As TearOffAggregateParameter
      Get
          If _tearOff Is Nothing Then
              _tearOff = new TearOffAggregateParameter(Me)
          End If

          Return CType(_tearOff, TearOffAggregateParameter)
      End Get
   End Property

    <ComVisible(false)> Public Class TearOffAggregateParameter

  
    Public Sub New(ByVal clause As AggregateClause)
      Me._clause = clause
    End Sub   
  
  
    Public ReadOnly Property Num_FaixaAp() As AggregateParameter
      Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_FaixaAp, Parameters.Num_FaixaAp)
        ' Added through AddAggregateParameter with no table name, unlike the where parameters,
        ' which are registered under QuerySource.
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
      End Get
    End Property

    Public ReadOnly Property NumEstAp_faixaAp() As AggregateParameter
      Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEstAp_faixaAp, Parameters.NumEstAp_faixaAp)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
      End Get
    End Property

    Public ReadOnly Property ValorInicial_faixaAp() As AggregateParameter
      Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorInicial_faixaAp, Parameters.ValorInicial_faixaAp)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
      End Get
    End Property

    Public ReadOnly Property ValorFinal_faixaAp() As AggregateParameter
      Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFinal_faixaAp, Parameters.ValorFinal_faixaAp)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
      End Get
    End Property

    Public ReadOnly Property QtdeAprovacao_faixaAp() As AggregateParameter
      Get
        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeAprovacao_faixaAp, Parameters.QtdeAprovacao_faixaAp)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
      End Get
    End Property


    Private _clause as AggregateClause
  End Class

    Public ReadOnly Property Num_FaixaAp() As AggregateParameter 
      Get
        If _Num_FaixaAp_W Is Nothing Then
            ' The first read registers the parameter, and later reads reuse the cached one until
            ' AggregateClauseReset.
            _Num_FaixaAp_W = TearOff.Num_FaixaAp
        End If
        Return _Num_FaixaAp_W
      End Get
    End Property

    Public ReadOnly Property NumEstAp_faixaAp() As AggregateParameter 
      Get
        If _NumEstAp_faixaAp_W Is Nothing Then
            _NumEstAp_faixaAp_W = TearOff.NumEstAp_faixaAp
        End If
        Return _NumEstAp_faixaAp_W
      End Get
    End Property

    Public ReadOnly Property ValorInicial_faixaAp() As AggregateParameter 
      Get
        If _ValorInicial_faixaAp_W Is Nothing Then
            _ValorInicial_faixaAp_W = TearOff.ValorInicial_faixaAp
        End If
        Return _ValorInicial_faixaAp_W
      End Get
    End Property

    Public ReadOnly Property ValorFinal_faixaAp() As AggregateParameter 
      Get
        If _ValorFinal_faixaAp_W Is Nothing Then
            _ValorFinal_faixaAp_W = TearOff.ValorFinal_faixaAp
        End If
        Return _ValorFinal_faixaAp_W
      End Get
    End Property

    Public ReadOnly Property QtdeAprovacao_faixaAp() As AggregateParameter 
      Get
        If _QtdeAprovacao_faixaAp_W Is Nothing Then
            _QtdeAprovacao_faixaAp_W = TearOff.QtdeAprovacao_faixaAp
        End If
        Return _QtdeAprovacao_faixaAp_W
      End Get
    End Property

    Private _Num_FaixaAp_W As AggregateParameter = Nothing
    Private _NumEstAp_faixaAp_W As AggregateParameter = Nothing
    Private _ValorInicial_faixaAp_W As AggregateParameter = Nothing
    Private _ValorFinal_faixaAp_W As AggregateParameter = Nothing
    Private _QtdeAprovacao_faixaAp_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Clears the caches and flushes the query's aggregate parameters together, so the next read
    ''' registers fresh parameters.
    ''' </summary>
    Public Sub AggregateClauseReset()

    _Num_FaixaAp_W = Nothing
    _NumEstAp_faixaAp_W = Nothing
    _ValorInicial_faixaAp_W = Nothing
    _ValorFinal_faixaAp_W = Nothing
    _QtdeAprovacao_faixaAp_W = Nothing
      Me._entity.Query.FlushAggregateParameters()

    End Sub
  
    Private _entity as BusinessEntity
    Private _tearOff as TearOffAggregateParameter
  End Class
  #End Region	

	#Region "Fields Collection Class"
	''' <summary>
	''' Per-entity holder for the Field slots handed to GetField; it only stores and returns them.
	''' </summary>
	Private Class MyFields

    Private _Num_FaixaAp As Field
    Private _NumEstAp_faixaAp As Field
    Private _ValorInicial_faixaAp As Field
    Private _ValorFinal_faixaAp As Field
    Private _QtdeAprovacao_faixaAp As Field
	
    Public Property Num_FaixaAp As Field
        Set(ByVal Value As Field)
            _Num_FaixaAp = Value
        End Set
        Get
            Return _Num_FaixaAp
        End Get
    End Property    
    Public Property NumEstAp_faixaAp As Field
        Set(ByVal Value As Field)
            _NumEstAp_faixaAp = Value
        End Set
        Get
            Return _NumEstAp_faixaAp
        End Get
    End Property    
    Public Property ValorInicial_faixaAp As Field
        Set(ByVal Value As Field)
            _ValorInicial_faixaAp = Value
        End Set
        Get
            Return _ValorInicial_faixaAp
        End Get
    End Property    
    Public Property ValorFinal_faixaAp As Field
        Set(ByVal Value As Field)
            _ValorFinal_faixaAp = Value
        End Set
        Get
            Return _ValorFinal_faixaAp
        End Get
    End Property    
    Public Property QtdeAprovacao_faixaAp As Field
        Set(ByVal Value As Field)
            _QtdeAprovacao_faixaAp = Value
        End Set
        Get
            Return _QtdeAprovacao_faixaAp
        End Get
    End Property    	
	End Class
	#End Region	


#Region "SqlClauses"
	
	' Virtual class para solução temporária do problema C.o.M
    #Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and offers per-column join conditions, plus conditions against
    ''' another joined alias. JoinsProxy builds these wrappers on demand.
    ''' </summary>
    <ComVisible(false)> Public Class JoinClause

      Public Sub New(ByVal JParameter As JoinParameter)
        Me._joinparameter = JParameter
      End Sub

      Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
          If _tearOff  Is Nothing Then
            ' Created once per JoinClause, over the same JoinParameter the clause wraps.
            _tearOff = new TearOffJoinParameter(_joinparameter)
          End If

          Return CType(_tearOff, TearOffJoinParameter)
        End Get
      End Property

      ''' <summary>
      ''' Result columns go straight onto the wrapped JoinParameter, so they survive even though
      ''' JoinsProxy hands out a new wrapper on each lookup.
      ''' </summary>
      Public Sub AddResultColumn(ByVal ColumnName As String)
          _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
      End Sub
      Public Sub ClearResultColumn()
          _joinparameter.ClearResultColumnFromJoinedTable()
      End Sub
      ''' <summary>
      ''' Clears the JoinParameter's conditions and the five cached ones together, so the next
      ''' column property creates and adds a new condition.
      ''' </summary>
      Protected Sub ClearJoinConditions()
          _joinparameter.JoinConditions.Clear()
          _Num_FaixaAp_J = Nothing
          _NumEstAp_faixaAp_J = Nothing
          _ValorInicial_faixaAp_J = Nothing
          _ValorFinal_faixaAp_J = Nothing
          _QtdeAprovacao_faixaAp_J = Nothing
      End Sub
      ''' <summary>
      ''' Add Join Condition == FromJoinClause = Nothing para considerar o source
      ''' </summary>
      Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim Ret As JoinCondition

        Dim SourceName As String
        ' SourceName is the dictionary key. When FromJoinClause is Nothing it is the bare column,
        ' so "@Num_FaixaAp" gives Num_FaixaAp. Otherwise it is qualified by the other clause's
        ' alias: alias F gives [F].[Num_FaixaAp].
        If FromJoinClause Is Nothing Then
            SourceName = ColumnParameter.Name.Replace("@", "")
        Else
            SourceName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
        End If
        'Se ja existe é pq reusou a referencia
        If _joinparameter.JoinConditions.ContainsKey(SourceName) Then
          ' An existing condition with the same SourceName is returned as is. The Operand argument
          ' then has no effect, because it applies only when a condition is created.
          Ret = _joinparameter.JoinConditions(SourceName)
        Else
            ' The new condition is stored under SourceName, so a second call with the same source
            ' gets this one back.
            Ret = New JoinCondition(SourceName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(Ret)
        End If

        Return Ret

      End Function


  ''' <summary>
  ''' Cached per wrapper. JoinsProxy.Item returns a new JoinClause each time, so this cache lasts
  ''' only while the caller keeps the wrapper. The dictionary check in TearOff stops duplicates
  ''' across wrappers.
  ''' </summary>
  Public ReadOnly Property Num_FaixaAp() As JoinCondition 
      Get
          If _Num_FaixaAp_J Is Nothing Then
              _Num_FaixaAp_J = TearOff.Num_FaixaAp
          End If
          Return _Num_FaixaAp_J
      end get
  End Property

  Public ReadOnly Property NumEstAp_faixaAp() As JoinCondition 
      Get
          If _NumEstAp_faixaAp_J Is Nothing Then
              _NumEstAp_faixaAp_J = TearOff.NumEstAp_faixaAp
          End If
          Return _NumEstAp_faixaAp_J
      end get
  End Property

  Public ReadOnly Property ValorInicial_faixaAp() As JoinCondition 
      Get
          If _ValorInicial_faixaAp_J Is Nothing Then
              _ValorInicial_faixaAp_J = TearOff.ValorInicial_faixaAp
          End If
          Return _ValorInicial_faixaAp_J
      end get
  End Property

  Public ReadOnly Property ValorFinal_faixaAp() As JoinCondition 
      Get
          If _ValorFinal_faixaAp_J Is Nothing Then
              _ValorFinal_faixaAp_J = TearOff.ValorFinal_faixaAp
          End If
          Return _ValorFinal_faixaAp_J
      end get
  End Property

  Public ReadOnly Property QtdeAprovacao_faixaAp() As JoinCondition 
      Get
          If _QtdeAprovacao_faixaAp_J Is Nothing Then
              _QtdeAprovacao_faixaAp_J = TearOff.QtdeAprovacao_faixaAp
          End If
          Return _QtdeAprovacao_faixaAp_J
      end get
  End Property

    ''' <summary>
    ''' Finds or creates the condition for each column, keyed by its plain column name. Repeated
    ''' access from any wrapper over the same JoinParameter therefore yields the same condition.
    ''' </summary>
    <ComVisible(false)> Public Class TearOffJoinParameter
    Public Sub New(ByVal clause As JoinParameter)
      Me._clause = clause
    End Sub
  
    Public ReadOnly Property Num_FaixaAp() As JoinCondition
        Get
            Dim where As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.Num_FaixaAp) Then
                where = _clause.JoinConditions(ColumnNames.Num_FaixaAp)
            Else
                ' New conditions use the Equal operand and name the table as the literal
                ' FaixaAprovacao, not through QuerySource.
                where = New JoinCondition(ColumnNames.Num_FaixaAp, Parameters.Num_FaixaAp, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovacao")
                _clause.AddJoinCondition(where)
            End If

            Return where
        End Get
    End Property

    Public ReadOnly Property NumEstAp_faixaAp() As JoinCondition
        Get
            Dim where As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.NumEstAp_faixaAp) Then
                where = _clause.JoinConditions(ColumnNames.NumEstAp_faixaAp)
            Else
                where = New JoinCondition(ColumnNames.NumEstAp_faixaAp, Parameters.NumEstAp_faixaAp, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovacao")
                _clause.AddJoinCondition(where)
            End If

            Return where
        End Get
    End Property

    Public ReadOnly Property ValorInicial_faixaAp() As JoinCondition
        Get
            Dim where As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.ValorInicial_faixaAp) Then
                where = _clause.JoinConditions(ColumnNames.ValorInicial_faixaAp)
            Else
                where = New JoinCondition(ColumnNames.ValorInicial_faixaAp, Parameters.ValorInicial_faixaAp, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovacao")
                _clause.AddJoinCondition(where)
            End If

            Return where
        End Get
    End Property

    Public ReadOnly Property ValorFinal_faixaAp() As JoinCondition
        Get
            Dim where As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.ValorFinal_faixaAp) Then
                where = _clause.JoinConditions(ColumnNames.ValorFinal_faixaAp)
            Else
                where = New JoinCondition(ColumnNames.ValorFinal_faixaAp, Parameters.ValorFinal_faixaAp, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovacao")
                _clause.AddJoinCondition(where)
            End If

            Return where
        End Get
    End Property

    Public ReadOnly Property QtdeAprovacao_faixaAp() As JoinCondition
        Get
            Dim where As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeAprovacao_faixaAp) Then
                where = _clause.JoinConditions(ColumnNames.QtdeAprovacao_faixaAp)
            Else
                where = New JoinCondition(ColumnNames.QtdeAprovacao_faixaAp, Parameters.QtdeAprovacao_faixaAp, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovacao")
                _clause.AddJoinCondition(where)
            End If

            Return where
        End Get
    End Property


    Private _clause As JoinParameter
    End Class
        
    ''' <summary>
    ''' Per-column conditions cached by the properties above and cleared only by
    ''' ClearJoinConditions.
    ''' </summary>
    Private _Num_FaixaAp_J As JoinCondition = Nothing
    Private _NumEstAp_faixaAp_J As JoinCondition = Nothing
    Private _ValorInicial_faixaAp_J As JoinCondition = Nothing
    Private _ValorFinal_faixaAp_J As JoinCondition = Nothing
    Private _QtdeAprovacao_faixaAp_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter
  End Class
        ''' <summary>
        ''' Joins collection whose typed indexer wraps the stored JoinParameter for an alias in a
        ''' JoinClause.
        ''' </summary>
        <ComVisible(false)> Public Class JoinsProxy
            Inherits ListJoinsParameter
            Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    ' Returns Nothing for an unknown alias, otherwise a fresh JoinClause around
                    ' the stored parameter. Two lookups of the same alias give different wrappers
                    ' over one JoinParameter.
                    If contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))                
                    Else                
                        Return Nothing            
                    End IF
                End Get
          End Property     
        End Class	
    #End Region	

#End Region	
	
	#Region "Parameters"
	''' <summary>
	''' Factory for ADO parameters, one per column, each named "@" plus the column name.
	''' GetInsertCommand and AddJoinCondition strip that prefix to recover the column.
	''' </summary>
	<ComVisible(False)> Public class Parameters 
	
        Public Shared ReadOnly Property Num_FaixaAp As UAUADODB.Parameter
            Get
                ' Each read creates a new parameter object, so every command gets its own instance
                ' and appending one to a command leaves the others untouched.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_FaixaAp", System.Data.SqlDbType.Int, 0)

            End Get
        End Property
        Public Shared ReadOnly Property NumEstAp_faixaAp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEstAp_faixaAp", System.Data.SqlDbType.Int, 0)

            End Get
        End Property
        Public Shared ReadOnly Property ValorInicial_faixaAp As UAUADODB.Parameter
            Get
                ' The two value columns are created with adDouble and the arguments 18 and 2,
                ' while the three integer columns use SqlDbType.Int with 0.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorInicial_faixaAp", UAUADODB.DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property
        Public Shared ReadOnly Property ValorFinal_faixaAp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFinal_faixaAp", UAUADODB.DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property
        Public Shared ReadOnly Property QtdeAprovacao_faixaAp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAprovacao_faixaAp", System.Data.SqlDbType.Int, 0)

            End Get
        End Property    	
	End Class
	#End Region	
	
	#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, with the same five strings exposed as instance
    ''' properties and reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class FaixaAprovacaoColumnNames
        Public ReadOnly Property Num_FaixaAp() As String
            Get
                Return "Num_FaixaAp"
            End Get
        End Property
        Public ReadOnly Property NumEstAp_faixaAp() As String
            Get
                Return "NumEstAp_faixaAp"
            End Get
        End Property
        Public ReadOnly Property ValorInicial_faixaAp() As String
            Get
                Return "ValorInicial_faixaAp"
            End Get
        End Property
        Public ReadOnly Property ValorFinal_faixaAp() As String
            Get
                Return "ValorFinal_faixaAp"
            End Get
        End Property
        Public ReadOnly Property QtdeAprovacao_faixaAp() As String
            Get
                Return "QtdeAprovacao_faixaAp"
            End Get
        End Property    	
	End Class

   ''' <summary>
   ''' Constants used as column keys by the accessors, the IsColumnNull checks and the where,
   ''' aggregate and join helpers, so renaming one changes every lookup at once.
   ''' </summary>
   <ComVisible(false)>    
	Public class ColumnNames
	
        Public const Num_FaixaAp As String = "Num_FaixaAp"
        Public const NumEstAp_faixaAp As String = "NumEstAp_faixaAp"
        Public const ValorInicial_faixaAp As String = "ValorInicial_faixaAp"
        Public const ValorFinal_faixaAp As String = "ValorFinal_faixaAp"
        Public const QtdeAprovacao_faixaAp As String = "QtdeAprovacao_faixaAp"    	
	End Class
	#End Region	
End Class
