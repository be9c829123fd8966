'***************************************************************************************
'Esta classe é responsável por fazer operações no banco de dados na tabela: ArquivoBancoPosicao
'*************************************************************************************
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Maps the ArquivoBancoPosicao table to a recordset-backed entity built on SqlClientEntity. It
''' loads rows with SQL text and exposes each column both as a typed property and as a string
''' property in which empty text stands for null. It also builds the ADO insert, update and delete
''' commands that the base class runs. Insert, Alter, AddNew and Delete validate an
''' ArquivoBancoPosicaoInfo and hand it to the base class, while GetInfoData copies the current row
''' back out. The nested Where, Aggregate and Joins helpers register conditions on the base Query
''' object, so their cached parameters must be reset together with that query state.
''' </summary>
Public MustInherit Class _ArquivoBancoPosicao
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to GetField, and then reads or writes the current row of the base recordset
	''' through the result.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
			' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and
			' delete commands and every Where registration. It must be set before any of them
			' runs.
			Me.QuerySource = "ArquivoBancoPosicao"
	End Sub

	''' <summary>
	''' Only forwards to the base class. The Info overload further down decides between reusing a
	''' found row and adding a new one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub

	''' <summary>
	''' Loads every row of the table. The statement takes no parameters, which is why the parameter
	''' list is passed as Nothing.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametersList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametersList, CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_abp As Int16) As Boolean

		Dim parametersList As ListDictionary = New ListDictionary()
		Dim strWhereClause As String = ""
		Dim strSQL As String = ""

			' Id_abp is the only key column (see GetPrimaryKeyFields), so this list holds exactly
			' one parameter.
			parametersList.Add(_ArquivoBancoPosicao.Parameters.Id_abp, Id_abp)
			strSQL = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametersList)
			strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereClause
			strWhereClause = MyBase.GetWherePrimaryKey
			Return MyBase.LoadFromSql(strSQL + strWhereClause, parametersList, CommandTypeEnum.adCmdText)

	End Function

''' <summary>
''' Cache for ColumnNamesCOM. It is created on the first call and returned on every later call, so
''' all COM callers of one entity share a single column-name object.
''' </summary>
Private de As ArquivoBancoPosicaoColumnNames
'-----------------------------------------------------------------------
Public Function ColumnNamesCOM() As ArquivoBancoPosicaoColumnNames

   If de Is Nothing Then
      de = New ArquivoBancoPosicaoColumnNames()
   End If
       Return de
End Function


'-----------------------------------------------------------------------
#Region "Propriedades de ArquivoBancoPosicao"
#Region "Id_abp"

''' <summary>
''' Id_abp is the identity and key column. AddNew never assigns it, and GetInsertCommand leaves it
''' out of the column list and reads it back instead.
''' </summary>
Public Overridable Property Id_abp() As Int16
			Get
				' GetField receives the cached slot and the column name; GetShort then reads the
				' current row's value as Int16, matching the SmallInt type declared in Parameters.
				Return MyBase.GetShort(MyBase.GetField(fields.Id_abp, "Id_abp"))
			End Get
			Set(value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Id_abp, "Id_abp"), value)
			End Set
		End Property


#End Region
#Region "Banco_abp"

''' <summary>
''' Banco_abp, PosicaoInicial_abp and Tamanho_abp are Int16 like the key, so the typed properties
''' hold -32768 to 32767 and pair with SmallInt parameters.
''' </summary>
Public Overridable Property Banco_abp() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Banco_abp, "Banco_abp"))
			End Get
			Set(value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Banco_abp, "Banco_abp"), value)
			End Set
		End Property


#End Region
#Region "DescricaoCampo_abp"

''' <summary>
''' DescricaoCampo_abp is the only column that ValidaDadosNotNull requires. AddNew copies it
''' unconditionally, and its parameter is VarChar of size 50.
''' </summary>
Public Overridable Property DescricaoCampo_abp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.DescricaoCampo_abp, "DescricaoCampo_abp"))
			End Get
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.DescricaoCampo_abp, "DescricaoCampo_abp"), value)
			End Set
		End Property


#End Region
#Region "Registro_abp"

''' <summary>
''' Registro_abp and Segmento_abp are the two columns that AddNew and GetInfoData treat as nullable:
''' each copies them only when the source is not null. Both parameters are VarChar of size 3.
''' </summary>
Public Overridable Property Registro_abp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Registro_abp, "Registro_abp"))
			End Get
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.Registro_abp, "Registro_abp"), value)
			End Set
		End Property


#End Region
#Region "Segmento_abp"

Public Overridable Property Segmento_abp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Segmento_abp, "Segmento_abp"))
			End Get
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.Segmento_abp, "Segmento_abp"), value)
			End Set
		End Property


#End Region
#Region "PosicaoInicial_abp"

Public Overridable Property PosicaoInicial_abp() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.PosicaoInicial_abp, "PosicaoInicial_abp"))
			End Get
			Set(value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.PosicaoInicial_abp, "PosicaoInicial_abp"), value)
			End Set
		End Property


#End Region
#Region "Tamanho_abp"

Public Overridable Property Tamanho_abp() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Tamanho_abp, "Tamanho_abp"))
			End Get
			Set(value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Tamanho_abp, "Tamanho_abp"), value)
			End Set
		End Property


#End Region

#End Region


#Region "Propriedades de ArquivoBancoPosicao como string"
#Region "s_Id_abp"

''' <summary>
''' String views of the columns. The getter returns "" for a null column. The setter turns "" into
''' null and otherwise converts through SetShortAsString and the typed property; for example,
''' s_Id_abp = "7" ends in a call to the Id_abp setter with the converted value.
''' </summary>
Public Overridable Property s_Id_abp() As String
		Get
			' The null check comes before GetShortAsString, so a null column never reaches the
			' conversion and always reads as "".
			If MyBase.IsColumnNull("Id_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Id_abp, "Id_abp"))
			End If
		End Get
		Set(value As String)
			If value = String.Empty Then
				MyBase.SetColumnNull("Id_abp")
			Else
		    	' Setting goes through the typed property rather than writing the field directly,
		    	' so a subclass override of Id_abp also sees values set as text.
		    	Me.Id_abp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


#End Region
#Region "s_Banco_abp"

Public Overridable Property s_Banco_abp() As String
		Get
			If MyBase.IsColumnNull("Banco_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_abp, "Banco_abp"))
			End If
		End Get
		Set(value As String)
			If value = String.Empty Then
				MyBase.SetColumnNull("Banco_abp")
			Else
		    	Me.Banco_abp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


#End Region
#Region "s_DescricaoCampo_abp"

Public Overridable Property s_DescricaoCampo_abp() As String
		Get
			If MyBase.IsColumnNull("DescricaoCampo_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescricaoCampo_abp, "DescricaoCampo_abp"))
			End If
		End Get
		Set(value As String)
			If value = String.Empty Then
				MyBase.SetColumnNull("DescricaoCampo_abp")
			Else
		    	Me.DescricaoCampo_abp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region
#Region "s_Registro_abp"

Public Overridable Property s_Registro_abp() As String
		Get
			If MyBase.IsColumnNull("Registro_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Registro_abp, "Registro_abp"))
			End If
		End Get
		Set(value As String)
			' Because "" means null here, these properties cannot store an empty string in a text
			' column: s_Registro_abp = "" writes null, and reading that null gives "" back.
			If value = String.Empty Then
				MyBase.SetColumnNull("Registro_abp")
			Else
		    	Me.Registro_abp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region
#Region "s_Segmento_abp"

Public Overridable Property s_Segmento_abp() As String
		Get
			If MyBase.IsColumnNull("Segmento_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Segmento_abp, "Segmento_abp"))
			End If
		End Get
		Set(value As String)
			If value = String.Empty Then
				MyBase.SetColumnNull("Segmento_abp")
			Else
		    	Me.Segmento_abp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region
#Region "s_PosicaoInicial_abp"

Public Overridable Property s_PosicaoInicial_abp() As String
		Get
			If MyBase.IsColumnNull("PosicaoInicial_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.PosicaoInicial_abp, "PosicaoInicial_abp"))
			End If
		End Get
		Set(value As String)
			If value = String.Empty Then
				MyBase.SetColumnNull("PosicaoInicial_abp")
			Else
		    	Me.PosicaoInicial_abp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


#End Region
#Region "s_Tamanho_abp"

Public Overridable Property s_Tamanho_abp() As String
		Get
			If MyBase.IsColumnNull("Tamanho_abp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Tamanho_abp, "Tamanho_abp"))
			End If
		End Get
		Set(value As String)
			If value = String.Empty Then
				MyBase.SetColumnNull("Tamanho_abp")
			Else
		    	Me.Tamanho_abp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


#End Region

#End Region

	''' <summary>
	''' Created once per entity. The WhereClause caches its per-column parameters, so clearing
	''' conditions for a new query takes Where.WhereClauseReset, not another read of this property.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern as Where. Its cached aggregate parameters are cleared with
	''' AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends Id_abp last. Because ADO binds ? placeholders by position, the
		' six value placeholders must come first and the ? after SCOPE_IDENTITY must be last.
		Me.CreateParameters(cmd)

		' Skips @Id_abp and strips the @ from each name. This produces
		' "[Banco_abp],[DescricaoCampo_abp],[Registro_abp],[Segmento_abp],[PosicaoInicial_abp],[Tamanho_abp],"
		' and "?,?,?,?,?,?,".
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> _ArquivoBancoPosicao.Parameters.Id_abp.Name Then
				columns.Append("[")
				columns.Append(p.Name.Replace("@",""))
				columns.Append("],")
				values.Append("?,")
			End If
		Next
           'se SCOPE_IDENTIFY() busca o último código Identity inserido no banco
		Dim identityParameter As New UAUADODB.Parameter()
		' Marking Id_abp as output lets the identity produced by this insert come back through the
		' same command, since SCOPE_IDENTITY in the same batch reports it.
		cmd.Parameters(_ArquivoBancoPosicao.Parameters.Id_abp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from each builder. Six non-key
		' parameters always exist, so neither builder is empty. The fourth format argument is the
		' literal "?" bound to the output @Id_abp.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?")

		Return cmd

	End Function


	''' <summary>
	''' Reuses CreateParameters, so the base GetSQLUpdate sees the same seven parameters in the same
	''' order as the insert, including the Id_abp key.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function


	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strWhere As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.Id_abp)
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

		Return cmd

	End Function


	''' <summary>
	''' Single source of parameter order for insert and update. Id_abp must stay last for the
	''' positional output placeholder, and a new column needs a matching entry here and in
	''' Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.Banco_abp)
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.DescricaoCampo_abp)
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.Registro_abp)
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.Segmento_abp)
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.PosicaoInicial_abp)
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.Tamanho_abp)
		cmd.Parameters.Append(_ArquivoBancoPosicao.Parameters.Id_abp)

	End Sub

	''' <summary>
	''' Id_abp is the only key column, matching the single parameter that LoadByPrimaryKey and
	''' GetDeleteCommand bind.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String(  ) {"Id_abp" }

	End Function

	''' <summary>
	''' The identity column is the same as the key, which is why the insert leaves it out and reads
	''' it back through SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Id_abp"
	End Function


	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
	''' example, Index 3 rewinds and calls MoveNext three times, landing on the fourth row. Zero
	''' or negative values stay on the first row. Index at or beyond RowCount steps RowCount - 1
	''' times, moving to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With an empty recordset RowCount is 0, so any Index of 0 or more lands here. The loop
		' then runs from 0 to -2 and does nothing, leaving only the Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i
			Return
		Else
			If Index <= 0 Then
				MyBase.Rewind()
				Return
			End If
		End If

		MyBase.Rewind()

		For i As Integer = 0 To Index-1
			MyBase.MoveNext()
		Next i
	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access this creates the proxy and registers it with the base Query through
	''' SetJoins. Later reads return the same proxy, so joins added through it stay attached to this
	''' entity's query.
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
	''' Shared validation for AddNew, Insert and Alter. It runs only the not-null check and rethrows
	''' with a bare Throw, so callers see the original exception and stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objArquivoBancoPosicaoInfo As ArquivoBancoPosicaoInfo)
		Dim ExceptionValidacao As Exception
		Try
			ValidaDadosNotNull(objArquivoBancoPosicaoInfo)
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Id_abp As Int16)
	End Sub

	''' <summary>
	''' Collects missing required column names into a comma-terminated list and throws
	''' ExceptionValoresInvalidos when the list is not empty. For example, a null DescricaoCampo_abp
	''' gives "DescricaoCampo_abp,". Only a null is caught, so an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objArquivoBancoPosicaoInfo As ArquivoBancoPosicaoInfo)
		Dim Obrigatorios As String = ""
		Dim ExceptionValidacao As Exception
		Try
			If objArquivoBancoPosicaoInfo.DescricaoCampo_abp Is Nothing Then
				Obrigatorios += "DescricaoCampo_abp,"
			End If
			If Obrigatorios <> "" Then
				Throw New ExceptionValoresInvalidos("", Obrigatorios)
			End If
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Sub


	''' <summary>
	''' Copies the Info values into the local recordset without saving them. When rows are loaded,
	''' it first searches for the Info's key: a match makes the found row current and it is
	''' overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objArquivoBancoPosicaoInfo As ArquivoBancoPosicaoInfo)
		Dim ExceptionValidacao As Exception
		Try
			ValidaDados(objArquivoBancoPosicaoInfo)
			' On an empty recordset the search is skipped and a new row is always added.
			If Not RowCount = 0 Then
				MyBase.FindByPrimaryKey(objArquivoBancoPosicaoInfo)
				' EOF after the search means no loaded row has this key, so the values go into a
				' new row instead of overwriting the row the cursor was on.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Banco_abp = 	objArquivoBancoPosicaoInfo.Banco_abp
			DescricaoCampo_abp = 	objArquivoBancoPosicaoInfo.DescricaoCampo_abp
			' A null on the Info object becomes SetColumnNull on the row instead of passing
			' through the Registro_abp setter, so the row column ends up null.
			If objArquivoBancoPosicaoInfo.IsColumnNull(objArquivoBancoPosicaoInfo.ColumnNames.Registro_abp) Then
				MyBase.SetColumnNull(objArquivoBancoPosicaoInfo.ColumnNames.Registro_abp)
			Else
				Registro_abp = 	objArquivoBancoPosicaoInfo.Registro_abp
			End If
			If objArquivoBancoPosicaoInfo.IsColumnNull(objArquivoBancoPosicaoInfo.ColumnNames.Segmento_abp) Then
				MyBase.SetColumnNull(objArquivoBancoPosicaoInfo.ColumnNames.Segmento_abp)
			Else
				Segmento_abp = 	objArquivoBancoPosicaoInfo.Segmento_abp
			End If
			PosicaoInicial_abp = 	objArquivoBancoPosicaoInfo.PosicaoInicial_abp
			Tamanho_abp = 	objArquivoBancoPosicaoInfo.Tamanho_abp
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Sub


	''' <summary>
	''' Validates the Info object, lets the base class insert it, and returns its Id_abp widened
	''' from Int16 to Integer. The value returned is whatever the Info object holds after
	''' MyBase.Insert completes.
	''' </summary>
	Public Function Insert(ByVal objArquivoBancoPosicaoInfo As ArquivoBancoPosicaoInfo) As Integer
		Dim ExceptionValidacao As Exception
		Try
			ValidaDados(objArquivoBancoPosicaoInfo)
			MyBase.Insert(objArquivoBancoPosicaoInfo)
			Return objArquivoBancoPosicaoInfo.Id_abp
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Function


	''' <summary>
	''' Runs the same validation as Insert, so an invalid Info object throws before the base Alter
	''' does any database work.
	''' </summary>
	Public Sub Alter(ByVal objArquivoBancoPosicaoInfo As ArquivoBancoPosicaoInfo)
		Dim ExceptionValidacao As Exception
		Try
			ValidaDados(objArquivoBancoPosicaoInfo)
			MyBase.Alter(objArquivoBancoPosicaoInfo)
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Sub


	''' <summary>
	''' Wraps the key in an otherwise empty Info object and calls the Info overload, so both delete
	''' paths share the same local-row cleanup.
	''' </summary>
	Public Sub Delete(ByVal Id_abp As Int16)
		Dim ExceptionValidacao As Exception
		Try
			ValidaDELETE(Id_abp)
			Dim objArquivoBancoPosicaoInfo As New ArquivoBancoPosicaoInfo()
			objArquivoBancoPosicaoInfo.Id_abp = Id_abp
			Me.Delete(objArquivoBancoPosicaoInfo)
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Sub


	''' <summary>
	''' Deletes through the base class, then removes the matching row from the locally loaded
	''' recordset as well. The position and filter are saved first and restored last because the key
	''' search below changes the current row.
	''' </summary>
	Public Sub Delete(ByVal objArquivoBancoPosicaoInfo As ArquivoBancoPosicaoInfo)
		Dim objArquivoBancoPosicao As New ArquivoBancoPosicao()
		Dim ExceptionValidacao As Exception
		Try
			ValidaDELETE(objArquivoBancoPosicaoInfo.Id_abp )
			MyBase.Delete(objArquivoBancoPosicaoInfo)
			If Not RowCount = 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A key-only Info object is built so the search matches on Id_abp alone.
				Dim objArquivoBancoPosicaoInfoChave As New ArquivoBancoPosicaoInfo()
				objArquivoBancoPosicaoInfoChave.Id_abp = objArquivoBancoPosicaoInfo.Id_abp
				MyBase.FindByPrimaryKey(objArquivoBancoPosicaoInfoChave)
				If Not DefaultView.EOF Then
					' Deleting the current record and accepting that change drops it from the
					' local view, so the entity no longer shows a row the database no longer has.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the key was found, so the caller's cursor and filter always
				' come back after a delete on a loaded recordset.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			ExceptionValidacao = ex
			Throw
		End Try
	End Sub


	''' <summary>
	''' Builds an info object from the current row. When the recordset is at BOF or at EOF,
	''' with no current row, the info object comes back with no values set.
	''' </summary>
	Public Function GetInfoData() As ArquivoBancoPosicaoInfo
		Dim objArquivoBancoPosicaoInfo As New ArquivoBancoPosicaoInfo()
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			objArquivoBancoPosicaoInfo.Id_abp = Id_abp
			objArquivoBancoPosicaoInfo.Banco_abp = Banco_abp
			objArquivoBancoPosicaoInfo.DescricaoCampo_abp = DescricaoCampo_abp
			' Null columns are left unassigned on the Info object, mirroring AddNew, which checks
			' these same two columns for null on the Info.
			If Not MyBase.IsColumnNull("Registro_abp") Then
				objArquivoBancoPosicaoInfo.Registro_abp = Registro_abp
			End If
			If Not MyBase.IsColumnNull("Segmento_abp") Then
				objArquivoBancoPosicaoInfo.Segmento_abp = Segmento_abp
			End If
			objArquivoBancoPosicaoInfo.PosicaoInicial_abp = PosicaoInicial_abp
			objArquivoBancoPosicaoInfo.Tamanho_abp = Tamanho_abp
		End If
		Return objArquivoBancoPosicaoInfo
	End Function


''' <summary>
''' Each property calls CriaADODBAParameter on every access instead of caching the result. Names
''' carry the @ prefix that GetInsertCommand and AddJoinCondition strip to get column names. Sizes
''' are 0 for SmallInt, 50 for DescricaoCampo_abp, and 3 for Registro_abp and Segmento_abp.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
		Public Shared ReadOnly Property Id_abp As UAUADODB.Parameter
			Get
				' GetInsertCommand compares against this Name, and indexes the parameter
				' collection by it, to exclude the key and mark it as output; renaming it here
				' changes both steps.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Id_abp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Banco_abp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_abp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DescricaoCampo_abp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescricaoCampo_abp", SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property Registro_abp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Registro_abp", SqlDbType.VarChar, 3)
			End Get
		End Property
		Public Shared ReadOnly Property Segmento_abp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Segmento_abp", SqlDbType.VarChar, 3)
			End Get
		End Property
		Public Shared ReadOnly Property PosicaoInicial_abp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PosicaoInicial_abp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Tamanho_abp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tamanho_abp", SqlDbType.SmallInt, 0)
			End Get
		End Property
End Class

''' <summary>
''' COM-visible column-name holder returned by ColumnNamesCOM. The same names exist as constants in
''' ColumnNames for .NET callers, and both must match the strings passed to GetField and
''' IsColumnNull.
''' </summary>
<System.Runtime.InteropServices.ComVisible(true)> _
<Microsoft.VisualBasic.ComClass()> _
Public Class ArquivoBancoPosicaoColumnNames

	Public ReadOnly Property Id_abp() As String
		Get
			Return "Id_abp"
		End Get
	End Property
	Public ReadOnly Property Banco_abp() As String
		Get
			Return "Banco_abp"
		End Get
	End Property
	Public ReadOnly Property DescricaoCampo_abp() As String
		Get
			Return "DescricaoCampo_abp"
		End Get
	End Property
	Public ReadOnly Property Registro_abp() As String
		Get
			Return "Registro_abp"
		End Get
	End Property
	Public ReadOnly Property Segmento_abp() As String
		Get
			Return "Segmento_abp"
		End Get
	End Property
	Public ReadOnly Property PosicaoInicial_abp() As String
		Get
			Return "PosicaoInicial_abp"
		End Get
	End Property
	Public ReadOnly Property Tamanho_abp() As String
		Get
			Return "Tamanho_abp"
		End Get
	End Property


End Class

''' <summary>
''' Constants used as keys by the Where, Aggregate and join helpers. The join helpers also use them
''' as dictionary keys, so they must equal the parameter names without the @.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Id_abp As String = "Id_abp"
		Public Const Banco_abp As String = "Banco_abp"
		Public Const DescricaoCampo_abp As String = "DescricaoCampo_abp"
		Public Const Registro_abp As String = "Registro_abp"
		Public Const Segmento_abp As String = "Segmento_abp"
		Public Const PosicaoInicial_abp As String = "PosicaoInicial_abp"
		Public Const Tamanho_abp As String = "Tamanho_abp"

End Class

''' <summary>
''' One Field slot per column, filled and read only through GetField in the typed properties.
''' </summary>
Private Class MyFields
	Public Property Id_abp As UAUADODB.Field
	Public Property Banco_abp As UAUADODB.Field
	Public Property DescricaoCampo_abp As UAUADODB.Field
	Public Property Registro_abp As UAUADODB.Field
	Public Property Segmento_abp As UAUADODB.Field
	Public Property PosicaoInicial_abp As UAUADODB.Field
	Public Property Tamanho_abp As UAUADODB.Field
End Class


 ''' <summary>
 ''' Offers two ways to add an equality condition. The per-column properties register a column's
 ''' parameter once and return the same object afterwards, while TearOff registers a new one on
 ''' every read, which allows two conditions on one column. All of them go into the entity's Query.
 ''' </summary>
 <System.Runtime.InteropServices.ComVisible(False)> _
Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' The tear-off helper is created once per clause and holds only a back reference, so it shares
	''' the clause's entity and query.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

   <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub


		''' <summary>
		''' Every read builds an equality WhereParameter and registers it on the entity's Query
		''' under QuerySource, so reading this twice adds two conditions.
		''' </summary>
		Public ReadOnly Property Id_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_abp, Parameters.Id_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_abp, Parameters.Banco_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescricaoCampo_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DescricaoCampo_abp, Parameters.DescricaoCampo_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Registro_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Registro_abp, Parameters.Registro_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Segmento_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Segmento_abp, Parameters.Segmento_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PosicaoInicial_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PosicaoInicial_abp, Parameters.PosicaoInicial_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tamanho_abp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Tamanho_abp, Parameters.Tamanho_abp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class

	''' <summary>
	''' The first read registers through TearOff and caches the result. Later reads return the
	''' cached parameter and add nothing to the query.
	''' </summary>
	Public ReadOnly Property Id_abp() As WhereParameter
		Get
			If _Id_abp_W Is Nothing Then
				_Id_abp_W = TearOff.Id_abp
			End If
			Return _Id_abp_W
		End Get
	End Property

	Public ReadOnly Property Banco_abp() As WhereParameter
		Get
			If _Banco_abp_W Is Nothing Then
				_Banco_abp_W = TearOff.Banco_abp
			End If
			Return _Banco_abp_W
		End Get
	End Property

	Public ReadOnly Property DescricaoCampo_abp() As WhereParameter
		Get
			If _DescricaoCampo_abp_W Is Nothing Then
				_DescricaoCampo_abp_W = TearOff.DescricaoCampo_abp
			End If
			Return _DescricaoCampo_abp_W
		End Get
	End Property

	Public ReadOnly Property Registro_abp() As WhereParameter
		Get
			If _Registro_abp_W Is Nothing Then
				_Registro_abp_W = TearOff.Registro_abp
			End If
			Return _Registro_abp_W
		End Get
	End Property

	Public ReadOnly Property Segmento_abp() As WhereParameter
		Get
			If _Segmento_abp_W Is Nothing Then
				_Segmento_abp_W = TearOff.Segmento_abp
			End If
			Return _Segmento_abp_W
		End Get
	End Property

	Public ReadOnly Property PosicaoInicial_abp() As WhereParameter
		Get
			If _PosicaoInicial_abp_W Is Nothing Then
				_PosicaoInicial_abp_W = TearOff.PosicaoInicial_abp
			End If
			Return _PosicaoInicial_abp_W
		End Get
	End Property

	Public ReadOnly Property Tamanho_abp() As WhereParameter
		Get
			If _Tamanho_abp_W Is Nothing Then
				_Tamanho_abp_W = TearOff.Tamanho_abp
			End If
			Return _Tamanho_abp_W
		End Get
	End Property

	Private _Id_abp_W As WhereParameter = Nothing
	Private _Banco_abp_W As WhereParameter = Nothing
	Private _DescricaoCampo_abp_W As WhereParameter = Nothing
	Private _Registro_abp_W As WhereParameter = Nothing
	Private _Segmento_abp_W As WhereParameter = Nothing
	Private _PosicaoInicial_abp_W As WhereParameter = Nothing
	Private _Tamanho_abp_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the cached parameters and the Query's where list together. Clearing only one side
	''' would leave cached parameters that are no longer in the query, or query conditions that no
	''' property returns.
	''' </summary>
	Public Sub WhereClauseReset()

		_Id_abp_W = Nothing
		_Banco_abp_W = Nothing
		_DescricaoCampo_abp_W = Nothing
		_Registro_abp_W = Nothing
		_Segmento_abp_W = Nothing
		_PosicaoInicial_abp_W = Nothing
		_Tamanho_abp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
   End Class


 ''' <summary>
 ''' Same two-level pattern as WhereClause, but the parameters go to the Query's aggregate list,
 ''' which AggregateClauseReset flushes.
 ''' </summary>
 <System.Runtime.InteropServices.ComVisible(False)> _
Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Private _tearOff As TearOffAggregateParameter
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

   <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub


		''' <summary>
		''' Every read registers a new AggregateParameter on the Query, so only the cached
		''' properties below guarantee one entry per column.
		''' </summary>
		Public ReadOnly Property Id_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_abp, Parameters.Id_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_abp, Parameters.Banco_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescricaoCampo_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescricaoCampo_abp, Parameters.DescricaoCampo_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Registro_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Registro_abp, Parameters.Registro_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Segmento_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Segmento_abp, Parameters.Segmento_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PosicaoInicial_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PosicaoInicial_abp, Parameters.PosicaoInicial_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tamanho_abp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tamanho_abp, Parameters.Tamanho_abp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class

	''' <summary>
	''' The first read registers through TearOff and caches the result. Later reads return the same
	''' aggregate parameter without adding another.
	''' </summary>
	Public ReadOnly Property Id_abp() As AggregateParameter
		Get
			If _Id_abp_W Is Nothing Then
				_Id_abp_W = TearOff.Id_abp
			End If
			Return _Id_abp_W
		End Get
	End Property

	Public ReadOnly Property Banco_abp() As AggregateParameter
		Get
			If _Banco_abp_W Is Nothing Then
				_Banco_abp_W = TearOff.Banco_abp
			End If
			Return _Banco_abp_W
		End Get
	End Property

	Public ReadOnly Property DescricaoCampo_abp() As AggregateParameter
		Get
			If _DescricaoCampo_abp_W Is Nothing Then
				_DescricaoCampo_abp_W = TearOff.DescricaoCampo_abp
			End If
			Return _DescricaoCampo_abp_W
		End Get
	End Property

	Public ReadOnly Property Registro_abp() As AggregateParameter
		Get
			If _Registro_abp_W Is Nothing Then
				_Registro_abp_W = TearOff.Registro_abp
			End If
			Return _Registro_abp_W
		End Get
	End Property

	Public ReadOnly Property Segmento_abp() As AggregateParameter
		Get
			If _Segmento_abp_W Is Nothing Then
				_Segmento_abp_W = TearOff.Segmento_abp
			End If
			Return _Segmento_abp_W
		End Get
	End Property

	Public ReadOnly Property PosicaoInicial_abp() As AggregateParameter
		Get
			If _PosicaoInicial_abp_W Is Nothing Then
				_PosicaoInicial_abp_W = TearOff.PosicaoInicial_abp
			End If
			Return _PosicaoInicial_abp_W
		End Get
	End Property

	Public ReadOnly Property Tamanho_abp() As AggregateParameter
		Get
			If _Tamanho_abp_W Is Nothing Then
				_Tamanho_abp_W = TearOff.Tamanho_abp
			End If
			Return _Tamanho_abp_W
		End Get
	End Property

	Private _Id_abp_W As AggregateParameter = Nothing
	Private _Banco_abp_W As AggregateParameter = Nothing
	Private _DescricaoCampo_abp_W As AggregateParameter = Nothing
	Private _Registro_abp_W As AggregateParameter = Nothing
	Private _Segmento_abp_W As AggregateParameter = Nothing
	Private _PosicaoInicial_abp_W As AggregateParameter = Nothing
	Private _Tamanho_abp_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the caches and the Query's aggregate list together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Id_abp_W = Nothing
	_Banco_abp_W = Nothing
	_DescricaoCampo_abp_W = Nothing
	_Registro_abp_W = Nothing
	_Segmento_abp_W = Nothing
	_PosicaoInicial_abp_W = Nothing
	_Tamanho_abp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
   End Class

 ''' <summary>
 ''' Wraps one JoinParameter taken from JoinsProxy. The proxy returns a new JoinClause on every
 ''' lookup, so the cached _J fields last only as long as that wrapper. The tear-off still looks
 ''' conditions up by column first, so repeated lookups reach the same JoinCondition.
 ''' </summary>
 <System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Private _tearOff As TearOffJoinParameter
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Result columns are stored on the shared JoinParameter, so they outlive this wrapper.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the condition dictionary and the cached fields together, so the next property read
	''' creates a fresh condition instead of returning one that is no longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Id_abp_J = Nothing
		Me._Banco_abp_J = Nothing
		Me._DescricaoCampo_abp_J = Nothing
		Me._Registro_abp_J = Nothing
		Me._Segmento_abp_J = Nothing
		Me._PosicaoInicial_abp_J = Nothing
		Me._Tamanho_abp_J = Nothing
	End Sub

	''' <summary>
	''' Builds the dictionary key from the parameter name without its @. With no FromJoinClause,
	''' Parameters.Banco_abp gives "Banco_abp"; with a FromJoinClause whose alias is b, it gives
	''' "[b].[Banco_abp]". An existing key returns the stored condition unchanged, so a different
	''' Operand on a later call is ignored.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim strColumn As String
		Dim condition As JoinCondition
		If FromJoinClause Is Nothing Then
			strColumn = ColumnParameter.Name.Replace("@","")
		Else
			strColumn = "[" + FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
		End If
		If Me._joinparameter.JoinConditions.ContainsKey(strColumn) Then
			condition = Me._joinparameter.JoinConditions.Item(strColumn)
		Else
			condition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(condition)
		End If

		Return condition
	End Function


	''' <summary>
	''' The first read fetches through TearOff and caches the result on this wrapper. Later reads on
	''' the same wrapper skip the dictionary lookup.
	''' </summary>
	Public ReadOnly Property Id_abp() As JoinCondition
		Get
			If _Id_abp_J Is Nothing Then
				_Id_abp_J = TearOff.Id_abp
			End If
			Return _Id_abp_J
		End Get
	End Property

	Public ReadOnly Property Banco_abp() As JoinCondition
		Get
			If _Banco_abp_J Is Nothing Then
				_Banco_abp_J = TearOff.Banco_abp
			End If
			Return _Banco_abp_J
		End Get
	End Property

	Public ReadOnly Property DescricaoCampo_abp() As JoinCondition
		Get
			If _DescricaoCampo_abp_J Is Nothing Then
				_DescricaoCampo_abp_J = TearOff.DescricaoCampo_abp
			End If
			Return _DescricaoCampo_abp_J
		End Get
	End Property

	Public ReadOnly Property Registro_abp() As JoinCondition
		Get
			If _Registro_abp_J Is Nothing Then
				_Registro_abp_J = TearOff.Registro_abp
			End If
			Return _Registro_abp_J
		End Get
	End Property

	Public ReadOnly Property Segmento_abp() As JoinCondition
		Get
			If _Segmento_abp_J Is Nothing Then
				_Segmento_abp_J = TearOff.Segmento_abp
			End If
			Return _Segmento_abp_J
		End Get
	End Property

	Public ReadOnly Property PosicaoInicial_abp() As JoinCondition
		Get
			If _PosicaoInicial_abp_J Is Nothing Then
				_PosicaoInicial_abp_J = TearOff.PosicaoInicial_abp
			End If
			Return _PosicaoInicial_abp_J
		End Get
	End Property

	Public ReadOnly Property Tamanho_abp() As JoinCondition
		Get
			If _Tamanho_abp_J Is Nothing Then
				_Tamanho_abp_J = TearOff.Tamanho_abp
			End If
			Return _Tamanho_abp_J
		End Get
	End Property

   <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub


		''' <summary>
		''' Looks up the bare column name before creating a condition. A condition made earlier by
		''' AddJoinCondition with no FromJoinClause shares that key and is reused; otherwise a new
		''' equality condition tagged with table "ArquivoBancoPosicao" is added.
		''' </summary>
		Public ReadOnly Property Id_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.Id_abp)
				Else
					where = New JoinCondition(ColumnNames.Id_abp, Parameters.Id_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.Banco_abp)
				Else
					where = New JoinCondition(ColumnNames.Banco_abp, Parameters.Banco_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DescricaoCampo_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DescricaoCampo_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.DescricaoCampo_abp)
				Else
					where = New JoinCondition(ColumnNames.DescricaoCampo_abp, Parameters.DescricaoCampo_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Registro_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Registro_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.Registro_abp)
				Else
					where = New JoinCondition(ColumnNames.Registro_abp, Parameters.Registro_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Segmento_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Segmento_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.Segmento_abp)
				Else
					where = New JoinCondition(ColumnNames.Segmento_abp, Parameters.Segmento_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property PosicaoInicial_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.PosicaoInicial_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.PosicaoInicial_abp)
				Else
					where = New JoinCondition(ColumnNames.PosicaoInicial_abp, Parameters.PosicaoInicial_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Tamanho_abp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Tamanho_abp)) Then
					where = Me._clause.JoinConditions(ColumnNames.Tamanho_abp)
				Else
					where = New JoinCondition(ColumnNames.Tamanho_abp, Parameters.Tamanho_abp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoBancoPosicao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class

	Private _Id_abp_J As JoinCondition = Nothing
	Private _Banco_abp_J As JoinCondition = Nothing
	Private _DescricaoCampo_abp_J As JoinCondition = Nothing
	Private _Registro_abp_J As JoinCondition = Nothing
	Private _Segmento_abp_J As JoinCondition = Nothing
	Private _PosicaoInicial_abp_J As JoinCondition = Nothing
	Private _Tamanho_abp_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
End Class


 <System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	Public Sub New()
			MyBase.new()
	End Sub

	''' <summary>
	''' Returns Nothing for an alias not in the list, so callers must check before chaining. Each
	''' hit wraps the stored JoinParameter in a new JoinClause, which keeps changes on the shared
	''' parameter.
	''' </summary>
	Public Default ReadOnly Property ItemAlias(ByVal JoinedAlias As String) As JoinClause
	Get
		If MyBase.Contains(JoinedAlias) Then
			Return New JoinClause(MyBase.Item(JoinedAlias))
		Else
			Return Nothing
		End If
	End Get
	End Property


End Class


End Class
