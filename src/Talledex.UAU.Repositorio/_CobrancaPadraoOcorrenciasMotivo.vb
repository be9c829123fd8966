' Maps one table, keyed by five columns and carrying a description, onto an ADO rowset held by
' SqlClientEntity. The constructor puts the table name in QuerySource, which every SQL builder and
' where registration here reads. Typed properties read and write the row under the cursor, and s_
' string variants turn an empty string into a null column. Info objects come in through AddNew,
' Insert, Alter and Delete and go out through GetInfoData. The Where, Aggregate and Joins helpers
' are created lazily and register parameters with the entity's Query. The insert, update and
' delete commands all take their parameters from the same Parameters factory, so names and types
' match across them.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Every typed property acts on whichever row the inherited cursor is on, so a load, Item or
''' FindByPrimaryKey has to position the cursor before values are read or written.
''' </summary>
Public MustInherit Class _CobrancaPadraoOcorrenciasMotivo
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed getter and setter passes its slot to GetField
	''' together with the column's name.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New() 
		' QuerySource is set before any load or command is built. LoadAll, LoadByPrimaryKey,
		' GetInsertCommand, GetDeleteCommand and the where tear-offs all read it to name the
		' table.
		Me.QuerySource = "CobrancaPadraoOcorrenciasMotivo"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
				
	''' <summary>
	''' Passes Nothing for the parameter list, so the plain SELECT over the whole table runs with no
	''' parameter declarations.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim listaParametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
						
	End Function

	''' <summary>
	''' Parameters are added in the order Banco, TipoCobranca, CodigoOcorrencia, Tipo, CodigoMotivo,
	''' not in signature order. GetDeleteCommand appends its key parameters in the same order, and
	''' GetPrimaryKeyFields lists the names in a third order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_cpom As Int16, ByVal CodigoMotivo_cpom As String, ByVal CodigoOcorrencia_cpom As String, ByVal TipoCobranca_cpom As Byte, ByVal Tipo_cpom As Boolean) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim clausulaWhere As String = ""
		listaParametros.Add(_CobrancaPadraoOcorrenciasMotivo.Parameters.Banco_cpom, Banco_cpom)
		listaParametros.Add(_CobrancaPadraoOcorrenciasMotivo.Parameters.TipoCobranca_cpom, TipoCobranca_cpom)
		listaParametros.Add(_CobrancaPadraoOcorrenciasMotivo.Parameters.CodigoOcorrencia_cpom, CodigoOcorrencia_cpom)
		listaParametros.Add(_CobrancaPadraoOcorrenciasMotivo.Parameters.Tipo_cpom, Tipo_cpom)
		listaParametros.Add(_CobrancaPadraoOcorrenciasMotivo.Parameters.CodigoMotivo_cpom, CodigoMotivo_cpom)

		' The SQL text starts with the parameter declarations that CriaDeclaracaoParametros builds
		' from the dictionary, and the SELECT follows them.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + clausulaWhere
		' The primary-key condition from GetWherePrimaryKey enters the statement only through the
		' concatenation passed to LoadFromSql below.
		clausulaWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + clausulaWhere, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	Private _cobrancaPadraoOcorrenciasMotivoColumnNames As CobrancaPadraoOcorrenciasMotivoColumnNames

	''' <summary>
	''' Creates the name object on first call and returns that same instance afterwards. COM clients
	''' use it to read column names, because the ColumnNames constants class is hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As CobrancaPadraoOcorrenciasMotivoColumnNames
	
	    If _cobrancaPadraoOcorrenciasMotivoColumnNames Is Nothing Then
		    _cobrancaPadraoOcorrenciasMotivoColumnNames = New CobrancaPadraoOcorrenciasMotivoColumnNames()
		End if	
		
		Return _cobrancaPadraoOcorrenciasMotivoColumnNames
	
	End Function

	''' <summary>
	''' The key columns have typed accessors that go through GetShort, GetByte, GetString and
	''' GetBoolean. These read and write the current row only and never touch the database until a
	''' command runs.
	''' </summary>
	Public Overridable Property Banco_cpom() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_cpom, "Banco_cpom"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Banco_cpom, "Banco_cpom"), Value)
		End Set
	End Property

	Public Overridable Property TipoCobranca_cpom() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCobranca_cpom, "TipoCobranca_cpom"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoCobranca_cpom, "TipoCobranca_cpom"), Value)
		End Set
	End Property

	Public Overridable Property CodigoOcorrencia_cpom() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoOcorrencia_cpom, "CodigoOcorrencia_cpom"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoOcorrencia_cpom, "CodigoOcorrencia_cpom"), Value)
		End Set
	End Property

	Public Overridable Property Tipo_cpom() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Tipo_cpom, "Tipo_cpom"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Tipo_cpom, "Tipo_cpom"), Value)
		End Set
	End Property

	Public Overridable Property CodigoMotivo_cpom() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoMotivo_cpom, "CodigoMotivo_cpom"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoMotivo_cpom, "CodigoMotivo_cpom"), Value)
		End Set
	End Property

	''' <summary>
	''' Descricao_cpom is the only column outside the primary key. It is also the only one that
	''' AddNew(info) and GetInfoData treat as nullable.
	''' </summary>
	Public Overridable Property Descricao_cpom() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_cpom, "Descricao_cpom"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_cpom, "Descricao_cpom"), Value)
		End Set
	End Property

	''' <summary>
	''' Each s_ property returns String.Empty for a null column and otherwise returns the base
	''' class's string form of the value. Writing an empty string nulls the column. Any other text
	''' is converted by the matching SetXAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Banco_cpom() As String
		Get
			If MyBase.IsColumnNull("Banco_cpom") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_cpom, "Banco_cpom"))
		End Get
		Set(ByVal Value As String)
			' The empty-string check runs before conversion, so s_Banco_cpom = "" sets the column
			' to null, and reading it back gives "" rather than a number.
			If String.Empty = value Then
				MyBase.SetColumnNull("Banco_cpom")
			Else
				Me.Banco_cpom = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same null-to-empty rule applies as for s_Banco_cpom. Non-empty text goes through
	''' SetByteAsString into TipoCobranca_cpom.
	''' </summary>
	Public Overridable Property s_TipoCobranca_cpom() As String
		Get
			If MyBase.IsColumnNull("TipoCobranca_cpom") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCobranca_cpom, "TipoCobranca_cpom"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoCobranca_cpom")
			Else
				Me.TipoCobranca_cpom = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null or empty maps to String.Empty both ways. This means a stored empty string cannot be
	''' written back through this property, because assigning "" nulls the column instead.
	''' </summary>
	Public Overridable Property s_CodigoOcorrencia_cpom() As String
		Get
			If MyBase.IsColumnNull("CodigoOcorrencia_cpom") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoOcorrencia_cpom, "CodigoOcorrencia_cpom"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodigoOcorrencia_cpom")
			Else
				Me.CodigoOcorrencia_cpom = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is converted by SetBooleanAsString and stored through Tipo_cpom. An empty
	''' string nulls the column.
	''' </summary>
	Public Overridable Property s_Tipo_cpom() As String
		Get
			If MyBase.IsColumnNull("Tipo_cpom") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Tipo_cpom, "Tipo_cpom"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_cpom")
			Else
				Me.Tipo_cpom = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same rule as s_CodigoOcorrencia_cpom: "" becomes a null column, not an empty
	''' code.
	''' </summary>
	Public Overridable Property s_CodigoMotivo_cpom() As String
		Get
			If MyBase.IsColumnNull("CodigoMotivo_cpom") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoMotivo_cpom, "CodigoMotivo_cpom"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodigoMotivo_cpom")
			Else
				Me.CodigoMotivo_cpom = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Assigning "" here gives the same null state that AddNew(info) copies when the info's
	''' Descricao_cpom column is null.
	''' </summary>
	Public Overridable Property s_Descricao_cpom() As String
		Get
			If MyBase.IsColumnNull("Descricao_cpom") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cpom, "Descricao_cpom"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Descricao_cpom")
			Else
				Me.Descricao_cpom = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Creates the WhereClause on first read and reuses it afterwards. Its per-column cache is what
	''' stops repeated reads from registering duplicate where parameters.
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
	''' Created lazily, one instance per entity. Its per-column cache keeps each aggregate parameter
	''' registered once until AggregateClauseReset runs.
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
	''' Builds an INSERT that names all six columns. It uses positional ? placeholders, so values
	''' bind by the order in which CreateParameters appended the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim insertCommand As Command = New Command()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		insertCommand.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(insertCommand)
		
		' Each column name comes from its parameter name with "@" removed, so the column list
		' follows the same order as the parameters the ? marks stand for.
		For Each p As Parameter In insertCommand.Parameters
			columns.Append("[")
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		
		' Both builders end with a trailing comma, which ToString(0, Length - 1) drops. With the
		' six parameters this gives "[Banco_cpom],...,[Descricao_cpom]" and "?,?,?,?,?,?".
		' CreateParameters always adds six, so the length is never zero here.
		insertCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return insertCommand

	End Function

	''' <summary>
	''' Carries all six parameters. GetSQLUpdate turns the parameter collection into the UPDATE
	''' text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim updateCommand As Command = New Command()
		updateCommand.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(updateCommand)
		updateCommand.CommandText = MyBase.GetSQLUpdate(updateCommand.Parameters)
		
		Return updateCommand
		
	End Function
	
	''' <summary>
	''' Only the five key parameters are appended, because the row is matched on its primary key and
	''' Descricao_cpom plays no part in a delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim clausula As New StringBuilder()
	
		Dim deleteCommand As Command = New Command()
		deleteCommand.CommandType = CommandTypeEnum.adCmdText

		deleteCommand.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.Banco_cpom)
		deleteCommand.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.TipoCobranca_cpom)
		deleteCommand.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.CodigoOcorrencia_cpom)
		deleteCommand.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.Tipo_cpom)
		deleteCommand.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.CodigoMotivo_cpom)

		' The declaration text is built from the parameters already on the command, so the five
		' Append calls have to come first. The DELETE statement is then appended after the
		' declarations.
		deleteCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCommand)
		deleteCommand.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return deleteCommand
		
	End Function
	
	''' <summary>
	''' The append order here fixes the INSERT column order and the ? binding order, and it is also
	''' what GetSQLUpdate receives. Reordering these calls changes all three together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.Banco_cpom)
		cmd.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.TipoCobranca_cpom)
		cmd.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.CodigoOcorrencia_cpom)
		cmd.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.Tipo_cpom)
		cmd.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.CodigoMotivo_cpom)
		cmd.Parameters.Append(_CobrancaPadraoOcorrenciasMotivo.Parameters.Descricao_cpom)
		
	End Sub
	''' <summary>
	''' Names the five key columns for the base class. Descricao_cpom is left out, which matches the
	''' five-parameter signatures of LoadByPrimaryKey and Delete.
	''' </summary>
	Protected overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"Banco_cpom", "CodigoMotivo_cpom", "CodigoOcorrencia_cpom", "TipoCobranca_cpom", "Tipo_cpom"}

    End Function

	Public Sub Item(ByVal Index As Integer)

	' Index is clamped, not rejected. From RowCount upward, the cursor moves once per row after
	' the first and ends on the last row. Zero or a negative index stays on the first row. With 4
	' rows, Item(2) makes two moves and lands on the third row, while Item(9) makes three moves.
	If Index >= MyBase.RowCount Then
		MyBase.Rewind()
		For i As Integer = 0 To MyBase.RowCount - 2 
			MyBase.MoveNext()
		Next
		Return
	elseif Index <= 0 Then
		MyBase.Rewind() 
		Return
	else
		MyBase.Rewind() 
		For i As Integer = 0 To Index - 1 
			MyBase.MoveNext()
		Next
					
	End If

	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The first read creates the proxy and hands it to Query.SetJoins exactly once. Later reads
	''' return the same proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	
	End Property

	''' <summary>
	''' Rethrows whatever ValidaDadosNotNull raises, so a failed check stops AddNew, Insert and
	''' Alter before they change anything.
	''' </summary>
	Private Sub ValidaDados(ByVal objCobrancaPadraoOcorrenciasMotivoInfo as CobrancaPadraoOcorrenciasMotivoInfo)
		
		Try
			ValidaDadosNotNull(objCobrancaPadraoOcorrenciasMotivoInfo)
		Catch ex as Exception
			Throw
		End Try
				
	End Sub
	
	Private Sub ValidaDELETE(ByVal Banco_cpom As Int16, ByVal CodigoMotivo_cpom As String, ByVal CodigoOcorrencia_cpom As String, ByVal TipoCobranca_cpom As Byte, ByVal Tipo_cpom As Boolean)
		
	End Sub

	''' <summary>
	''' Checks only the two string key columns for Nothing. The other key columns are value types,
	''' and Descricao_cpom may be null.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCobrancaPadraoOcorrenciasMotivoInfo as CobrancaPadraoOcorrenciasMotivoInfo)
		
		Dim stErro as String = ""
		
		Try
			
			' An empty string is not Nothing, so "" passes this check. Only a missing reference is
			' reported.
			If objCobrancaPadraoOcorrenciasMotivoInfo.CodigoOcorrencia_cpom Is Nothing Then
				stErro = stErro & _CobrancaPadraoOcorrenciasMotivo.ColumnNames.CodigoOcorrencia_cpom & ","
			End If
			If objCobrancaPadraoOcorrenciasMotivoInfo.CodigoMotivo_cpom Is Nothing Then
				stErro = stErro & _CobrancaPadraoOcorrenciasMotivo.ColumnNames.CodigoMotivo_cpom & ","
			End If
			' Names are collected with a trailing comma. If both codes are Nothing, the exception
			' receives "CodigoOcorrencia_cpom,CodigoMotivo_cpom,". With one missing, only that
			' name and its comma are passed.
			If stErro <> "" Then
				Throw New ExceptionValoresInvalidos("", stErro)
			End If
		Catch ex as Exception
			Throw
		End Try
				
	End Sub

	
	''' <summary>
	''' Works as an in-memory upsert. When rows are loaded and a row with the same key is found,
	''' that row is overwritten. Otherwise a new row is added. Either way, all columns are then
	''' copied from the info.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCobrancaPadraoOcorrenciasMotivoInfo as CobrancaPadraoOcorrenciasMotivoInfo)
		
		Try
			ValidaDados(objCobrancaPadraoOcorrenciasMotivoInfo)

				' With no rows there is nothing to search, so the FindByPrimaryKey call is skipped
				' and a row is added directly.
				If MyBase.RowCount <> 0 Then
					MyBase.FindByPrimaryKey(objCobrancaPadraoOcorrenciasMotivoInfo)
					' EOF after the search means no row matched the key. If a row did match, the
					' cursor stays on it and the assignments below replace its values.
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					'se não tem linhas
					MyBase.AddNew()
				End If

				' The key columns are assigned unconditionally. The string keys have already been
				' checked for Nothing by ValidaDados.
				Banco_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.Banco_cpom
				TipoCobranca_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.TipoCobranca_cpom
				CodigoOcorrencia_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.CodigoOcorrencia_cpom
				Tipo_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.Tipo_cpom
				CodigoMotivo_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.CodigoMotivo_cpom
				' A null description on the info is carried over as a null column rather than as
				' an empty string.
				If objCobrancaPadraoOcorrenciasMotivoInfo.IsColumnNull(objCobrancaPadraoOcorrenciasMotivoInfo.ColumnNames().Descricao_cpom) then
					MyBase.SetColumnNull(objCobrancaPadraoOcorrenciasMotivoInfo.ColumnNames().Descricao_cpom)
				Else
					Descricao_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.Descricao_cpom
				End If
		Catch ex as Exception
			Throw
		End try

	End Sub
	
	''' <summary>
	''' Validates the info before passing it to the base Insert, so a missing code raises
	''' ExceptionValoresInvalidos and nothing is written.
	''' </summary>
	Public Sub Insert(ByVal objCobrancaPadraoOcorrenciasMotivoInfo as CobrancaPadraoOcorrenciasMotivoInfo)

		Try
			ValidaDados(objCobrancaPadraoOcorrenciasMotivoInfo)
			MyBase.Insert(objCobrancaPadraoOcorrenciasMotivoInfo)
		Catch ex as Exception
			Throw
		End try

	End Sub
	
	''' <summary>
	''' Applies the same not-null check as Insert before handing the info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objCobrancaPadraoOcorrenciasMotivoInfo as CobrancaPadraoOcorrenciasMotivoInfo)
		
		Try
			ValidaDados(objCobrancaPadraoOcorrenciasMotivoInfo)
			MyBase.Alter(objCobrancaPadraoOcorrenciasMotivoInfo)
		Catch ex as Exception
			Throw
		End try
		
	End Sub
	
	
	''' <summary>
	''' Builds an info holding only the five key values and hands it to Delete(info). Descricao_cpom
	''' stays unset, since deleting matches on the key alone.
	''' </summary>
	Public Sub Delete(ByVal Banco_cpom As Int16, ByVal CodigoMotivo_cpom As String, ByVal CodigoOcorrencia_cpom As String, ByVal TipoCobranca_cpom As Byte, ByVal Tipo_cpom As Boolean)

		Try
			ValidaDELETE(Banco_cpom, CodigoMotivo_cpom, CodigoOcorrencia_cpom, TipoCobranca_cpom, Tipo_cpom)

			Dim objCobrancaPadraoOcorrenciasMotivoInfo As New CobrancaPadraoOcorrenciasMotivoInfo()
				objCobrancaPadraoOcorrenciasMotivoInfo.Banco_cpom = Banco_cpom
				objCobrancaPadraoOcorrenciasMotivoInfo.TipoCobranca_cpom = TipoCobranca_cpom
				objCobrancaPadraoOcorrenciasMotivoInfo.CodigoOcorrencia_cpom = CodigoOcorrencia_cpom
				objCobrancaPadraoOcorrenciasMotivoInfo.Tipo_cpom = Tipo_cpom
				objCobrancaPadraoOcorrenciasMotivoInfo.CodigoMotivo_cpom = CodigoMotivo_cpom

			Delete(objCobrancaPadraoOcorrenciasMotivoInfo)
		Catch ex as Exception
			Throw
		End try

	End Sub
	
	''' <summary>
	''' Calls the base Delete first. When rows are loaded, it then also removes the matching row
	''' from the local view, so the rowset no longer shows it. The cursor position and filter are
	''' saved before the search and restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objCobrancaPadraoOcorrenciasMotivoInfo as CobrancaPadraoOcorrenciasMotivoInfo)
		
		Dim objCobrancaPadraoOcorrenciasMotivo As New CobrancaPadraoOcorrenciasMotivo()
		
		Try
			ValidaDELETE(objCobrancaPadraoOcorrenciasMotivoInfo.Banco_cpom, objCobrancaPadraoOcorrenciasMotivoInfo.CodigoMotivo_cpom, objCobrancaPadraoOcorrenciasMotivoInfo.CodigoOcorrencia_cpom, objCobrancaPadraoOcorrenciasMotivoInfo.TipoCobranca_cpom, objCobrancaPadraoOcorrenciasMotivoInfo.Tipo_cpom)
			MyBase.Delete(objCobrancaPadraoOcorrenciasMotivoInfo)

			' With an empty rowset there is no local copy to remove, so the search and the
			' position save and restore are skipped.
			If MyBase.RowCount <> 0 Then
				'Armazena linha corrente
				MyBase.ArmazenarPosicaoEFiltro()
				' obj carries only the five key values from the caller's info and is used just to
				' locate the row.
				Dim obj As New CobrancaPadraoOcorrenciasMotivoInfo
					obj.Banco_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.Banco_cpom
					obj.TipoCobranca_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.TipoCobranca_cpom
					obj.CodigoOcorrencia_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.CodigoOcorrencia_cpom
					obj.Tipo_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.Tipo_cpom
					obj.CodigoMotivo_cpom = objCobrancaPadraoOcorrenciasMotivoInfo.CodigoMotivo_cpom
				MyBase.FindByPrimaryKey(obj)
				' The local row is removed only if one matched. A key that is not in the rowset
				' leaves the view unchanged.
				If Not Me.DefaultView.EOF Then
					' The current row is deleted and then the change is accepted for that row
					' alone, which keeps other pending edits in the rowset untouched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs after the search and removal so the caller's original position and filter
				' come back even though FindByPrimaryKey moved the cursor.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex as Exception
			Throw
		End Try
		
	End Sub

	
	''' <summary>
	''' Reverses AddNew(info): it copies the current row into a new info object that the caller can
	''' hand back to Insert, Alter or Delete.
	''' </summary>
	Public Function GetInfoData() As CobrancaPadraoOcorrenciasMotivoInfo
		
		Dim dataInfo As New CobrancaPadraoOcorrenciasMotivoInfo()
		
		' Fields are copied unless the view is at BOF or EOF, where there is no current row; then an info
		' holding default values is returned. A null Descricao_cpom leaves dataInfo.Descricao_cpom unset.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			dataInfo.Banco_cpom = Banco_cpom
			dataInfo.TipoCobranca_cpom = TipoCobranca_cpom
			dataInfo.CodigoOcorrencia_cpom = CodigoOcorrencia_cpom
			dataInfo.Tipo_cpom = Tipo_cpom
			dataInfo.CodigoMotivo_cpom = CodigoMotivo_cpom
			If Not MyBase.IsColumnNull("Descricao_cpom") Then
				dataInfo.Descricao_cpom = Descricao_cpom
			End If

		End If

		Return dataInfo
		
	End Function


#Region "Parameters"
	''' <summary>
	''' Each property builds an ADO parameter whose name is "@" plus the column name.
	''' GetInsertCommand and AddJoinCondition strip that "@" to recover the column name, so the
	''' names must stay in this form.
	''' </summary>
	<ComVisible(false)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property Banco_cpom As UAUADODB.Parameter
			Get
				' SmallInt, TinyInt and Bit match the Int16, Byte and Boolean types of the typed
				' properties. Size 0 is passed for these fixed-width types.
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_cpom", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property TipoCobranca_cpom As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_cpom", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodigoOcorrencia_cpom As UAUADODB.Parameter
			Get
				' Both code columns are VarChar with a size of 5, and Descricao_cpom is VarChar
				' with 150. Values are declared with these sizes wherever the parameters are used.
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoOcorrencia_cpom", SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tipo_cpom As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cpom", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodigoMotivo_cpom As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoMotivo_cpom", SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property Descricao_cpom As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_cpom", SqlDbType.VarChar, 150)
			End Get
		End Property
	
	End Class	
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' ComClass exposes the column names as COM properties. ColumnNamesCOM hands out one instance
	''' of it per entity.
	''' </summary>
	<ComClass()> _
	Public Class CobrancaPadraoOcorrenciasMotivoColumnNames
	
		Public ReadOnly Property Banco_cpom() As String
			Get
				Return "Banco_cpom"
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cpom() As String
			Get
				Return "TipoCobranca_cpom"
			End Get
		End Property

		Public ReadOnly Property CodigoOcorrencia_cpom() As String
			Get
				Return "CodigoOcorrencia_cpom"
			End Get
		End Property

		Public ReadOnly Property Tipo_cpom() As String
			Get
				Return "Tipo_cpom"
			End Get
		End Property

		Public ReadOnly Property CodigoMotivo_cpom() As String
			Get
				Return "CodigoMotivo_cpom"
			End Get
		End Property

		Public ReadOnly Property Descricao_cpom() As String
			Get
				Return "Descricao_cpom"
			End Get
		End Property

	End Class
#End Region	

	''' <summary>
	''' Passed as the table argument of every JoinCondition that the TearOffJoinParameter properties
	''' create.
	''' </summary>
	Const TABLE_NAME as String = "CobrancaPadraoOcorrenciasMotivo"

	''' <summary>
	''' These compile-time constants return the same strings as the COM class. ValidaDadosNotNull
	''' and the where, aggregate and join tear-offs use them.
	''' </summary>
	<ComVisible(false)> _
	Public Class ColumnNames
	
		Public Const Banco_cpom As String = "Banco_cpom"
		Public Const TipoCobranca_cpom As String = "TipoCobranca_cpom"
		Public Const CodigoOcorrencia_cpom As String = "CodigoOcorrencia_cpom"
		Public Const Tipo_cpom As String = "Tipo_cpom"
		Public Const CodigoMotivo_cpom As String = "CodigoMotivo_cpom"
		Public Const Descricao_cpom As String = "Descricao_cpom"

	End Class	
	
	Private Class MyFields
		Public Property Banco_cpom As UAUADODB.Field
		Public Property TipoCobranca_cpom As UAUADODB.Field
		Public Property CodigoOcorrencia_cpom As UAUADODB.Field
		Public Property Tipo_cpom As UAUADODB.Field
		Public Property CodigoMotivo_cpom As UAUADODB.Field
		Public Property Descricao_cpom As UAUADODB.Field
	End Class

#Region "Where Clause"
    ''' <summary>
    ''' Each column property registers its where parameter on first read and caches it.
    ''' WhereClauseReset clears both the cache and the query's where list, so the next read
    ''' registers a fresh parameter.
    ''' </summary>
    <ComVisible(false)> _
	Public Class WhereClause

#Region "TearOff's"
		<ComVisible(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Banco_cpom() As WhereParameter
				Get
					' Every tear-off parameter starts with the Equal operand. It is registered
					' under the entity's QuerySource so that it applies to this table.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Banco_cpom, Parameters.Banco_cpom, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cpom() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_cpom, Parameters.TipoCobranca_cpom, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodigoOcorrencia_cpom() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodigoOcorrencia_cpom, Parameters.CodigoOcorrencia_cpom, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_cpom() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_cpom, Parameters.Tipo_cpom, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodigoMotivo_cpom() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodigoMotivo_cpom, Parameters.CodigoMotivo_cpom, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descricao_cpom() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_cpom, Parameters.Descricao_cpom, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Only the first read goes through TearOff. Later reads return the cached parameter, so
		''' setting a value on it changes the single registered condition.
		''' </summary>
		Public ReadOnly Property Banco_cpom() As WhereParameter 
			Get
				If _Banco_cpom_W Is Nothing Then
					_Banco_cpom_W = TearOff.Banco_cpom
				End If
				Return _Banco_cpom_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cpom() As WhereParameter 
			Get
				If _TipoCobranca_cpom_W Is Nothing Then
					_TipoCobranca_cpom_W = TearOff.TipoCobranca_cpom
				End If
				Return _TipoCobranca_cpom_W
			End Get
		End Property

		Public ReadOnly Property CodigoOcorrencia_cpom() As WhereParameter 
			Get
				If _CodigoOcorrencia_cpom_W Is Nothing Then
					_CodigoOcorrencia_cpom_W = TearOff.CodigoOcorrencia_cpom
				End If
				Return _CodigoOcorrencia_cpom_W
			End Get
		End Property

		Public ReadOnly Property Tipo_cpom() As WhereParameter 
			Get
				If _Tipo_cpom_W Is Nothing Then
					_Tipo_cpom_W = TearOff.Tipo_cpom
				End If
				Return _Tipo_cpom_W
			End Get
		End Property

		Public ReadOnly Property CodigoMotivo_cpom() As WhereParameter 
			Get
				If _CodigoMotivo_cpom_W Is Nothing Then
					_CodigoMotivo_cpom_W = TearOff.CodigoMotivo_cpom
				End If
				Return _CodigoMotivo_cpom_W
			End Get
		End Property

		Public ReadOnly Property Descricao_cpom() As WhereParameter 
			Get
				If _Descricao_cpom_W Is Nothing Then
					_Descricao_cpom_W = TearOff.Descricao_cpom
				End If
				Return _Descricao_cpom_W
			End Get
		End Property

		Private _Banco_cpom_W As WhereParameter = Nothing
		Private _TipoCobranca_cpom_W As WhereParameter = Nothing
		Private _CodigoOcorrencia_cpom_W As WhereParameter = Nothing
		Private _Tipo_cpom_W As WhereParameter = Nothing
		Private _CodigoMotivo_cpom_W As WhereParameter = Nothing
		Private _Descricao_cpom_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the local caches and the query's where parameters together. Clearing only one of
		''' them would leave cached objects that the query no longer holds, or query conditions that
		''' no cached object can reach.
		''' </summary>
		Public Sub WhereClauseReset()

			_Banco_cpom_W = Nothing
			_TipoCobranca_cpom_W = Nothing
			_CodigoOcorrencia_cpom_W = Nothing
			_Tipo_cpom_W = Nothing
			_CodigoMotivo_cpom_W = Nothing
			_Descricao_cpom_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created on first use and passed this clause, so tear-off properties can reach the
		''' entity's Query through _clause._entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

#End Region	

#Region "Aggregate Clause"
	<ComVisible(false)> _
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


		''' <summary>
		''' Caches the tear-off result, so reading Aggregate.Banco_cpom repeatedly keeps one
		''' aggregate parameter in the query.
		''' </summary>
		Public ReadOnly Property Banco_cpom() As AggregateParameter 
			Get
				If _Banco_cpom_W Is Nothing Then
					_Banco_cpom_W = TearOff.Banco_cpom
				End If
				Return _Banco_cpom_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cpom() As AggregateParameter 
			Get
				If _TipoCobranca_cpom_W Is Nothing Then
					_TipoCobranca_cpom_W = TearOff.TipoCobranca_cpom
				End If
				Return _TipoCobranca_cpom_W
			End Get
		End Property

		Public ReadOnly Property CodigoOcorrencia_cpom() As AggregateParameter 
			Get
				If _CodigoOcorrencia_cpom_W Is Nothing Then
					_CodigoOcorrencia_cpom_W = TearOff.CodigoOcorrencia_cpom
				End If
				Return _CodigoOcorrencia_cpom_W
			End Get
		End Property

		Public ReadOnly Property Tipo_cpom() As AggregateParameter 
			Get
				If _Tipo_cpom_W Is Nothing Then
					_Tipo_cpom_W = TearOff.Tipo_cpom
				End If
				Return _Tipo_cpom_W
			End Get
		End Property

		Public ReadOnly Property CodigoMotivo_cpom() As AggregateParameter 
			Get
				If _CodigoMotivo_cpom_W Is Nothing Then
					_CodigoMotivo_cpom_W = TearOff.CodigoMotivo_cpom
				End If
				Return _CodigoMotivo_cpom_W
			End Get
		End Property

		Public ReadOnly Property Descricao_cpom() As AggregateParameter 
			Get
				If _Descricao_cpom_W Is Nothing Then
					_Descricao_cpom_W = TearOff.Descricao_cpom
				End If
				Return _Descricao_cpom_W
			End Get
		End Property

		Private _Banco_cpom_W As AggregateParameter = Nothing
		Private _TipoCobranca_cpom_W As AggregateParameter = Nothing
		Private _CodigoOcorrencia_cpom_W As AggregateParameter = Nothing
		Private _Tipo_cpom_W As AggregateParameter = Nothing
		Private _CodigoMotivo_cpom_W As AggregateParameter = Nothing
		Private _Descricao_cpom_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls every cached aggregate parameter and then flushes the query's aggregate list, so
		''' the next property read registers a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Banco_cpom_W = Nothing
		_TipoCobranca_cpom_W = Nothing
		_CodigoOcorrencia_cpom_W = Nothing
		_Tipo_cpom_W = Nothing
		_CodigoMotivo_cpom_W = Nothing
		_Descricao_cpom_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity

		<ComVisible(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Banco_cpom() As AggregateParameter
				Get
					' Aggregate parameters are added without a table name, unlike where
					' parameters, which are registered under QuerySource.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cpom, Parameters.Banco_cpom)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cpom() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_cpom, Parameters.TipoCobranca_cpom)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodigoOcorrencia_cpom() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodigoOcorrencia_cpom, Parameters.CodigoOcorrencia_cpom)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_cpom() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cpom, Parameters.Tipo_cpom)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodigoMotivo_cpom() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodigoMotivo_cpom, Parameters.CodigoMotivo_cpom)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descricao_cpom() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cpom, Parameters.Descricao_cpom)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class

#End Region	

	<ComVisible(false)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built on first use from the wrapped JoinParameter, so the conditions it creates are
		''' stored on that parameter and not on this wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Adds a column from the joined table to the result set of the wrapped join parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Clears the join parameter's condition dictionary together with the per-column caches.
		''' Without clearing the caches, the properties would go on returning conditions that the
		''' dictionary no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()		
			Me._Banco_cpom_J = Nothing
			Me._TipoCobranca_cpom_J = Nothing
			Me._CodigoOcorrencia_cpom_J = Nothing
			Me._Tipo_cpom_J = Nothing
			Me._CodigoMotivo_cpom_J = Nothing
			Me._Descricao_cpom_J = Nothing
		End Sub		
		''' <summary>
		''' Uses the target column as the dictionary key, so asking again for the same column
		''' returns the existing condition and ignores the new Operand argument.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ToColumn As String
				' With no source clause, the key is just the bare column name. For example,
				' "@Banco_cpom" becomes Banco_cpom.
				If  FromJoinClause Is Nothing Then
					ToColumn = ColumnParameter.Name.Replace("@", "")
				Else
					' With a source clause whose alias is B, the parameter "@Banco_cpom" gives the
					' key "[B].[Banco_cpom]". The same column can therefore be joined from
					' different aliases under separate keys.
					ToColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

				Dim join As JoinCondition 
				' If a condition already exists under this key, it is returned as is, so no
				' duplicate condition is added for the same target column.
				If Me._joinparameter.JoinConditions.ContainsKey(ToColumn) Then
					join = Me._joinparameter.JoinConditions(ToColumn)
				Else
					join = New JoinCondition(ToColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(join)
				End If

				Return join
		End Function
		
		''' <summary>
		''' The value is cached per JoinClause instance. JoinsProxy builds a new JoinClause on every
		''' lookup, so the cache is empty each time, but the tear-off still finds the stored
		''' condition by its key.
		''' </summary>
		Public ReadOnly Property Banco_cpom() As JoinCondition
			Get
				If _Banco_cpom_J Is Nothing Then
					_Banco_cpom_J = TearOff.Banco_cpom
				End If
				Return _Banco_cpom_J
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cpom() As JoinCondition
			Get
				If _TipoCobranca_cpom_J Is Nothing Then
					_TipoCobranca_cpom_J = TearOff.TipoCobranca_cpom
				End If
				Return _TipoCobranca_cpom_J
			End Get
		End Property

		Public ReadOnly Property CodigoOcorrencia_cpom() As JoinCondition
			Get
				If _CodigoOcorrencia_cpom_J Is Nothing Then
					_CodigoOcorrencia_cpom_J = TearOff.CodigoOcorrencia_cpom
				End If
				Return _CodigoOcorrencia_cpom_J
			End Get
		End Property

		Public ReadOnly Property Tipo_cpom() As JoinCondition
			Get
				If _Tipo_cpom_J Is Nothing Then
					_Tipo_cpom_J = TearOff.Tipo_cpom
				End If
				Return _Tipo_cpom_J
			End Get
		End Property

		Public ReadOnly Property CodigoMotivo_cpom() As JoinCondition
			Get
				If _CodigoMotivo_cpom_J Is Nothing Then
					_CodigoMotivo_cpom_J = TearOff.CodigoMotivo_cpom
				End If
				Return _CodigoMotivo_cpom_J
			End Get
		End Property

		Public ReadOnly Property Descricao_cpom() As JoinCondition
			Get
				If _Descricao_cpom_J Is Nothing Then
					_Descricao_cpom_J = TearOff.Descricao_cpom
				End If
				Return _Descricao_cpom_J
			End Get
		End Property
			

		Private _Banco_cpom_J As JoinCondition = Nothing
		Private _TipoCobranca_cpom_J As JoinCondition = Nothing
		Private _CodigoOcorrencia_cpom_J As JoinCondition = Nothing
		Private _Tipo_cpom_J As JoinCondition = Nothing
		Private _CodigoMotivo_cpom_J As JoinCondition = Nothing
		Private _Descricao_cpom_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		<ComVisible(false)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Banco_cpom() As JoinCondition
				Get
					Dim condicao As JoinCondition =  Nothing
					' The key is the bare column name, the same form AddJoinCondition uses when it
					' is called with no source clause. Both routes therefore reach the same stored
					' condition.
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cpom) Then						
						condicao = New JoinCondition(ColumnNames.Banco_cpom, Parameters.Banco_cpom, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, TABLE_NAME)
						Me._clause.AddJoinCondition(condicao)
					Else
						condicao =  Me._clause.JoinConditions(ColumnNames.Banco_cpom)					
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cpom() As JoinCondition
				Get
					Dim condicao As JoinCondition =  Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCobranca_cpom) Then						
						condicao = New JoinCondition(ColumnNames.TipoCobranca_cpom, Parameters.TipoCobranca_cpom, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, TABLE_NAME)
						Me._clause.AddJoinCondition(condicao)
					Else
						condicao =  Me._clause.JoinConditions(ColumnNames.TipoCobranca_cpom)					
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodigoOcorrencia_cpom() As JoinCondition
				Get
					Dim condicao As JoinCondition =  Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoOcorrencia_cpom) Then						
						condicao = New JoinCondition(ColumnNames.CodigoOcorrencia_cpom, Parameters.CodigoOcorrencia_cpom, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, TABLE_NAME)
						Me._clause.AddJoinCondition(condicao)
					Else
						condicao =  Me._clause.JoinConditions(ColumnNames.CodigoOcorrencia_cpom)					
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property Tipo_cpom() As JoinCondition
				Get
					Dim condicao As JoinCondition =  Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cpom) Then						
						condicao = New JoinCondition(ColumnNames.Tipo_cpom, Parameters.Tipo_cpom, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, TABLE_NAME)
						Me._clause.AddJoinCondition(condicao)
					Else
						condicao =  Me._clause.JoinConditions(ColumnNames.Tipo_cpom)					
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodigoMotivo_cpom() As JoinCondition
				Get
					Dim condicao As JoinCondition =  Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoMotivo_cpom) Then						
						condicao = New JoinCondition(ColumnNames.CodigoMotivo_cpom, Parameters.CodigoMotivo_cpom, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, TABLE_NAME)
						Me._clause.AddJoinCondition(condicao)
					Else
						condicao =  Me._clause.JoinConditions(ColumnNames.CodigoMotivo_cpom)					
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property Descricao_cpom() As JoinCondition
				Get
					Dim condicao As JoinCondition =  Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_cpom) Then						
						condicao = New JoinCondition(ColumnNames.Descricao_cpom, Parameters.Descricao_cpom, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, TABLE_NAME)
						Me._clause.AddJoinCondition(condicao)
					Else
						condicao =  Me._clause.JoinConditions(ColumnNames.Descricao_cpom)					
					End If

					Return condicao
				End Get
			End Property
		
			private _clause as Talledex.UAU.DAL.JoinParameter
		End Class		

	End Class

	<ComVisible(false)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub
		
		''' <summary>
		''' Returns Nothing for an unknown alias rather than throwing, so callers have to check the
		''' result before using it.
		''' </summary>
		Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is created on every lookup. All state lives in the underlying
					' JoinParameter, so two lookups of the same alias work on the same conditions.
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing					
				End If
			End get
		End Property
		
	End Class

End Class
