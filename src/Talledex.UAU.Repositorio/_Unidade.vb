' Maps the "Unidade" table to an editable recordset entity, and is compiled only when the CUSTOMER
' symbol is not defined. Typed and string-form properties read and write the current row through
' the base class. Insert, update and delete commands are all built from one ordered parameter
' list. The Info-based AddNew, Insert, Alter and Delete methods check required fields before
' calling the base class. Nested Where, Aggregate and Join classes create condition objects and
' register them in the entity's shared Query, where each builder keeps its own cache that must be
' cleared together with that Query.
#If Not CUSTOMER Then
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices
''' <summary>
''' Every SQL statement built in this class uses QuerySource as the table name, and the only key
''' column it uses is Cod_Un.
''' </summary>
Public MustInherit Class _Unidade
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New() 
		' Set before any load or command is built, because LoadAll, LoadByPrimaryKey and all three
		' Get*Command methods insert this value into their SQL text.
		Me.QuerySource = "Unidade"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class with no field values or validation; the overload
	''' that takes a UnidadeInfo is the one that fills and checks fields.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row and column of the table as plain command text; Nothing is passed because the
	''' statement has no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
   
		Dim parametros As ListDictionary = Nothing
   
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function


	Public Overridable Function LoadByPrimaryKey(Cod_Un As String) As Boolean
   
		Dim parametros As New ListDictionary()
		Dim joinSQL As String = ""
		parametros.Add(_Unidade.Parameters.Cod_Un, Cod_Un)
   
		' The declaration text built from the parameter list comes first, so the SELECT that
		' follows can refer to the parameter by name; joinSQL is empty, so "WHERE " is followed
		' directly by the key condition.
		Dim sqlDeclaracao As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlDeclaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + joinSQL
		' The key condition comes from the base class, which uses the column list returned by
		' GetPrimaryKeyFields.
		sqlDeclaracao += MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlDeclaracao, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on the first ColumnNamesCOM call and then reused for the life of the entity.
	''' </summary>
	Private atq As UnidadeColumnNames
   
	''' <summary>
	''' Returns one shared UnidadeColumnNames instance, which gives COM callers the column names
	''' that the ComVisible(False) ColumnNames constants do not expose.
	''' </summary>
	Public Function ColumnNamesCOM() As UnidadeColumnNames
		If Me.atq Is Nothing Then
			Me.atq = New UnidadeColumnNames()
		End If
		Return Me.atq
   
	End Function

	''' <summary>
	''' Typed accessors read and write the current row; each passes its MyFields slot and the
	''' matching column name to GetField, and the base Get/Set helpers then do the value conversion.
	''' </summary>
	Public Overridable Property Cod_Un As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me._fields.Cod_Un, "Cod_Un"))
   
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me._fields.Cod_Un, "Cod_Un"), Value)
		End Set
	End Property

	Public Overridable Property Descricao_Un As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me._fields.Descricao_Un, "Descricao_Un"))
   
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me._fields.Descricao_Un, "Descricao_Un"), Value)
		End Set
	End Property

	''' <summary>
	''' AtInat_Un, Anexos_Un, TipoUnidade_Un and TipoControle_Un are Byte here and TinyInt in
	''' Parameters, so values stay within 0 to 255.
	''' </summary>
	Public Overridable Property AtInat_Un As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me._fields.AtInat_Un, "AtInat_Un"))
   
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me._fields.AtInat_Un, "AtInat_Un"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_Un As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me._fields.Anexos_Un, "Anexos_Un"))
   
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me._fields.Anexos_Un, "Anexos_Un"), Value)
		End Set
	End Property

	Public Overridable Property TipoUnidade_Un As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me._fields.TipoUnidade_Un, "TipoUnidade_Un"))
   
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me._fields.TipoUnidade_Un, "TipoUnidade_Un"), Value)
		End Set
	End Property

	Public Overridable Property TipoControle_Un As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me._fields.TipoControle_Un, "TipoControle_Un"))
   
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me._fields.TipoControle_Un, "TipoControle_Un"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties are string forms of the typed ones: a null column reads as an empty
	''' string, and an empty string writes a null.
	''' </summary>
	Public Overridable Property s_Cod_Un() As String
		Get
   
			If MyBase.IsColumnNull("Cod_Un") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me._fields.Cod_Un, "Cod_Un"))
			End If
   
		End Get
		Set
   
			' An empty string is never converted; it marks the column null. Any other text goes
			' through SetStringAsString and then through the typed Cod_Un setter.
			If String.Empty = value Then
				MyBase.SetColumnNull("Cod_Un")
			Else
				Me.Cod_Un = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_Un() As String
		Get
   
			If MyBase.IsColumnNull("Descricao_Un") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me._fields.Descricao_Un, "Descricao_Un"))
			End If
   
		End Get
		Set
   
			If String.Empty = value Then
				MyBase.SetColumnNull("Descricao_Un")
			Else
				Me.Descricao_Un = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: assigning "" to s_AtInat_Un calls SetColumnNull("AtInat_Un"), while assigning "1"
	''' passes "1" to SetByteAsString and stores the result through AtInat_Un.
	''' </summary>
	Public Overridable Property s_AtInat_Un() As String
		Get
   
			If MyBase.IsColumnNull("AtInat_Un") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me._fields.AtInat_Un, "AtInat_Un"))
			End If
   
		End Get
		Set
   
			If String.Empty = value Then
				MyBase.SetColumnNull("AtInat_Un")
			Else
				Me.AtInat_Un = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_Un() As String
		Get
   
			If MyBase.IsColumnNull("Anexos_Un") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me._fields.Anexos_Un, "Anexos_Un"))
			End If
   
		End Get
		Set
   
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_Un")
			Else
				Me.Anexos_Un = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoUnidade_Un() As String
		Get
   
			If MyBase.IsColumnNull("TipoUnidade_Un") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me._fields.TipoUnidade_Un, "TipoUnidade_Un"))
			End If
   
		End Get
		Set
   
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoUnidade_Un")
			Else
				Me.TipoUnidade_Un = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoControle_Un() As String
		Get
   
			If MyBase.IsColumnNull("TipoControle_Un") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me._fields.TipoControle_Un, "TipoControle_Un"))
			End If
   
		End Get
		Set
   
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoControle_Un")
			Else
				Me.TipoControle_Un = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on first use and kept, so conditions cached inside the WhereClause persist between
	''' reads of Where until WhereClauseReset is called.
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
	''' Created on first use and kept in the same way as _whereClause, with AggregateClauseReset
	''' clearing its cached parameters.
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


	''' <summary>
	''' Builds a positional INSERT whose column list and "?" placeholders both come from
	''' CreateParameters, so the order of values matches the order of columns.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
   
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim strSQL As New Text.StringBuilder
		Dim strValues As New Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		Dim param As UAUADODB.Parameter
		' Each appended parameter adds one bracketed column and one placeholder, each followed by
		' a comma that is trimmed when the text is assembled.
		For Each param In cmd.Parameters
			strSQL.Append("[")
			' The column name is the parameter name with "@" removed, so Parameters names must
			' stay equal to column names apart from that prefix.
			strSQL.Append(param.Name.Replace("@", ""))
			strSQL.Append("],")
			strValues.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the six parameters this gives
		' "[Cod_Un],...,[TipoControle_Un]" and "?,?,?,?,?,?". It needs at least one parameter, or
		' the length would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The UPDATE text comes from GetSQLUpdate, which is given the same full ordered parameter
	''' collection that the insert uses.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
   
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The parameters are appended before the text is built, because GetSQLUpdate reads them
		' from cmd.Parameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' The delete needs only the key, so only the Cod_Un parameter is appended. Its declaration
	''' text is placed before the DELETE, in the same way as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSQL As New Text.StringBuilder

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
   
		' Appended before CriaDeclaracaoParametros is called, because the declaration is built
		' from the parameters already on the command.
		cmd.Parameters.Append(_Unidade.Parameters.Cod_Un)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		End With
   
		Return cmd
	End Function


	''' <summary>
	''' Sets the column and placeholder order for both insert and update, so a new column must be
	''' added here as well as in Parameters and MyFields.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
   
		cmd.Parameters.Append(_Unidade.Parameters.Cod_Un)
		cmd.Parameters.Append(_Unidade.Parameters.Descricao_Un)
		cmd.Parameters.Append(_Unidade.Parameters.AtInat_Un)
		cmd.Parameters.Append(_Unidade.Parameters.Anexos_Un)
		cmd.Parameters.Append(_Unidade.Parameters.TipoUnidade_Un)
		cmd.Parameters.Append(_Unidade.Parameters.TipoControle_Un)
   
	End Sub

	''' <summary>
	''' Cod_Un is the only key column, which matches the single-parameter delete and the key-only
	''' lookups in AddNew and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
   
		Return New String() {ColumnNames.Cod_Un}
	End Function



	''' <summary>
	''' Moves the cursor to a zero-based row number by rewinding and then stepping forward. An
	''' index at or beyond RowCount steps to the last row. Zero or a negative index leaves the
	''' cursor on the first row. Example: Item(2) rewinds and calls MoveNext twice, so it
	''' lands on the third row.
	''' </summary>
	Public Sub Item(Index As Int32)
		' Example: with RowCount 4 and Index 9, the loop runs i = 0 to 2, which is three MoveNext
		' calls, and stops on the fourth row. With RowCount 0 the loop does not run.
		If Index >= Me.RowCount Then
			Rewind()
			For i As Int32 = 0 To Me.RowCount - 2
				MoveNext()
			Next
			Return
		End If
		' Negative indexes are treated as 0 instead of raising an error.
		If Index <= 0 Then
			Rewind()
			Return
		End If

		Rewind()
		For i As Int32 = 0 To Index - 1
			MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created and registered with Query only once, so joins added through the proxy remain part of
	''' the same query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				' Registration must happen when the proxy is created, or joins added to it would
				' not reach the Query used for loading.
				Me.Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

	''' <summary>
	''' Runs the required-field check; Insert, Alter and AddNew all call this first, so an
	''' incomplete UnidadeInfo throws before any row or database change.
	''' </summary>
	Private Sub ValidaDados(objUnidadeInfo As UnidadeInfo)
		Try
			ValidaDadosNotNull(objUnidadeInfo)
		Catch ex As Exception
			' Estoura para cima para repassar a exceção.
			Throw
		End Try
	End Sub


	''' <summary>
	''' Called before every delete; it has no body, so a delete of any key proceeds.
	''' </summary>
	Private Sub ValidaDELETE(Cod_Un As String)
	End Sub

	''' <summary>
	''' Collects the name of each required field that is Nothing into one comma-terminated list and
	''' throws once, so the caller sees every missing field together.
	''' </summary>
	Private Sub ValidaDadosNotNull(objUnidadeInfo As UnidadeInfo)
		Dim strException As String = ""
		Try
			' Only Cod_Un and Descricao_Un are checked; the Byte fields are value types and cannot
			' be Nothing.
			If objUnidadeInfo.Cod_Un Is Nothing Then
				strException += "Cod_Un,"
			End If
			If objUnidadeInfo.Descricao_Un Is Nothing Then
				strException += "Descricao_Un,"
			End If
       
			' Example: with both fields missing, the list "Cod_Un,Descricao_Un," is passed as the
			' second argument of ExceptionValoresInvalidos.
			If strException <> "" Then
				Throw New ExceptionValoresInvalidos("", strException)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works as an upsert on the loaded rows. If a loaded row has the same Cod_Un, it becomes
	''' current and its fields are overwritten; otherwise a new row is added and filled.
	''' </summary>
	Public Overloads Sub AddNew(objUnidadeInfo As UnidadeInfo)
		Try
			ValidaDados(objUnidadeInfo)

			' With no rows loaded there is nothing to search, so a new row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objUnidadeInfo)
				' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
				' needed. Otherwise the found row stays current and is overwritten.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.Cod_Un = objUnidadeInfo.Cod_Un
			Me.Descricao_Un = objUnidadeInfo.Descricao_Un
			Me.AtInat_Un = objUnidadeInfo.AtInat_Un
			' Anexos_Un is the only field whose null state is copied from the Info object; the
			' other Byte fields are always assigned their values.
			If objUnidadeInfo.IsColumnNull(objUnidadeInfo.ColumnNames.Anexos_Un) Then
				MyBase.SetColumnNull(objUnidadeInfo.ColumnNames.Anexos_Un)
			Else
				Me.Anexos_Un = objUnidadeInfo.Anexos_Un
			End If
			Me.TipoUnidade_Un = objUnidadeInfo.TipoUnidade_Un
			Me.TipoControle_Un = objUnidadeInfo.TipoControle_Un

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so a missing Cod_Un or Descricao_Un throws ExceptionValoresInvalidos before
	''' the base Insert runs.
	''' </summary>
	Public Sub Insert(objUnidadeInfo As UnidadeInfo)
		Try
			ValidaDados(objUnidadeInfo)
			MyBase.Insert(objUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Applies the same required-field check as Insert before the base Alter.
	''' </summary>
	Public Sub Alter(objUnidadeInfo As UnidadeInfo)
		Try
			ValidaDados(objUnidadeInfo)
			MyBase.Alter(objUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a UnidadeInfo with only Cod_Un set, which is all the delete path reads.
	''' </summary>
	Public Sub Delete(Cod_Un As String)
		Try
			ValidaDELETE(Cod_Un)
       
			Dim objUnidadeInfo As New UnidadeInfo
			objUnidadeInfo.Cod_Un = Cod_Un
			Me.Delete(objUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first, then removes the row with the same key from the loaded
	''' rows, so the data held in memory matches the table.
	''' </summary>
	Public Sub Delete(objUnidadeInfo As UnidadeInfo)
   
		Dim objUnidade As New Unidade
		Try
			ValidaDELETE(objUnidadeInfo.Cod_Un)
			MyBase.Delete(objUnidadeInfo)
			' With no rows loaded there is no cached copy to remove, so only the base delete runs.
			If Me.RowCount <> 0 Then
				' The find below moves the cursor and can change the filter, so both are saved
				' first and restored once the row is removed.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New UnidadeInfo
       
				objInfo.Cod_Un = objUnidadeInfo.Cod_Un
       
				MyBase.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					' Only the current row is deleted and accepted, leaving the other loaded rows
					' untouched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restores the position and filter saved by ArmazenarPosicaoEFiltro, which are
				' needed whether or not a matching row was found.
				MyBase.RestaurarPosicaoFiltro()
			End If
   
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new UnidadeInfo, which AddNew, Insert and Alter take as input.
	''' </summary>
	Public Function GetInfoData() As UnidadeInfo
   
		Dim objInfo As New UnidadeInfo
   
		' Fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise an empty UnidadeInfo is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.Cod_Un = Me.Cod_Un
			objInfo.Descricao_Un = Me.Descricao_Un
			objInfo.AtInat_Un = Me.AtInat_Un
			' A null Anexos_Un is left unassigned in the Info object, which mirrors the null
			' handling in AddNew.
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_Un) Then
				objInfo.Anexos_Un = Me.Anexos_Un
			End If
			objInfo.TipoUnidade_Un = Me.TipoUnidade_Un
			objInfo.TipoControle_Un = Me.TipoControle_Un
		End If
		Return objInfo
   
	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read. The "@" names are turned into
	''' column names by GetInsertCommand and AddJoinCondition.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
       
		''' <summary>
		''' VarChar(5) limits the key to five characters.
		''' </summary>
		Public Shared ReadOnly Property Cod_Un As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cod_Un", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Descricao_Un As UAUADODB.Parameter
			Get
				' VarChar(100) limits the description to one hundred characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_Un", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		Public Shared ReadOnly Property AtInat_Un As UAUADODB.Parameter
			Get
				' TinyInt parameters are passed a size of 0, while the VarChar parameters pass
				' their lengths.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_Un", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_Un As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Un", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoUnidade_Un As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoUnidade_Un", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoControle_Un As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoControle_Un", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' A ComClass instance that returns the ColumnNames constants through properties, because
	''' constants in the ComVisible(False) ColumnNames class are not exposed to COM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass> _
	Public Class UnidadeColumnNames

		Public ReadOnly Property Cod_Un As String
			Get
				Return ColumnNames.Cod_Un
			End Get
		End Property

		Public ReadOnly Property Descricao_Un As String
			Get
				Return ColumnNames.Descricao_Un
			End Get
		End Property

		Public ReadOnly Property AtInat_Un As String
			Get
				Return ColumnNames.AtInat_Un
			End Get
		End Property

		Public ReadOnly Property Anexos_Un As String
			Get
				Return ColumnNames.Anexos_Un
			End Get
		End Property

		Public ReadOnly Property TipoUnidade_Un As String
			Get
				Return ColumnNames.TipoUnidade_Un
			End Get
		End Property

		Public ReadOnly Property TipoControle_Un As String
			Get
				Return ColumnNames.TipoControle_Un
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the column names used with GetField, IsColumnNull, SetColumnNull and the
	''' where, aggregate and join builders.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Cod_Un As String = "Cod_Un"
		Public Const Descricao_Un As String = "Descricao_Un"
		Public Const AtInat_Un As String = "AtInat_Un"
		Public Const Anexos_Un As String = "Anexos_Un"
		Public Const TipoUnidade_Un As String = "TipoUnidade_Un"
		Public Const TipoControle_Un As String = "TipoControle_Un"
	End Class 

	''' <summary>
	''' Holds one Field slot per column; each typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Cod_Un() As UAUADODB.Field
		Public Property Descricao_Un() As UAUADODB.Field
		Public Property AtInat_Un() As UAUADODB.Field
		Public Property Anexos_Un() As UAUADODB.Field
		Public Property TipoUnidade_Un() As UAUADODB.Field
		Public Property TipoControle_Un() As UAUADODB.Field
	End Class
	''' <summary>
	''' Shared by every typed property of this entity, with one slot per column.
	''' </summary>
	Private _fields As New MyFields
       
	''' <summary>
	''' Builds equality conditions on the entity's Query, with at most one cached condition per
	''' column until WhereClauseReset is called.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause; every read of one of its properties registers a new
		''' condition.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates a new Equal WhereParameter and adds it to the Query under
			''' QuerySource, so two reads add two conditions. The WhereClause properties cache the
			''' first one.
			''' </summary>
			Public ReadOnly Property Cod_Un() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cod_Un, Parameters.Cod_Un, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Un() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_Un, Parameters.Descricao_Un, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Un() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_Un, Parameters.AtInat_Un, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Un() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_Un, Parameters.Anexos_Un, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoUnidade_Un() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoUnidade_Un, Parameters.TipoUnidade_Un, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_Un() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoControle_Un, Parameters.TipoControle_Un, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Returns the cached condition when there is one, so setting a value through Where.Cod_Un
		''' more than once edits the same condition instead of adding another.
		''' </summary>
		Public ReadOnly Property Cod_Un() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _Cod_Un_W Is Nothing Then
					_Cod_Un_W = TearOff.Cod_Un
				End If
				Return _Cod_Un_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Un() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _Descricao_Un_W Is Nothing Then
					_Descricao_Un_W = TearOff.Descricao_Un
				End If
				Return _Descricao_Un_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Un() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _AtInat_Un_W Is Nothing Then
					_AtInat_Un_W = TearOff.AtInat_Un
				End If
				Return _AtInat_Un_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Un() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _Anexos_Un_W Is Nothing Then
					_Anexos_Un_W = TearOff.Anexos_Un
				End If
				Return _Anexos_Un_W
			End Get
		End Property

		Public ReadOnly Property TipoUnidade_Un() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _TipoUnidade_Un_W Is Nothing Then
					_TipoUnidade_Un_W = TearOff.TipoUnidade_Un
				End If
				Return _TipoUnidade_Un_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_Un() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _TipoControle_Un_W Is Nothing Then
					_TipoControle_Un_W = TearOff.TipoControle_Un
				End If
				Return _TipoControle_Un_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached conditions and the Query's where parameters together, so the next read
		''' creates and registers a new condition. Clearing only one side would leave the cache and
		''' the Query out of step.
		''' </summary>
		Public Sub WhereClauseReset()

			_Cod_Un_W = Nothing
			_Descricao_Un_W = Nothing
			_AtInat_Un_W = Nothing
			_Anexos_Un_W = Nothing
			_TipoUnidade_Un_W = Nothing
			_TipoControle_Un_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Cod_Un_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descricao_Un_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AtInat_Un_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_Un_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoUnidade_Un_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoControle_Un_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class	


	''' <summary>
	''' Works like WhereClause but registers AggregateParameter objects through
	''' AddAggregateParameter, one cached parameter per column.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read adds a new aggregate parameter to the Query; the cached AggregateClause
			''' properties below are what stop duplicates.
			''' </summary>
			Public ReadOnly Property Cod_Un() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cod_Un, Parameters.Cod_Un)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Un() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_Un, Parameters.Descricao_Un)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Un() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_Un, Parameters.AtInat_Un)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Un() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_Un, Parameters.Anexos_Un)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoUnidade_Un() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoUnidade_Un, Parameters.TipoUnidade_Un)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_Un() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoControle_Un, Parameters.TipoControle_Un)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Returns the parameter already added to the Query when there is one, so repeated reads
		''' share it.
		''' </summary>
		Public ReadOnly Property Cod_Un() As Talledex.UAU.DAL.AggregateParameter 
			Get 
				If _Cod_Un_W Is Nothing Then
					_Cod_Un_W = TearOff.Cod_Un
				End If
				Return _Cod_Un_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Un() As Talledex.UAU.DAL.AggregateParameter 
			Get 
				If _Descricao_Un_W Is Nothing Then
					_Descricao_Un_W = TearOff.Descricao_Un
				End If
				Return _Descricao_Un_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Un() As Talledex.UAU.DAL.AggregateParameter 
			Get 
				If _AtInat_Un_W Is Nothing Then
					_AtInat_Un_W = TearOff.AtInat_Un
				End If
				Return _AtInat_Un_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Un() As Talledex.UAU.DAL.AggregateParameter 
			Get 
				If _Anexos_Un_W Is Nothing Then
					_Anexos_Un_W = TearOff.Anexos_Un
				End If
				Return _Anexos_Un_W
			End Get
		End Property

		Public ReadOnly Property TipoUnidade_Un() As Talledex.UAU.DAL.AggregateParameter 
			Get 
				If _TipoUnidade_Un_W Is Nothing Then
					_TipoUnidade_Un_W = TearOff.TipoUnidade_Un
				End If
				Return _TipoUnidade_Un_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_Un() As Talledex.UAU.DAL.AggregateParameter 
			Get 
				If _TipoControle_Un_W Is Nothing Then
					_TipoControle_Un_W = TearOff.TipoControle_Un
				End If
				Return _TipoControle_Un_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and the Query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Cod_Un_W = Nothing
		_Descricao_Un_W = Nothing
		_AtInat_Un_W = Nothing
		_Anexos_Un_W = Nothing
		_TipoUnidade_Un_W = Nothing
		_TipoControle_Un_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Cod_Un_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descricao_Un_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AtInat_Un_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_Un_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoUnidade_Un_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoControle_Un_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class	

	''' <summary>
	''' Wraps one JoinParameter from the proxy, so the conditions and result columns it adds are
	''' stored on that JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result columns of this join.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears both the stored conditions and the cached references, so later reads create
		''' conditions again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Cod_Un_J = Nothing
			_Descricao_Un_J = Nothing
			_AtInat_Un_J = Nothing
			_Anexos_Un_J = Nothing
			_TipoUnidade_Un_J = Nothing
			_TipoControle_Un_J = Nothing
		End Sub
		Public Function AddJoinCondition(FromJoinClause As Talledex.UAU.Repositorio._Unidade.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim whereParamJoin As Talledex.UAU.DAL.JoinCondition
			Dim key As String
			' With no source clause the key is the bare column name, which is also the key format
			' used by the TearOffJoinParameter properties.
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace ("@", "")
			Else
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace ("@", "") + "]"
			End If
			' When the key already exists, the stored condition is returned unchanged, so a
			' different Operand on a later call is ignored.
			If _joinparameter.JoinConditions.ContainsKey (key) Then
				whereParamJoin = _joinparameter.JoinConditions(key)
			Else
				whereParamJoin = New Talledex.UAU.DAL.JoinCondition (key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition (whereParamJoin)
			End If
			return whereParamJoin
		End Function
		''' <summary>
		''' Each property looks up its condition by bare column name and creates and stores one,
		''' tagged "Unidade", only when that key is missing.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_Un() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' Because the lookup goes through the JoinParameter's dictionary, the
					' condition is found again even from a new JoinClause instance over the same
					' join.
					If _clause.JoinConditions.ContainsKey (ColumnNames.Cod_Un) Then
						where = _clause.JoinConditions (ColumnNames.Cod_Un)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Cod_Un, Parameters.Cod_Un, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Unidade")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Un() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey (ColumnNames.Descricao_Un) Then
						where = _clause.JoinConditions (ColumnNames.Descricao_Un)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descricao_Un, Parameters.Descricao_Un, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Unidade")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Un() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey (ColumnNames.AtInat_Un) Then
						where = _clause.JoinConditions (ColumnNames.AtInat_Un)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_Un, Parameters.AtInat_Un, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Unidade")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Un() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey (ColumnNames.Anexos_Un) Then
						where = _clause.JoinConditions (ColumnNames.Anexos_Un)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_Un, Parameters.Anexos_Un, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Unidade")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoUnidade_Un() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey (ColumnNames.TipoUnidade_Un) Then
						where = _clause.JoinConditions (ColumnNames.TipoUnidade_Un)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoUnidade_Un, Parameters.TipoUnidade_Un, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Unidade")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_Un() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey (ColumnNames.TipoControle_Un) Then
						where = _clause.JoinConditions (ColumnNames.TipoControle_Un)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoControle_Un, Parameters.TipoControle_Un, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Unidade")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

		''' <summary>
		''' Caches the condition for this JoinClause instance; later reads return it without looking
		''' in the dictionary again.
		''' </summary>
		Public ReadOnly Property Cod_Un() As Talledex.UAU.DAL.JoinCondition 
			Get 
			If _Cod_Un_J Is Nothing Then
					_Cod_Un_J = TearOff.Cod_Un
			End If
			Return _Cod_Un_J
			End Get
		End Property

		Public ReadOnly Property Descricao_Un() As Talledex.UAU.DAL.JoinCondition 
			Get 
			If _Descricao_Un_J Is Nothing Then
					_Descricao_Un_J = TearOff.Descricao_Un
			End If
			Return _Descricao_Un_J
			End Get
		End Property

		Public ReadOnly Property AtInat_Un() As Talledex.UAU.DAL.JoinCondition 
			Get 
			If _AtInat_Un_J Is Nothing Then
					_AtInat_Un_J = TearOff.AtInat_Un
			End If
			Return _AtInat_Un_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Un() As Talledex.UAU.DAL.JoinCondition 
			Get 
			If _Anexos_Un_J Is Nothing Then
					_Anexos_Un_J = TearOff.Anexos_Un
			End If
			Return _Anexos_Un_J
			End Get
		End Property

		Public ReadOnly Property TipoUnidade_Un() As Talledex.UAU.DAL.JoinCondition 
			Get 
			If _TipoUnidade_Un_J Is Nothing Then
					_TipoUnidade_Un_J = TearOff.TipoUnidade_Un
			End If
			Return _TipoUnidade_Un_J
			End Get
		End Property

		Public ReadOnly Property TipoControle_Un() As Talledex.UAU.DAL.JoinCondition 
			Get 
			If _TipoControle_Un_J Is Nothing Then
					_TipoControle_Un_J = TearOff.TipoControle_Un
			End If
			Return _TipoControle_Un_J
			End Get
		End Property


			Private _Cod_Un_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Descricao_Un_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _AtInat_Un_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Anexos_Un_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _TipoUnidade_Un_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _TipoControle_Un_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	End Class	

	''' <summary>
	''' Registered with Query by the Joins property and indexed by the alias of each joined table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias; otherwise it wraps the stored JoinParameter in a
		''' new JoinClause on every call, so the cached fields start empty each time, while the
		''' stored conditions remain.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As _Unidade.JoinClause
			Get
				If Not Me.Contains(JoinedAlias) Then
					Return Nothing
				Else
					Return New _Unidade.JoinClause(MyBase.Item(JoinedAlias))
				End If
			End Get
		End Property
	End Class		

End Class

#End If
