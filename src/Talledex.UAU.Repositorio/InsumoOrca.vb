' Maps the InsumoOrca table onto a recordset-backed entity built on SqlClientEntity. Callers load
' rows, either all of them or one row by its five-column key, and read or write six columns
' through typed properties and through string "s_" variants that treat an empty string as a null
' column. The overrides for insert, update and delete build UAUADODB commands from one shared set
' of parameter definitions, and the public Insert, Alter, AddNew and Delete methods run validation
' before passing the work to the base class. The nested Where, Aggregate and Joins helpers are
' created lazily per instance and register their conditions with the base Query as their
' properties are read.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so every instance comes from a derived class. The constructor fixes QuerySource,
''' and all SQL below is built from it.
''' </summary>
Public MustInherit Class _InsumoOrca
	Inherits SqlClientEntity

	''' <summary>
	''' One holder of the six Field slots per entity. Every typed property passes its slot, together
	''' with the column name, to GetField.
	''' </summary>
	Private fields As _InsumoOrca.MyFields = New _InsumoOrca.MyFields()

	Public Sub New() 
		' QuerySource is the table name spliced into the SELECT, INSERT and DELETE texts below,
		' and it is also the table passed when where-parameters are registered.
		Me.QuerySource = "InsumoOrca"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
       	
		' No parameters are bound: the dictionary is Nothing rather than empty, and the text is a
		' plain SELECT over the whole table.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CodIns_InsO As String,ByVal CodOrc_InsO As Integer,ByVal CodUn_InsO As String,ByVal Empresa_InsO As Int16,ByVal Obra_InsO As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim cmdWhere As String = ""
		' The five key values go in as Empresa, Obra, CodOrc, CodIns, CodUn. That is the order
		' GetDeleteCommand also uses, not the order of this method's arguments or of
		' GetPrimaryKeyFields.
		parameters.Add(_InsumoOrca.Parameters.Empresa_InsO, Empresa_InsO)
		parameters.Add(_InsumoOrca.Parameters.Obra_InsO, Obra_InsO)
		parameters.Add(_InsumoOrca.Parameters.CodOrc_InsO, CodOrc_InsO)
		parameters.Add(_InsumoOrca.Parameters.CodIns_InsO, CodIns_InsO)
		parameters.Add(_InsumoOrca.Parameters.CodUn_InsO, CodUn_InsO)

		' The parameter declaration text comes first and the SELECT is appended after it, so the
		' command text opens with the declarations built from the dictionary.
		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters) 
		' cmdWhere is still empty when this line runs, so strSQL ends in "WHERE ". The key
		' condition is fetched on the next line and appended in the Return.
		strSQL = strSQL + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & cmdWhere
		cmdWhere = MyBase.GetWherePrimaryKey()

		' The final text is the declarations, then SELECT * FROM [InsumoOrca] WHERE, then the
		' condition the base builds from GetPrimaryKeyFields. The result is whatever LoadFromSql
		' reports.
		Return MyBase.LoadFromSql(strSQL & cmdWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
	
	Public Overloads Function ColumnNamesCOM() As _InsumoOrca.InsumoOrcaColumnNames
		' A Static local in an instance method lives per entity instance. The column-name object
		' is created on the first call and the same object is returned afterwards.
		Static instance As _InsumoOrca.InsumoOrcaColumnNames
		If instance Is Nothing Then
			instance = New _InsumoOrca.InsumoOrcaColumnNames()
		End If
		
		Return instance
	End Function	
	
	
	''' <summary>
	''' Every typed property follows the same pattern: GetField resolves the column from the cached
	''' slot and its name, and a type-specific base helper reads or writes it. Int16 here pairs with
	''' the SmallInt parameter.
	''' </summary>
	Public Overridable Property Empresa_InsO As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_InsO, ColumnNames.Empresa_InsO))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_InsO, ColumnNames.Empresa_InsO), value)
		End Set
	End Property

	Public Overridable Property Obra_InsO As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_InsO, ColumnNames.Obra_InsO))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_InsO, ColumnNames.Obra_InsO), value)
		End Set
	End Property

	''' <summary>
	''' Int32 pairs with the Int parameter declared for this column in Parameters.
	''' </summary>
	Public Overridable Property CodOrc_InsO As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodOrc_InsO, ColumnNames.CodOrc_InsO))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodOrc_InsO, ColumnNames.CodOrc_InsO), value)
		End Set
	End Property

	Public Overridable Property CodIns_InsO As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_InsO, ColumnNames.CodIns_InsO))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodIns_InsO, ColumnNames.CodIns_InsO), value)
		End Set
	End Property

	Public Overridable Property CodUn_InsO As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodUn_InsO, ColumnNames.CodUn_InsO))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodUn_InsO, ColumnNames.CodUn_InsO), value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter declared for this column in Parameters.
	''' </summary>
	Public Overridable Property TipoControle_InsO As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoControle_InsO, ColumnNames.TipoControle_InsO))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoControle_InsO, ColumnNames.TipoControle_InsO), value)
		End Set
	End Property


	''' <summary>
	''' The string views read a null column as String.Empty and turn an assigned empty string into
	''' SetColumnNull. For example, "" nulls Empresa_InsO, while "12" is converted by
	''' SetShortAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_InsO As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_InsO) Then
			Return String.Empty
			Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_InsO, ColumnNames.Empresa_InsO))
			End If
		End Get
		Set
			If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Empresa_InsO)
			Else
			' Assigning through the typed property sends the converted value down the same
			' GetField/SetShort path as a direct typed write.
			Empresa_InsO = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, an empty stored value and a null column both come back as String.Empty,
	''' and writing "" always stores null rather than an empty string.
	''' </summary>
	Public Overridable Property s_Obra_InsO As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_InsO) Then
			Return String.Empty
			Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_InsO, ColumnNames.Obra_InsO))
			End If
		End Get
		Set
			If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Obra_InsO)
			Else
			Obra_InsO = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodOrc_InsO As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodOrc_InsO) Then
			Return String.Empty
			Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodOrc_InsO, ColumnNames.CodOrc_InsO))
			End If
		End Get
		Set
			If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodOrc_InsO)
			Else
			CodOrc_InsO = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIns_InsO As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodIns_InsO) Then
			Return String.Empty
			Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_InsO, ColumnNames.CodIns_InsO))
			End If
		End Get
		Set
			If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodIns_InsO)
			Else
			CodIns_InsO = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodUn_InsO As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodUn_InsO) Then
			Return String.Empty
			Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUn_InsO, ColumnNames.CodUn_InsO))
			End If
		End Get
		Set
			If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodUn_InsO)
			Else
			CodUn_InsO = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoControle_InsO As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoControle_InsO) Then
			Return String.Empty
			Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoControle_InsO, ColumnNames.TipoControle_InsO))
			End If
		End Get
		Set
			If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.TipoControle_InsO)
			Else
			TipoControle_InsO = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on first access and kept for the life of the entity, so every caller shares one
	''' WhereClause bound to this instance.
	''' </summary>
	Private _whereClause As _InsumoOrca.WhereClause = Nothing
	Public ReadOnly Property Where As _InsumoOrca.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _InsumoOrca.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, bound to this instance.
	''' </summary>
	Private _aggregateClause As _InsumoOrca.AggregateClause = Nothing
	Public ReadOnly Property Aggregate As _InsumoOrca.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _InsumoOrca.AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	'''<summary>
	'''    Creates a command to insert a row into the InsumoOrca table.
	'''</summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		Dim columnlist As StringBuilder = New StringBuilder()
		Dim paramlist As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends six parameters in a fixed order. The column list and the
		' placeholders below are derived from that order, so each "?" lines up with its column.
		Me.CreateParameters(cmd)

		For Each p as UAUADODB.Parameter In cmd.Parameters
			' The column name is the parameter name without "@", so "@Obra_InsO" becomes
			' [Obra_InsO]. This holds only while parameter names match the ColumnNames constants.
			columnlist.Append("[" & p.Name.Replace("@", "") & "]"c)
			columnlist.Append(","c)
			paramlist.Append("?"c)
			paramlist.Append(","c)
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With six parameters the
		' text is INSERT INTO [InsumoOrca] ([Empresa_InsO],...,[TipoControle_InsO]) VALUES
		' (?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource , columnlist.ToString(0, columnlist.Length - 1), paramlist.ToString(0, paramlist.Length - 1))

		Return cmd

	End Function
	'''<summary>
	'''    Creates a command to update a row into the InsumoOrca table.
	'''</summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The update text is produced by the base from the same six parameters that
		' CreateParameters appended.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	'''<summary>
	'''    Creates a command to delete a row from the InsumoOrca table.
	'''</summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim whereBuilder As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the five key parameters are appended; TipoControle_InsO is not part of the delete.
		' The order matches the dictionary in LoadByPrimaryKey.
		cmd.Parameters.Append(_InsumoOrca.Parameters.Empresa_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.Obra_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.CodOrc_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.CodIns_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.CodUn_InsO)
		
		' As in LoadByPrimaryKey, the declarations for these parameters come first and the DELETE
		' with the base key condition is appended after them.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	
	End Function	
	
	''' <summary>
	''' Shared by the insert and update builders. The order of these six appends fixes the column
	''' order in the INSERT text.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
	
		cmd.Parameters.Append(_InsumoOrca.Parameters.Empresa_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.Obra_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.CodOrc_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.CodIns_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.CodUn_InsO)
		cmd.Parameters.Append(_InsumoOrca.Parameters.TipoControle_InsO)

	End Sub	
	
	''' <summary>
	''' Each entry must equal a ColumnNames constant. The base builds its key condition from these
	''' names in this order, which differs from the order of the parameter appends.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){ColumnNames.CodIns_InsO, ColumnNames.CodOrc_InsO, ColumnNames.CodUn_InsO, ColumnNames.Empresa_InsO, ColumnNames.Obra_InsO}
	End Function	

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward.
	''' Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps RowCount - 1 times,
	''' which reaches the last row. With RowCount 3, Index 2 takes two steps to the third row,
	''' and Index 5 takes two steps.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0, any Index of 0 or more takes this branch and the loop runs zero
			' times, so only Rewind happens.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
	

	''' <summary>
	''' Created and registered with Query.SetJoins once, on first access. Later reads return the
	''' same proxy, so every join added through it belongs to the registered list.
	''' </summary>
	Private _joins As _InsumoOrca.JoinsProxy = Nothing
	
	Public ReadOnly Property Joins As _InsumoOrca.JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New _InsumoOrca.JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get	
	End Property

	''' <summary>
	''' Delegates to the not-null check. The bare Throw rethrows the original exception with its
	''' stack trace intact.
	''' </summary>
	Private Sub ValidaDados (ByVal objInsumoOrcaInfo as InsumoOrcaInfo)

		Try
		
			ValidaDadosNotNull (objInsumoOrcaInfo)
		
		Catch ex as Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodIns_InsO As String,ByVal CodOrc_InsO As Integer,ByVal CodUn_InsO As String,ByVal Empresa_InsO As Int16,ByVal Obra_InsO As String)


	End Sub
	
	''' <summary>
	''' Checks only the three string key fields for Nothing. An empty string passes, because the
	''' test is Is Nothing and not emptiness.
	''' </summary>
	Private Sub ValidaDadosNotNull (ByVal objInsumoOrcaInfo as InsumoOrcaInfo)

		Dim _camposCriticados as String = ""
		Try
		
			If objInsumoOrcaInfo.Obra_InsO Is nothing Then
				' Names pile up with a trailing comma. If Obra and CodUn are both Nothing, the
				' list is "Obra_InsO,CodUn_InsO,".
				_camposCriticados = _camposCriticados & ColumnNames.Obra_InsO & ","
			End If
			If objInsumoOrcaInfo.CodIns_InsO Is nothing Then
				_camposCriticados = _camposCriticados & ColumnNames.CodIns_InsO & ","
			End If
			If objInsumoOrcaInfo.CodUn_InsO Is nothing Then
				_camposCriticados = _camposCriticados & ColumnNames.CodUn_InsO & ","
			End If
		
			If _camposCriticados <> "" Then
				' Raised only when at least one name was collected, with an empty first argument
				' and the comma list as the second.
				Throw new ExceptionValoresInvalidos("", _camposCriticados)
			End If
		

        Catch ex As Exception
            Throw
		End Try

	End Sub

	'*****************************  MÉTODOS PÚBLICOS  **********************************

	''' <summary>
	''' Atribui valores aos campos do DataSet a partir de um objeto InsumoOrcaInfo
	''' </summary>
	''' <param name="objInsumoOrcaInfo">InsumoOrcaInfo</param>
	Public Overloads Sub AddNew(ByVal objInsumoOrcaInfo as InsumoOrcaInfo)
		Try
			ValidaDados(objInsumoOrcaInfo)
			
			' With rows loaded, the key is looked up first. If it is found, the six assignments
			' below overwrite that row; if EOF is reached, a new row is added. With no rows, a new
			' row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objInsumoOrcaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If	

			
			' All six values are written to whatever row is current after the branch above, either
			' the found row or the new one.
			Me.Empresa_InsO = objInsumoOrcaInfo.Empresa_InsO
			Me.Obra_InsO = objInsumoOrcaInfo.Obra_InsO
			Me.CodOrc_InsO = objInsumoOrcaInfo.CodOrc_InsO
			Me.CodIns_InsO = objInsumoOrcaInfo.CodIns_InsO
			Me.CodUn_InsO = objInsumoOrcaInfo.CodUn_InsO
			Me.TipoControle_InsO = objInsumoOrcaInfo.TipoControle_InsO
		Catch ex as Exception
			Throw	
		End Try
	End Sub
	
	''' <summary>
	''' Insere objeto InsumoOrcaInfo
	''' </summary>
	''' <param name="objInsumoOrcaInfo">InsumoOrcaInfo</param>
	Public Sub Insert(ByVal objInsumoOrcaInfo as InsumoOrcaInfo)
		Try
			ValidaDados(objInsumoOrcaInfo)
			' Validation must pass before the base Insert is called with the object.
			MyBase.Insert(objInsumoOrcaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Altera objeto InsumoOrcaInfo
	''' </summary>
	''' <param name="objInsumoOrcaInfo">InsumoOrcaInfo</param>
	Public Sub Alter(ByVal objInsumoOrcaInfo as InsumoOrcaInfo)
		Try
			ValidaDados(objInsumoOrcaInfo)
			' Validation must pass before the base Alter is called with the object.
			MyBase.Alter(objInsumoOrcaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub	
	
	''' <summary>
	''' Deleta registro no banco de dados
	''' </summary>
	''' <param name="CodIns_InsO">CodIns_InsO</param>
	''' <param name="CodOrc_InsO">CodOrc_InsO</param>
	''' <param name="CodUn_InsO">CodUn_InsO</param>
	''' <param name="Empresa_InsO">Empresa_InsO</param>
	''' <param name="Obra_InsO">Obra_InsO</param>
	Public Sub Delete(ByVal CodIns_InsO As String,ByVal CodOrc_InsO As Integer,ByVal CodUn_InsO As String,ByVal Empresa_InsO As Int16,ByVal Obra_InsO As String)
		Try
			ValidaDELETE(CodIns_InsO, CodOrc_InsO, CodUn_InsO, Empresa_InsO, Obra_InsO)
			
			' Only the key fields are filled. TipoControle_InsO keeps the default of a new
			' InsumoOrcaInfo, and the object overload of Delete never reads it.
			Dim objInsumoOrcaInfo as New InsumoOrcaInfo()
			objInsumoOrcaInfo.Empresa_InsO = Empresa_InsO
			objInsumoOrcaInfo.Obra_InsO = Obra_InsO
			objInsumoOrcaInfo.CodOrc_InsO = CodOrc_InsO
			objInsumoOrcaInfo.CodIns_InsO = CodIns_InsO
			objInsumoOrcaInfo.CodUn_InsO = CodUn_InsO
			Me.Delete(objInsumoOrcaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deleta objeto InsumoOrcaInfo
	''' </summary>
	''' <param name="objInsumoOrcaInfo">InsumoOrcaInfo</param>
	Public Sub Delete(ByVal objInsumoOrcaInfo as InsumoOrcaInfo)

		Dim objBusiness As InsumoOrca = New InsumoOrca()

		Try
			
			ValidaDELETE(objInsumoOrcaInfo.CodIns_InsO, objInsumoOrcaInfo.CodOrc_InsO, objInsumoOrcaInfo.CodUn_InsO, objInsumoOrcaInfo.Empresa_InsO, objInsumoOrcaInfo.Obra_InsO)
			' The base Delete runs first. The block below then also removes the matching row from
			' the rows already loaded in this entity, if there are any.
			MyBase.Delete(objInsumoOrcaInfo)
			
			If Me.RowCount <> 0 Then
				' Saves the position and filter before FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro at the end of the block must stay paired with this call.
				Me.ArmazenarPosicaoEFiltro()

				' A fresh object carrying only the five key values is used for the lookup.
				Dim objAux as New InsumoOrcaInfo()
				objAux.Empresa_InsO = objInsumoOrcaInfo.Empresa_InsO
				objAux.Obra_InsO = objInsumoOrcaInfo.Obra_InsO
				objAux.CodOrc_InsO = objInsumoOrcaInfo.CodOrc_InsO
				objAux.CodIns_InsO = objInsumoOrcaInfo.CodIns_InsO
				objAux.CodUn_InsO = objInsumoOrcaInfo.CodUn_InsO
				Me.FindByPrimaryKey(objAux)
				If Not Me.DefaultView.EOF Then
					' Removes only the current row, which is the one FindByPrimaryKey landed on,
					' and then accepts that change for the current row alone.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	'''  Preenche um objeto InsumoOrcaInfo com os valores dos campos do DataSet
	''' </summary>
	''' <returns>Objeto InsumoOrcaInfo</returns>
	Public Function GetInfoData() as InsumoOrcaInfo

		Dim info as New InsumoOrcaInfo()

		' EOF or BOF is true when the view has no current row, as when it has no rows. In
		' that case the returned object holds only the defaults of a new InsumoOrcaInfo.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
		Else
			' Copies the six values of the current row through the typed properties into the new
			' info object.
			info.Empresa_InsO = Me.Empresa_InsO
			info.Obra_InsO = Me.Obra_InsO
			info.CodOrc_InsO = Me.CodOrc_InsO
			info.CodIns_InsO = Me.CodIns_InsO
			info.CodUn_InsO = Me.CodUn_InsO
			info.TipoControle_InsO = Me.TipoControle_InsO
		End If

		Return info

	End Function 

	''' <summary>
	''' Every property calls CriaADODBAParameter on each access rather than caching, so each command
	''' that appends them gets the result of a separate call. The sizes are the VarChar lengths 5,
	''' 10 and 5, and 0 for the numeric types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_InsO As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_InsO", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_InsO As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_InsO", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodOrc_InsO As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodOrc_InsO", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_InsO As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIns_InsO", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CodUn_InsO As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodUn_InsO", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property TipoControle_InsO As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoControle_InsO", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Exposes the ColumnNames constants as instance properties on a ComClass. ColumnNamesCOM hands
	''' out an instance of it.
	''' </summary>
	<ComClass()> _
	Public Class InsumoOrcaColumnNames

		Public ReadOnly Property Empresa_InsO As String
			Get
				Return ColumnNames.Empresa_InsO
			End Get
		End Property

		Public ReadOnly Property Obra_InsO As String
			Get
				Return ColumnNames.Obra_InsO
			End Get
		End Property

		Public ReadOnly Property CodOrc_InsO As String
			Get
				Return ColumnNames.CodOrc_InsO
			End Get
		End Property

		Public ReadOnly Property CodIns_InsO As String
			Get
				Return ColumnNames.CodIns_InsO
			End Get
		End Property

		Public ReadOnly Property CodUn_InsO As String
			Get
				Return ColumnNames.CodUn_InsO
			End Get
		End Property

		Public ReadOnly Property TipoControle_InsO As String
			Get
				Return ColumnNames.TipoControle_InsO
			End Get
		End Property

	End Class
	
	''' <summary>
	''' These constants are the keys for GetField, for null checks, for the primary key list and for
	''' where, aggregate and join conditions. They must stay equal to the parameter names without
	''' "@", which the INSERT column list is built from.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class ColumnNames
	
		Public Const Empresa_InsO As String = "Empresa_InsO"
		Public Const Obra_InsO As String = "Obra_InsO"
		Public Const CodOrc_InsO As String = "CodOrc_InsO"
		Public Const CodIns_InsO As String = "CodIns_InsO"
		Public Const CodUn_InsO As String = "CodUn_InsO"
		Public Const TipoControle_InsO As String = "TipoControle_InsO"

	End Class
	
	''' <summary>
	''' A plain holder with no logic. Each slot starts as Nothing and is read or assigned only
	''' through the GetField calls in the typed properties.
	''' </summary>
	Private Class MyFields
	
		Private _Empresa_InsO as UAUADODB.Field
		Private _Obra_InsO as UAUADODB.Field
		Private _CodOrc_InsO as UAUADODB.Field
		Private _CodIns_InsO as UAUADODB.Field
		Private _CodUn_InsO as UAUADODB.Field
		Private _TipoControle_InsO as UAUADODB.Field

		Public Property Empresa_InsO() As UAUADODB.Field
			Get
				Return _Empresa_InsO
			End Get
			Set
				_Empresa_InsO = value
			End Set
		End Property
		Public Property Obra_InsO() As UAUADODB.Field
			Get
				Return _Obra_InsO
			End Get
			Set
				_Obra_InsO = value
			End Set
		End Property
		Public Property CodOrc_InsO() As UAUADODB.Field
			Get
				Return _CodOrc_InsO
			End Get
			Set
				_CodOrc_InsO = value
			End Set
		End Property
		Public Property CodIns_InsO() As UAUADODB.Field
			Get
				Return _CodIns_InsO
			End Get
			Set
				_CodIns_InsO = value
			End Set
		End Property
		Public Property CodUn_InsO() As UAUADODB.Field
			Get
				Return _CodUn_InsO
			End Get
			Set
				_CodUn_InsO = value
			End Set
		End Property
		Public Property TipoControle_InsO() As UAUADODB.Field
			Get
				Return _TipoControle_InsO
			End Get
			Set
				_TipoControle_InsO = value
			End Set
		End Property


	End Class
	''' <summary>
	''' The per-column properties cache the WhereParameter taken from TearOff. Reading
	''' Where.Obra_InsO twice registers one condition, while reading TearOff.Obra_InsO twice
	''' registers two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _Empresa_InsO_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_InsO() As WhereParameter
			Get
				If _Empresa_InsO_W Is Nothing Then
				_Empresa_InsO_W = TearOff.Empresa_InsO
				End If
				Return _Empresa_InsO_W
			End Get
		End Property

		Private _Obra_InsO_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_InsO() As WhereParameter
			Get
				If _Obra_InsO_W Is Nothing Then
				_Obra_InsO_W = TearOff.Obra_InsO
				End If
				Return _Obra_InsO_W
			End Get
		End Property

		Private _CodOrc_InsO_W As WhereParameter = Nothing
		Public ReadOnly Property CodOrc_InsO() As WhereParameter
			Get
				If _CodOrc_InsO_W Is Nothing Then
				_CodOrc_InsO_W = TearOff.CodOrc_InsO
				End If
				Return _CodOrc_InsO_W
			End Get
		End Property

		Private _CodIns_InsO_W As WhereParameter = Nothing
		Public ReadOnly Property CodIns_InsO() As WhereParameter
			Get
				If _CodIns_InsO_W Is Nothing Then
				_CodIns_InsO_W = TearOff.CodIns_InsO
				End If
				Return _CodIns_InsO_W
			End Get
		End Property

		Private _CodUn_InsO_W As WhereParameter = Nothing
		Public ReadOnly Property CodUn_InsO() As WhereParameter
			Get
				If _CodUn_InsO_W Is Nothing Then
				_CodUn_InsO_W = TearOff.CodUn_InsO
				End If
				Return _CodUn_InsO_W
			End Get
		End Property

		Private _TipoControle_InsO_W As WhereParameter = Nothing
		Public ReadOnly Property TipoControle_InsO() As WhereParameter
			Get
				If _TipoControle_InsO_W Is Nothing Then
				_TipoControle_InsO_W = TearOff.TipoControle_InsO
				End If
				Return _TipoControle_InsO_W
			End Get
		End Property


		''' <summary>
		''' The caches must be cleared along with the flush. Otherwise a later read would return a
		''' parameter that is no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_InsO_W = Nothing
		_Obra_InsO_W = Nothing
		_CodOrc_InsO_W = Nothing
		_CodIns_InsO_W = Nothing
		_CodUn_InsO_W = Nothing
		_TipoControle_InsO_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	''' <summary>
	''' Nested inside WhereClause so that it can reach the private _entity through _clause. Every
	''' getter builds a new Equal condition and adds it to the query under QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

	
		Public ReadOnly Property Empresa_InsO() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_InsO, Parameters.Empresa_InsO, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_InsO() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_InsO, Parameters.Obra_InsO, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodOrc_InsO() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOrc_InsO, Parameters.CodOrc_InsO, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_InsO() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_InsO, Parameters.CodIns_InsO, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodUn_InsO() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_InsO, Parameters.CodUn_InsO, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoControle_InsO() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_InsO, Parameters.TipoControle_InsO, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Private _clause as WhereClause
	End Class
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates. Cached per-column parameters mean repeated reads
	''' register each column once, until AggregateClauseReset clears the caches.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _Empresa_InsO_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_InsO() As AggregateParameter
			Get
				If _Empresa_InsO_W Is Nothing Then
				_Empresa_InsO_W = TearOff.Empresa_InsO
				End If
				Return _Empresa_InsO_W
			End Get
		End Property

		Private _Obra_InsO_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_InsO() As AggregateParameter
			Get
				If _Obra_InsO_W Is Nothing Then
				_Obra_InsO_W = TearOff.Obra_InsO
				End If
				Return _Obra_InsO_W
			End Get
		End Property

		Private _CodOrc_InsO_W As AggregateParameter = Nothing
		Public ReadOnly Property CodOrc_InsO() As AggregateParameter
			Get
				If _CodOrc_InsO_W Is Nothing Then
				_CodOrc_InsO_W = TearOff.CodOrc_InsO
				End If
				Return _CodOrc_InsO_W
			End Get
		End Property

		Private _CodIns_InsO_W As AggregateParameter = Nothing
		Public ReadOnly Property CodIns_InsO() As AggregateParameter
			Get
				If _CodIns_InsO_W Is Nothing Then
				_CodIns_InsO_W = TearOff.CodIns_InsO
				End If
				Return _CodIns_InsO_W
			End Get
		End Property

		Private _CodUn_InsO_W As AggregateParameter = Nothing
		Public ReadOnly Property CodUn_InsO() As AggregateParameter
			Get
				If _CodUn_InsO_W Is Nothing Then
				_CodUn_InsO_W = TearOff.CodUn_InsO
				End If
				Return _CodUn_InsO_W
			End Get
		End Property

		Private _TipoControle_InsO_W As AggregateParameter = Nothing
		Public ReadOnly Property TipoControle_InsO() As AggregateParameter
			Get
				If _TipoControle_InsO_W Is Nothing Then
				_TipoControle_InsO_W = TearOff.TipoControle_InsO
				End If
				Return _TipoControle_InsO_W
			End Get
		End Property


		''' <summary>
		''' Clears the six caches together with the flush, so that later reads register fresh
		''' aggregate parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_InsO_W = Nothing
		_Obra_InsO_W = Nothing
		_CodOrc_InsO_W = Nothing
		_CodIns_InsO_W = Nothing
		_CodUn_InsO_W = Nothing
		_TipoControle_InsO_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	''' <summary>
	''' Each getter creates a new AggregateParameter and adds it to the query. Unlike the where
	''' tear-off, no table name is passed.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	
		Public ReadOnly Property Empresa_InsO() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_InsO, Parameters.Empresa_InsO)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_InsO() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_InsO, Parameters.Obra_InsO)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodOrc_InsO() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOrc_InsO, Parameters.CodOrc_InsO)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_InsO() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_InsO, Parameters.CodIns_InsO)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodUn_InsO() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_InsO, Parameters.CodUn_InsO)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoControle_InsO() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_InsO, Parameters.TipoControle_InsO)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Private _clause as AggregateClause
	End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. The column properties below cache their
	''' JoinCondition in fields of this wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter
		
		Private _tearOff As TearOffJoinParameter = Nothing
			Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the condition dictionary and the cached fields together, so no cached condition
		''' outlives the dictionary entry it came from.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_InsO_J = Nothing
			_Obra_InsO_J = Nothing
			_CodOrc_InsO_J = Nothing
			_CodIns_InsO_J = Nothing
			_CodUn_InsO_J = Nothing
			_TipoControle_InsO_J = Nothing
		End Sub
		
		''' <summary>
		''' The dictionary is keyed by the derived column name. A second call for the same name
		''' returns the existing condition, and the Operand passed to that later call is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim Join As JoinCondition
		Dim ColumnName As String
		
		If FromJoinClause Is nothing Then
			ColumnName = ColumnParameter.Name.Replace("@","")
		Else
			' With alias "A" and parameter "@Obra_InsO", the key is "[A].[Obra_InsO]". Without a
			' FromJoinClause, the key is just "Obra_InsO".
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
		End If
		
		If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			Join = _joinparameter.JoinConditions.Item(ColumnName)
		Else
			Join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(Join)
		End If
		Return Join
	End Function

	''' <summary>
	''' The condition is taken from TearOff on first read and kept for the life of this JoinClause
	''' wrapper.
	''' </summary>
	Private _Empresa_InsO_J As JoinCondition = Nothing
	Public ReadOnly Property Empresa_InsO As JoinCondition
		Get
			If _Empresa_InsO_J Is Nothing Then
				_Empresa_InsO_J = TearOff.Empresa_InsO
			End If
			
			Return _Empresa_InsO_J
		End Get
	End Property

	Private _Obra_InsO_J As JoinCondition = Nothing
	Public ReadOnly Property Obra_InsO As JoinCondition
		Get
			If _Obra_InsO_J Is Nothing Then
				_Obra_InsO_J = TearOff.Obra_InsO
			End If
			
			Return _Obra_InsO_J
		End Get
	End Property

	Private _CodOrc_InsO_J As JoinCondition = Nothing
	Public ReadOnly Property CodOrc_InsO As JoinCondition
		Get
			If _CodOrc_InsO_J Is Nothing Then
				_CodOrc_InsO_J = TearOff.CodOrc_InsO
			End If
			
			Return _CodOrc_InsO_J
		End Get
	End Property

	Private _CodIns_InsO_J As JoinCondition = Nothing
	Public ReadOnly Property CodIns_InsO As JoinCondition
		Get
			If _CodIns_InsO_J Is Nothing Then
				_CodIns_InsO_J = TearOff.CodIns_InsO
			End If
			
			Return _CodIns_InsO_J
		End Get
	End Property

	Private _CodUn_InsO_J As JoinCondition = Nothing
	Public ReadOnly Property CodUn_InsO As JoinCondition
		Get
			If _CodUn_InsO_J Is Nothing Then
				_CodUn_InsO_J = TearOff.CodUn_InsO
			End If
			
			Return _CodUn_InsO_J
		End Get
	End Property

	Private _TipoControle_InsO_J As JoinCondition = Nothing
	Public ReadOnly Property TipoControle_InsO As JoinCondition
		Get
			If _TipoControle_InsO_J Is Nothing Then
				_TipoControle_InsO_J = TearOff.TipoControle_InsO
			End If
			
			Return _TipoControle_InsO_J
		End Get
	End Property


	'------TearOff's-----------

	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TearOffJoinParameter
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
	Public ReadOnly Property Empresa_InsO() As JoinCondition
		Get
			Dim Join As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_InsO) Then
				Join = _clause.JoinConditions.Item(ColumnNames.Empresa_InsO)
			Else
			' A new condition uses Equal and passes "InsumoOrca" as the last argument, and it is
			' stored in the JoinParameter so that later lookups find it.
			Join = New JoinCondition(ColumnNames.Empresa_InsO, Parameters.Empresa_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrca")
				_clause.AddJoinCondition(Join)
			End If
			Return Join
		End Get
	End Property
	
	Public ReadOnly Property Obra_InsO() As JoinCondition
		Get
			Dim Join As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_InsO) Then
				Join = _clause.JoinConditions.Item(ColumnNames.Obra_InsO)
			Else
			Join = New JoinCondition(ColumnNames.Obra_InsO, Parameters.Obra_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrca")
				_clause.AddJoinCondition(Join)
			End If
			Return Join
		End Get
	End Property
	
	Public ReadOnly Property CodOrc_InsO() As JoinCondition
		Get
			Dim Join As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.CodOrc_InsO) Then
				Join = _clause.JoinConditions.Item(ColumnNames.CodOrc_InsO)
			Else
			Join = New JoinCondition(ColumnNames.CodOrc_InsO, Parameters.CodOrc_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrca")
				_clause.AddJoinCondition(Join)
			End If
			Return Join
		End Get
	End Property
	
	Public ReadOnly Property CodIns_InsO() As JoinCondition
		Get
			Dim Join As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.CodIns_InsO) Then
				Join = _clause.JoinConditions.Item(ColumnNames.CodIns_InsO)
			Else
			Join = New JoinCondition(ColumnNames.CodIns_InsO, Parameters.CodIns_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrca")
				_clause.AddJoinCondition(Join)
			End If
			Return Join
		End Get
	End Property
	
	Public ReadOnly Property CodUn_InsO() As JoinCondition
		Get
			Dim Join As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.CodUn_InsO) Then
				Join = _clause.JoinConditions.Item(ColumnNames.CodUn_InsO)
			Else
			Join = New JoinCondition(ColumnNames.CodUn_InsO, Parameters.CodUn_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrca")
				_clause.AddJoinCondition(Join)
			End If
			Return Join
		End Get
	End Property
	
	Public ReadOnly Property TipoControle_InsO() As JoinCondition
		Get
			Dim Join As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_InsO) Then
				Join = _clause.JoinConditions.Item(ColumnNames.TipoControle_InsO)
			Else
			Join = New JoinCondition(ColumnNames.TipoControle_InsO, Parameters.TipoControle_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrca")
				_clause.AddJoinCondition(Join)
			End If
			Return Join
		End Get
	End Property
	
	
		Private _clause as JoinParameter
	End Class

End Class
''' <summary>
''' The list of joins registered once with the query by the Joins property of the entity.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class JoinsProxy
       	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Returns a new JoinClause wrapper on every read, so the cached fields in a JoinClause do not
	''' carry over between reads, though the conditions persist in the JoinParameter. An unknown
	''' alias returns Nothing.
	''' </summary>
	Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As _InsumoOrca.JoinClause
		Get
		If MyBase.Contains(JoinedAlias) Then
			Return new JoinClause(MyBase.Item(JoinedAlias))
		Else
			Return nothing
		End If
		End Get
	End Property
End Class
End Class
