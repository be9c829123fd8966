' Maps the CapRHEstagiario table onto an ADO-backed entity. Typed and string accessors read and
' write the nine columns of the current row. GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand build the statement text through the overridden hooks. AddNew, Insert, Alter,
' Delete and GetInfoData move values between a CapRHEstagiarioInfo object and the loaded rows, and
' AddNew, Insert and Alter run ValidaDados first. The nested Where, Aggregate and Join helpers
' register per-column conditions on the entity's Query and cache one object per column until their
' reset method clears them. Every statement built here takes its table name from QuerySource,
' which the constructor sets.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract entity for the table. Each statement this class builds names the table through
''' QuerySource, so a subclass that changes QuerySource redirects every load and command built here.
''' </summary>
Public MustInherit Class _CapRHEstagiario
	Inherits SqlClientEntity

	Public Sub New() 
		' Set before anything else runs, because LoadAll, LoadByPrimaryKey and the insert and
		' delete commands all read QuerySource as the table name.
		QuerySource = "CapRHEstagiario"
	End Sub

	''' <summary>
	''' Passes straight through to the base. The AddNew overload that takes a CapRHEstagiarioInfo
	''' calls MyBase.AddNew directly, so changes made here do not reach that overload.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with no filter. The text has no placeholders, so a Nothing
	''' parameter list is passed. The result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		

		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	
	''' <summary>
	''' Loads the row whose key equals Num_CapRhEst. The key value goes into a ListDictionary under
	''' the Num_CapRhEst Parameter. Declarations built from that dictionary start the text and the
	''' SELECT follows. The predicate after WHERE comes entirely from GetWherePrimaryKey, because
	''' the local where string stays empty.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_CapRhEst As Integer) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		' The dictionary key is the Parameter returned by Parameters.Num_CapRhEst, and the value
		' is the method argument.
		parameters.Add(_CapRHEstagiario.Parameters.Num_CapRhEst, Num_CapRhEst)
			

		' The generated declaration text comes first in the statement; the SELECT and then the key
		' predicate are appended after it.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sqlAccess = (sqlAccess & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where)

		sqlAccess = (sqlAccess & Me.GetWherePrimaryKey)

		Return MyBase.LoadFromSql(sqlAccess, parameters, CommandTypeEnum.adCmdText)
	End Function

	
	
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Dim _CapRHEstagiarioColumnNames As CapRHEstagiarioColumnNames
	''' <summary>
	''' Gives COM callers the column names as instance properties, since the ColumnNames class
	''' holding the constants is marked ComVisible(False). Every call returns the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As CapRHEstagiarioColumnNames
		If _CapRHEstagiarioColumnNames Is Nothing Then
			_CapRHEstagiarioColumnNames = New CapRHEstagiarioColumnNames()
		End If
		Return _CapRHEstagiarioColumnNames
	End Function

	''' <summary>
	''' Holds one Field slot per column, nine in all, matching ColumnNames. Each typed accessor
	''' passes its slot together with the column name to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_CapRhEst As Field
		Public Property NatEstagio_CapRhEst As Field
		Public Property NivEstagio_CapRhEst As Field
		Public Property AreaAtuacao_CapRhEst As Field
		Public Property NrApol_CapRhEst As Field
		Public Property DtPrevTerm_CapRhEst As Field
		Public Property InstEnsino_CapRhEst As Field
		Public Property DataAlt_CapRhEst As Field
		Public Property UsrAlt_CapRhEst As Field
	End Class

	''' <summary>
	''' One MyFields per entity instance, shared by the typed and string accessors.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "Properties"

	''' <summary>
	''' Typed accessors read and write the current row through the base Get and Set helpers for the
	''' column's type. Integer, Boolean, Byte, String and DateTime here match the Int, Bit, TinyInt,
	''' VarChar and DateTime types declared in Parameters.
	''' </summary>
	Public Overridable Property Num_CapRhEst() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_CapRhEst, ColumnNames.Num_CapRhEst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_CapRhEst, ColumnNames.Num_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean accessor for the column that Parameters declares as Bit.
	''' </summary>
	Public Overridable Property NatEstagio_CapRhEst() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NatEstagio_CapRhEst, ColumnNames.NatEstagio_CapRhEst))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NatEstagio_CapRhEst, ColumnNames.NatEstagio_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so the property can only carry values from 0 to 255.
	''' </summary>
	Public Overridable Property NivEstagio_CapRhEst() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NivEstagio_CapRhEst, ColumnNames.NivEstagio_CapRhEst))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NivEstagio_CapRhEst, ColumnNames.NivEstagio_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Sent as VarChar(100). AddNew and GetInfoData treat this column as nullable.
	''' </summary>
	Public Overridable Property AreaAtuacao_CapRhEst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.AreaAtuacao_CapRhEst, ColumnNames.AreaAtuacao_CapRhEst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.AreaAtuacao_CapRhEst, ColumnNames.AreaAtuacao_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Sent as VarChar(30), and also treated as nullable by AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property NrApol_CapRhEst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NrApol_CapRhEst, ColumnNames.NrApol_CapRhEst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NrApol_CapRhEst, ColumnNames.NrApol_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull reports this column as missing when the info object's value equals the
	''' literal it compares against.
	''' </summary>
	Public Overridable Property DtPrevTerm_CapRhEst() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtPrevTerm_CapRhEst, ColumnNames.DtPrevTerm_CapRhEst))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtPrevTerm_CapRhEst, ColumnNames.DtPrevTerm_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Integer accessor for the column that Parameters declares as Int.
	''' </summary>
	Public Overridable Property InstEnsino_CapRhEst() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.InstEnsino_CapRhEst, ColumnNames.InstEnsino_CapRhEst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.InstEnsino_CapRhEst, ColumnNames.InstEnsino_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Also checked by ValidaDadosNotNull against the same literal as DtPrevTerm_CapRhEst.
	''' </summary>
	Public Overridable Property DataAlt_CapRhEst() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_CapRhEst, ColumnNames.DataAlt_CapRhEst))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_CapRhEst, ColumnNames.DataAlt_CapRhEst), Value)
		End Set
	End Property

	''' <summary>
	''' Sent as VarChar(8). ValidaDadosNotNull only requires it to be non-Nothing, so an empty
	''' string passes validation.
	''' </summary>
	Public Overridable Property UsrAlt_CapRhEst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_CapRhEst, ColumnNames.UsrAlt_CapRhEst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_CapRhEst, ColumnNames.UsrAlt_CapRhEst), Value)
		End Set
	End Property

	#End Region

	#Region "String Properties"

	''' <summary>
	''' String views of the columns. The getter returns String.Empty when the column is null and
	''' otherwise the text form from the base helper. The setter turns String.Empty into a null
	''' column; any other text is converted by SetIntegerAsString and assigned through the typed
	''' property. Setting "" nulls Num_CapRhEst, while setting "42" stores what SetIntegerAsString
	''' returns for "42".
	''' </summary>
	Public Overridable Property s_Num_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_CapRhEst, ColumnNames.Num_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			' Visual Basic string equality treats Nothing as empty, so assigning Nothing also
			' nulls the column.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_CapRhEst)
			Else
				' Goes through the typed property, so the write uses the same GetField slot as a
				' direct assignment.
				Me.Num_CapRhEst = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text conversion for the Bit column uses GetBooleanAsString and SetBooleanAsString; the text
	''' they accept is decided by the base class.
	''' </summary>
	Public Overridable Property s_NatEstagio_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NatEstagio_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.NatEstagio_CapRhEst, ColumnNames.NatEstagio_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NatEstagio_CapRhEst)
			Else
				Me.NatEstagio_CapRhEst = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null and empty map to each other as in s_Num_CapRhEst; the conversion uses the Byte helpers.
	''' </summary>
	Public Overridable Property s_NivEstagio_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NivEstagio_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NivEstagio_CapRhEst, ColumnNames.NivEstagio_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NivEstagio_CapRhEst)
			Else
				Me.NivEstagio_CapRhEst = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Even for string columns an empty value becomes a null column, so an empty string can never
	''' be stored through this property.
	''' </summary>
	Public Overridable Property s_AreaAtuacao_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AreaAtuacao_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.AreaAtuacao_CapRhEst, ColumnNames.AreaAtuacao_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AreaAtuacao_CapRhEst)
			Else
				Me.AreaAtuacao_CapRhEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NrApol_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NrApol_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NrApol_CapRhEst, ColumnNames.NrApol_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NrApol_CapRhEst)
			Else
				Me.NrApol_CapRhEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Formatting and parsing of date text are left to GetDateTimeAsString and SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DtPrevTerm_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtPrevTerm_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtPrevTerm_CapRhEst, ColumnNames.DtPrevTerm_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtPrevTerm_CapRhEst)
			Else
				Me.DtPrevTerm_CapRhEst = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InstEnsino_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.InstEnsino_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.InstEnsino_CapRhEst, ColumnNames.InstEnsino_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.InstEnsino_CapRhEst)
			Else
				Me.InstEnsino_CapRhEst = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CapRhEst, ColumnNames.DataAlt_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_CapRhEst)
			Else
				Me.DataAlt_CapRhEst = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Assigning "" here nulls UsrAlt_CapRhEst in the row.
	''' </summary>
	Public Overridable Property s_UsrAlt_CapRhEst() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_CapRhEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CapRhEst, ColumnNames.UsrAlt_CapRhEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_CapRhEst)
			Else
				Me.UsrAlt_CapRhEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region

	#Region "ColumnNames"

	''' <summary>
	''' COM-visible copy of the ColumnNames constants, exposed as read-only instance properties. Its
	''' nine strings must stay identical to the constants, because both name the same columns.
	''' </summary>
	<ComClass()>
	Public Class CapRHEstagiarioColumnNames

		Public ReadOnly Property Num_CapRhEst() As String
			Get
				Return "Num_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property NatEstagio_CapRhEst() As String
			Get
				Return "NatEstagio_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property NivEstagio_CapRhEst() As String
			Get
				Return "NivEstagio_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property AreaAtuacao_CapRhEst() As String
			Get
				Return "AreaAtuacao_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property NrApol_CapRhEst() As String
			Get
				Return "NrApol_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property DtPrevTerm_CapRhEst() As String
			Get
				Return "DtPrevTerm_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property InstEnsino_CapRhEst() As String
			Get
				Return "InstEnsino_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property DataAlt_CapRhEst() As String
			Get
				Return "DataAlt_CapRhEst"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CapRhEst() As String
			Get
				Return "UsrAlt_CapRhEst"
			End Get
		End Property

	End Class

	''' <summary>
	''' Column-name constants used by the typed accessors, the null checks and the Where and
	''' Aggregate parameters. Each Parameters name is the same name with an @ prefix, and
	''' GetInsertCommand strips that prefix to get the column back, so renaming a column means
	''' changing both places.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
		Public Const Num_CapRhEst As String = "Num_CapRhEst"
		Public Const NatEstagio_CapRhEst As String = "NatEstagio_CapRhEst"
		Public Const NivEstagio_CapRhEst As String = "NivEstagio_CapRhEst"
		Public Const AreaAtuacao_CapRhEst As String = "AreaAtuacao_CapRhEst"
		Public Const NrApol_CapRhEst As String = "NrApol_CapRhEst"
		Public Const DtPrevTerm_CapRhEst As String = "DtPrevTerm_CapRhEst"
		Public Const InstEnsino_CapRhEst As String = "InstEnsino_CapRhEst"
		Public Const DataAlt_CapRhEst As String = "DataAlt_CapRhEst"
		Public Const UsrAlt_CapRhEst As String = "UsrAlt_CapRhEst"
	End Class

	#End Region

	''' <summary>
	''' Created once per entity on first access and bound to this entity, so its conditions go into
	''' this entity's Query.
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
	''' Created once per entity on first access, like the where clause, and bound to this entity's
	''' Query.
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

	
	'''	<summary>
	''' Insere uma nova linha no banco de dados.
	''' </summary>		
	''' <remarks>Antes de inserir, ela popula os parâmetros com os dados contidos nas propriedades.</remarks>
	Protected Overrides Function GetInsertCommand() As Command
	
		' Builds the INSERT from whatever CreateParameters appended, so the column list and the
		' number of placeholders always follow the parameters in order.
		Dim cmd As Command = New Command()
		Dim columns As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder
		

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' For each parameter, the column is the parameter name with @ removed, wrapped in
		' brackets, plus one positional ? mark. The marks are matched to the parameters by
		' position.
		For Each p As Parameter In cmd.Parameters

			columns.Append("[")
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")

			values.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma. With parameters @A and @B the result
		' is INSERT INTO [CapRHEstagiario] ([A],[B]) VALUES (?,?); here all nine columns, key
		' included, are listed. With no parameters, Length - 1 would be -1 and ToString would
		' throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		

		Return cmd
	End Function

	
	'''	<summary>
	''' Atualiza a linha atual.
	''' </summary>		
	''' <remarks>Antes de atualizar, ela popula os parâmetros com os dados contidos nas propriedades.</remarks>
	Protected Overrides Function GetUpdateCommand() As Command
	
		' Uses the same nine parameters as the insert. The base GetSQLUpdate turns them into the
		' UPDATE text.
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		

		Return cmd
	End Function

	
	'''	<summary>
	''' Remove um registro da tabela.
	''' </summary>		
	''' <remarks>As informações da chave primária são lidas das propriedades.</remarks>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlClause As StringBuilder = New StringBuilder()
		
		Dim cmd As Command = New Command()
		
		
			
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is appended, since the DELETE is filtered by the key alone.
		cmd.Parameters.Append(Parameters.Num_CapRhEst)

		' The declaration text generated for the command's parameters starts the command. The
		' DELETE is appended after it, with its predicate taken from GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		Return cmd
	End Function

	
	'''	<summary>
	''' Cria os parâmetros usados nas operações de atualização (inclusão, alteração e remoção) dos dados.
	''' </summary>
	Private Overloads Sub CreateParameters(ByVal cmd As Command)
		
		' This order fixes the order of columns and ? marks in GetInsertCommand, and the update
		' command receives the same list. Adding or reordering a column happens here.
		cmd.Parameters.Append(Parameters.Num_CapRhEst)
		cmd.Parameters.Append(Parameters.NatEstagio_CapRhEst)
		cmd.Parameters.Append(Parameters.NivEstagio_CapRhEst)
		cmd.Parameters.Append(Parameters.AreaAtuacao_CapRhEst)
		cmd.Parameters.Append(Parameters.NrApol_CapRhEst)
		cmd.Parameters.Append(Parameters.DtPrevTerm_CapRhEst)
		cmd.Parameters.Append(Parameters.InstEnsino_CapRhEst)
		cmd.Parameters.Append(Parameters.DataAlt_CapRhEst)
		cmd.Parameters.Append(Parameters.UsrAlt_CapRhEst)
	End Sub

	
	'''	<summary>
	''' Retorna os nomes das colunas que compõem a chave primária (PK) da tabela.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		' Num_CapRhEst is the only key column. It matches the single parameter used by
		' LoadByPrimaryKey and GetDeleteCommand.
		Return New String() { "Num_CapRhEst"}
	End Function

	
	'''	<summary>
	''' Posiciona o registro atual no índice informado.
	''' </summary>
	Public Overloads Sub Item(Index As Integer)

		' Any index at or beyond RowCount leaves the cursor on the last row. With RowCount 3
		' and Index 5 there are two MoveNext calls from the first row, which reach the third
		' row.
		If Index >= Me.RowCount Then

			Me.Rewind()

			' The loop runs RowCount - 1 times. With RowCount 0 or 1 it does not run, so the
			' cursor stays where Rewind left it.
			For i As Integer = 0 To RowCount - 2

				Me.MoveNext()
			Next

		Else

			' Zero and negative indexes both select the first row.
			If Index <= 0 Then

				Me.Rewind()

			Else

				Me.Rewind()

				' Makes Index MoveNext calls from the first row. Index 2 moves twice and reaches
				' the third row, so the index counts from zero.
				For i As Integer = 0 To Index - 1

					Me.MoveNext()
				Next

			End If

		End If

	End Sub


	''' <summary>
	''' The proxy is created on first access and registered with the Query through SetJoins only at
	''' that point. Every later access returns the same proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy

				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get

	End Property

	''' <summary>
	''' Single validation entry used by AddNew, Insert and Alter. The Catch uses a bare Throw, so
	''' the original exception and its stack trace reach the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objCapRHEstagiarioInfo As CapRHEstagiarioInfo)
		Try
			
			' Verifica se as colunas not null foram preenchidas.
			ValidaDadosNotNull(objCapRHEstagiarioInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Run by both Delete overloads with the key before the delete is issued.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Num_CapRhEst As Integer)
		
	End Sub

	''' <summary>
	''' Collects the name of each required column found missing, each followed by a comma, and
	''' throws one ExceptionValoresInvalidos with that list as its second argument. If both dates
	''' match the literal and UsrAlt_CapRhEst is Nothing, the list is
	''' DtPrevTerm_CapRhEst,DataAlt_CapRhEst,UsrAlt_CapRhEst, with a trailing comma. Only these
	''' three columns are checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCapRHEstagiarioInfo As CapRHEstagiarioInfo)
		Dim mensagemInvalido As String = ""
		Try
			

			
				' A value equal to the literal string marks the date as not filled.
				If objCapRHEstagiarioInfo.DtPrevTerm_CapRhEst = "#12:00:00 AM#" Then
					mensagemInvalido = mensagemInvalido + "DtPrevTerm_CapRhEst,"
				End If
			

			
				If objCapRHEstagiarioInfo.DataAlt_CapRhEst = "#12:00:00 AM#" Then
					mensagemInvalido = mensagemInvalido + "DataAlt_CapRhEst,"
				End If
			

			
				' Only Nothing counts as missing here; an empty string is accepted.
				If objCapRHEstagiarioInfo.UsrAlt_CapRhEst Is Nothing Then
					mensagemInvalido = mensagemInvalido + "UsrAlt_CapRhEst,"
				End If
			

		
			' No exception is thrown while the list is still empty.
			If mensagemInvalido <> "" Then Throw New ExceptionValoresInvalidos("", mensagemInvalido)
		Catch ex As Exception
			Throw
		End Try
	End Sub



	''' <summary>
	''' Writes an info object into the loaded rows, after validation. When rows are loaded it
	''' searches them by key and appends a new row only if the search ends at EOF; otherwise the
	''' matching row becomes current and its values are overwritten. With no rows loaded it always
	''' appends.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCapRHEstagiarioInfo As CapRHEstagiarioInfo)
		Try
			

			ValidaDados(objCapRHEstagiarioInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCapRHEstagiarioInfo)

				' EOF after FindByPrimaryKey means no loaded row has this key.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()
			End If
				
			' The key is assigned even when an existing row was found, which writes the same value
			' back.
			Me.Num_CapRhEst = objCapRHEstagiarioInfo.Num_CapRhEst
			Me.NatEstagio_CapRhEst = objCapRHEstagiarioInfo.NatEstagio_CapRhEst
			Me.NivEstagio_CapRhEst = objCapRHEstagiarioInfo.NivEstagio_CapRhEst
			
			' The two nullable columns copy the info object's null state instead of its value, so
			' a null stays null rather than becoming a default string.
			If objCapRHEstagiarioInfo.IsColumnNull(objCapRHEstagiarioInfo.ColumnNames.AreaAtuacao_CapRhEst) Then
				Me.SetColumnNull(objCapRHEstagiarioInfo.ColumnNames.AreaAtuacao_CapRhEst)
			Else
				Me.AreaAtuacao_CapRhEst = objCapRHEstagiarioInfo.AreaAtuacao_CapRhEst
			End If
			
			If objCapRHEstagiarioInfo.IsColumnNull(objCapRHEstagiarioInfo.ColumnNames.NrApol_CapRhEst) Then
				Me.SetColumnNull(objCapRHEstagiarioInfo.ColumnNames.NrApol_CapRhEst)
			Else
				Me.NrApol_CapRhEst = objCapRHEstagiarioInfo.NrApol_CapRhEst
			End If
			
			' The remaining columns are copied with no null check.
			Me.DtPrevTerm_CapRhEst = objCapRHEstagiarioInfo.DtPrevTerm_CapRhEst
			Me.InstEnsino_CapRhEst = objCapRHEstagiarioInfo.InstEnsino_CapRhEst
			Me.DataAlt_CapRhEst = objCapRHEstagiarioInfo.DataAlt_CapRhEst
			Me.UsrAlt_CapRhEst = objCapRHEstagiarioInfo.UsrAlt_CapRhEst
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Validates, then hands the info object to the base Insert. A validation failure throws before
	''' anything reaches the base.
	''' </summary>
	Public Sub Insert(ByVal objCapRHEstagiarioInfo As CapRHEstagiarioInfo)
		Try
			
			ValidaDados(objCapRHEstagiarioInfo)

			MyBase.Insert(objCapRHEstagiarioInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before the base Alter, the same way as Insert, so an invalid object is never
	''' passed on.
	''' </summary>
	Public Sub Alter(ByVal objCapRHEstagiarioInfo As CapRHEstagiarioInfo)
		Try
			
			Me.ValidaDados(objCapRHEstagiarioInfo)

			MyBase.Alter(objCapRHEstagiarioInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a new info object that has only Num_CapRhEst set, then goes through
	''' Delete(info), so both overloads take the same steps.
	''' </summary>
	Public Sub Delete(ByVal Num_CapRhEst As Integer)
		Try
			Me.ValidaDELETE(Num_CapRhEst)

			Dim info As CapRHEstagiarioInfo = New CapRHEstagiarioInfo()

			
			info.Num_CapRhEst = Num_CapRhEst

			Me.Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by key through the base, then brings the loaded rows in line. When rows are loaded,
	''' it saves position and filter, searches for the key, removes that row from the view and
	''' accepts the change, then restores position and filter.
	''' </summary>
	Public Sub Delete(ByVal objCapRHEstagiarioInfo As CapRHEstagiarioInfo)
		Dim objCapRHEstagiario As CapRHEstagiario = New CapRHEstagiario
		Dim objCapRHEstagiarioInfoLocal As CapRHEstagiarioInfo
		
		Try
		
			Me.ValidaDELETE(objCapRHEstagiarioInfo.Num_CapRhEst)

			' The base delete runs first; if it throws, the local rows are not touched.
			MyBase.Delete(objCapRHEstagiarioInfo)

			If Me.RowCount <> 0 Then
				' The state saved here is restored by RestaurarPosicaoFiltro after the search and
				' removal below.
				Me.ArmazenarPosicaoEFiltro()

				' Verifica se a linha realmente foi deletada
				objCapRHEstagiarioInfoLocal = New CapRHEstagiarioInfo
				
				' FindByPrimaryKey needs only the key, so the search uses a fresh info object that
				' holds just Num_CapRhEst.
				objCapRHEstagiarioInfoLocal.Num_CapRhEst = objCapRHEstagiarioInfo.Num_CapRhEst
				
				Me.FindByPrimaryKey(objCapRHEstagiarioInfoLocal)
			
				If Not DefaultView.EOF Then
					' The row is removed from the view and the change is accepted for the current
					' row only, through adAffectCurrent.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
			
			
				' Reached only when rows were loaded, pairing with the save above.
				Me.RestaurarPosicaoFiltro()
			
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The nullable AreaAtuacao_CapRhEst and
	''' NrApol_CapRhEst are copied only when not null, so a null column leaves that field of the
	''' info object unset.
	''' </summary>
	Public Function GetInfoData() As CapRHEstagiarioInfo
		Dim objCapRHEstagiarioInfo As CapRHEstagiarioInfo = New CapRHEstagiarioInfo

		' The check is false when the view is at BOF or EOF, where it has no current row.
		' In that case a new, unfilled info object is returned instead of Nothing.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objCapRHEstagiarioInfo.Num_CapRhEst = Me.Num_CapRhEst
			objCapRHEstagiarioInfo.NatEstagio_CapRhEst = Me.NatEstagio_CapRhEst
			objCapRHEstagiarioInfo.NivEstagio_CapRhEst = Me.NivEstagio_CapRhEst
			
			' Column names are given as literals here; they match the ColumnNames constants.
			If Not Me.IsColumnNull("AreaAtuacao_CapRhEst") Then
				objCapRHEstagiarioInfo.AreaAtuacao_CapRhEst = Me.AreaAtuacao_CapRhEst
			End If
			
			If Not Me.IsColumnNull("NrApol_CapRhEst") Then
				objCapRHEstagiarioInfo.NrApol_CapRhEst = Me.NrApol_CapRhEst
			End If
			
			objCapRHEstagiarioInfo.DtPrevTerm_CapRhEst = Me.DtPrevTerm_CapRhEst
			objCapRHEstagiarioInfo.InstEnsino_CapRhEst = Me.InstEnsino_CapRhEst
			objCapRHEstagiarioInfo.DataAlt_CapRhEst = Me.DataAlt_CapRhEst
			objCapRHEstagiarioInfo.UsrAlt_CapRhEst = Me.UsrAlt_CapRhEst
		End If

		Return objCapRHEstagiarioInfo
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access with the @-prefixed column name, SQL
	''' type and size. Nothing is cached, so a command holds the Parameter returned when it was
	''' appended. Size 0 is given for fixed-size types and the declared length for the VarChar
	''' columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters
		
														
		Public Shared ReadOnly Property Num_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_CapRhEst", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NatEstagio_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NatEstagio_CapRhEst", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NivEstagio_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NivEstagio_CapRhEst", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AreaAtuacao_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AreaAtuacao_CapRhEst", SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property NrApol_CapRhEst() As Parameter
			Get
				' The 30 passed here sets the length this parameter declares for NrApol_CapRhEst.
				Return UAUADODBUtil.CriaADODBAParameter("@NrApol_CapRhEst", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtPrevTerm_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtPrevTerm_CapRhEst", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property InstEnsino_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InstEnsino_CapRhEst", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_CapRhEst() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CapRhEst", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_CapRhEst() As Parameter
			Get
				' The size of 8 is the shortest VarChar length among these parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CapRhEst", SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End Class
	#End Region	

	#Region "WhereClause"
	''' <summary>
	''' Builds filter conditions for the entity's Query. The first access to a property such as
	''' Where.Num_CapRhEst creates an equality WhereParameter, registers it with the Query together
	''' with QuerySource, and caches it, so repeated access returns the same condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		
		''' <summary>
		''' Created once. Its properties build and register a new condition on every access, with no
		''' cache.
		''' </summary>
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
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
	''' <summary>
	''' Each access adds another equality condition for this column to the Query. Only the cached
	''' accessor further down limits this to one.
	''' </summary>
	Public ReadOnly Property Num_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CapRhEst, Parameters.Num_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NatEstagio_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.NatEstagio_CapRhEst, Parameters.NatEstagio_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NivEstagio_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.NivEstagio_CapRhEst, Parameters.NivEstagio_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AreaAtuacao_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.AreaAtuacao_CapRhEst, Parameters.AreaAtuacao_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NrApol_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.NrApol_CapRhEst, Parameters.NrApol_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtPrevTerm_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DtPrevTerm_CapRhEst, Parameters.DtPrevTerm_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property InstEnsino_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.InstEnsino_CapRhEst, Parameters.InstEnsino_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_CapRhEst, Parameters.DataAlt_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_CapRhEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CapRhEst, Parameters.UsrAlt_CapRhEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached accessor: reading Where.Num_CapRhEst twice registers one condition, whereas
		''' reading TearOff.Num_CapRhEst twice registers two.
		''' </summary>
		Public ReadOnly Property Num_CapRhEst() As WhereParameter 
			Get
				If _Num_CapRhEst_W Is Nothing Then
					_Num_CapRhEst_W = TearOff.Num_CapRhEst
				End If
				Return _Num_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property NatEstagio_CapRhEst() As WhereParameter 
			Get
				If _NatEstagio_CapRhEst_W Is Nothing Then
					_NatEstagio_CapRhEst_W = TearOff.NatEstagio_CapRhEst
				End If
				Return _NatEstagio_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property NivEstagio_CapRhEst() As WhereParameter 
			Get
				If _NivEstagio_CapRhEst_W Is Nothing Then
					_NivEstagio_CapRhEst_W = TearOff.NivEstagio_CapRhEst
				End If
				Return _NivEstagio_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property AreaAtuacao_CapRhEst() As WhereParameter 
			Get
				If _AreaAtuacao_CapRhEst_W Is Nothing Then
					_AreaAtuacao_CapRhEst_W = TearOff.AreaAtuacao_CapRhEst
				End If
				Return _AreaAtuacao_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property NrApol_CapRhEst() As WhereParameter 
			Get
				If _NrApol_CapRhEst_W Is Nothing Then
					_NrApol_CapRhEst_W = TearOff.NrApol_CapRhEst
				End If
				Return _NrApol_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property DtPrevTerm_CapRhEst() As WhereParameter 
			Get
				If _DtPrevTerm_CapRhEst_W Is Nothing Then
					_DtPrevTerm_CapRhEst_W = TearOff.DtPrevTerm_CapRhEst
				End If
				Return _DtPrevTerm_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property InstEnsino_CapRhEst() As WhereParameter 
			Get
				If _InstEnsino_CapRhEst_W Is Nothing Then
					_InstEnsino_CapRhEst_W = TearOff.InstEnsino_CapRhEst
				End If
				Return _InstEnsino_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_CapRhEst() As WhereParameter 
			Get
				If _DataAlt_CapRhEst_W Is Nothing Then
					_DataAlt_CapRhEst_W = TearOff.DataAlt_CapRhEst
				End If
				Return _DataAlt_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CapRhEst() As WhereParameter 
			Get
				If _UsrAlt_CapRhEst_W Is Nothing Then
					_UsrAlt_CapRhEst_W = TearOff.UsrAlt_CapRhEst
				End If
				Return _UsrAlt_CapRhEst_W
			End Get
		End Property


		''' <summary>
		''' Caches filled by the accessors above. They stay set until WhereClauseReset.
		''' </summary>
		Private _Num_CapRhEst_W As WhereParameter = Nothing
		Private _NatEstagio_CapRhEst_W As WhereParameter = Nothing
		Private _NivEstagio_CapRhEst_W As WhereParameter = Nothing
		Private _AreaAtuacao_CapRhEst_W As WhereParameter = Nothing
		Private _NrApol_CapRhEst_W As WhereParameter = Nothing
		Private _DtPrevTerm_CapRhEst_W As WhereParameter = Nothing
		Private _InstEnsino_CapRhEst_W As WhereParameter = Nothing
		Private _DataAlt_CapRhEst_W As WhereParameter = Nothing
		Private _UsrAlt_CapRhEst_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache before flushing the Query's where parameters, so the next property
		''' access builds and registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Num_CapRhEst_W = Nothing
			_NatEstagio_CapRhEst_W = Nothing
			_NivEstagio_CapRhEst_W = Nothing
			_AreaAtuacao_CapRhEst_W = Nothing
			_NrApol_CapRhEst_W = Nothing
			_DtPrevTerm_CapRhEst_W = Nothing
			_InstEnsino_CapRhEst_W = Nothing
			_DataAlt_CapRhEst_W = Nothing
			_UsrAlt_CapRhEst_W = Nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub
		
		''' <summary>
		''' The entity whose Query receives the conditions; Where supplies it.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region	
	
	#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, for aggregates. The cached properties register one
	''' AggregateParameter per column with the Query, TearOff properties register a new one on every
	''' access, and AggregateClauseReset clears the caches and flushes the Query's aggregate
	''' parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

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
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
	Public ReadOnly Property Num_CapRhEst() As AggregateParameter
		Get
			' The AggregateParameter receives only the column name and its Parameter; no operand
			' or QuerySource is passed, unlike the where parameters.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CapRhEst, Parameters.Num_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NatEstagio_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NatEstagio_CapRhEst, Parameters.NatEstagio_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NivEstagio_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NivEstagio_CapRhEst, Parameters.NivEstagio_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AreaAtuacao_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AreaAtuacao_CapRhEst, Parameters.AreaAtuacao_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NrApol_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NrApol_CapRhEst, Parameters.NrApol_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtPrevTerm_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtPrevTerm_CapRhEst, Parameters.DtPrevTerm_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property InstEnsino_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InstEnsino_CapRhEst, Parameters.InstEnsino_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_CapRhEst, Parameters.DataAlt_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_CapRhEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CapRhEst, Parameters.UsrAlt_CapRhEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached, so reading Aggregate.Num_CapRhEst twice registers a single aggregate parameter.
		''' </summary>
		Public ReadOnly Property Num_CapRhEst() As AggregateParameter 
			Get
				If _Num_CapRhEst_W Is Nothing Then
					_Num_CapRhEst_W = TearOff.Num_CapRhEst
				End If
				Return _Num_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property NatEstagio_CapRhEst() As AggregateParameter 
			Get
				If _NatEstagio_CapRhEst_W Is Nothing Then
					_NatEstagio_CapRhEst_W = TearOff.NatEstagio_CapRhEst
				End If
				Return _NatEstagio_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property NivEstagio_CapRhEst() As AggregateParameter 
			Get
				If _NivEstagio_CapRhEst_W Is Nothing Then
					_NivEstagio_CapRhEst_W = TearOff.NivEstagio_CapRhEst
				End If
				Return _NivEstagio_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property AreaAtuacao_CapRhEst() As AggregateParameter 
			Get
				If _AreaAtuacao_CapRhEst_W Is Nothing Then
					_AreaAtuacao_CapRhEst_W = TearOff.AreaAtuacao_CapRhEst
				End If
				Return _AreaAtuacao_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property NrApol_CapRhEst() As AggregateParameter 
			Get
				If _NrApol_CapRhEst_W Is Nothing Then
					_NrApol_CapRhEst_W = TearOff.NrApol_CapRhEst
				End If
				Return _NrApol_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property DtPrevTerm_CapRhEst() As AggregateParameter 
			Get
				If _DtPrevTerm_CapRhEst_W Is Nothing Then
					_DtPrevTerm_CapRhEst_W = TearOff.DtPrevTerm_CapRhEst
				End If
				Return _DtPrevTerm_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property InstEnsino_CapRhEst() As AggregateParameter 
			Get
				If _InstEnsino_CapRhEst_W Is Nothing Then
					_InstEnsino_CapRhEst_W = TearOff.InstEnsino_CapRhEst
				End If
				Return _InstEnsino_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_CapRhEst() As AggregateParameter 
			Get
				If _DataAlt_CapRhEst_W Is Nothing Then
					_DataAlt_CapRhEst_W = TearOff.DataAlt_CapRhEst
				End If
				Return _DataAlt_CapRhEst_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CapRhEst() As AggregateParameter 
			Get
				If _UsrAlt_CapRhEst_W Is Nothing Then
					_UsrAlt_CapRhEst_W = TearOff.UsrAlt_CapRhEst
				End If
				Return _UsrAlt_CapRhEst_W
			End Get
		End Property


		Private _Num_CapRhEst_W As AggregateParameter = Nothing
		Private _NatEstagio_CapRhEst_W As AggregateParameter = Nothing
		Private _NivEstagio_CapRhEst_W As AggregateParameter = Nothing
		Private _AreaAtuacao_CapRhEst_W As AggregateParameter = Nothing
		Private _NrApol_CapRhEst_W As AggregateParameter = Nothing
		Private _DtPrevTerm_CapRhEst_W As AggregateParameter = Nothing
		Private _InstEnsino_CapRhEst_W As AggregateParameter = Nothing
		Private _DataAlt_CapRhEst_W As AggregateParameter = Nothing
		Private _UsrAlt_CapRhEst_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears all nine caches before flushing, so later accesses register new parameters.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Num_CapRhEst_W = Nothing
			_NatEstagio_CapRhEst_W = Nothing
			_NivEstagio_CapRhEst_W = Nothing
			_AreaAtuacao_CapRhEst_W = Nothing
			_NrApol_CapRhEst_W = Nothing
			_DtPrevTerm_CapRhEst_W = Nothing
			_InstEnsino_CapRhEst_W = Nothing
			_DataAlt_CapRhEst_W = Nothing
			_UsrAlt_CapRhEst_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region	

	
	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the Query's join list so callers can add join conditions and
	''' result columns to it. Conditions live in the JoinParameter's JoinConditions dictionary,
	''' keyed by column text, and that key is what prevents a column from being added twice.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column name is passed straight to the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and the per-column caches together, so cached properties
		''' do not go on returning conditions that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_CapRhEst_J = Nothing
			_NatEstagio_CapRhEst_J = Nothing
			_NivEstagio_CapRhEst_J = Nothing
			_AreaAtuacao_CapRhEst_J = Nothing
			_NrApol_CapRhEst_J = Nothing
			_DtPrevTerm_CapRhEst_J = Nothing
			_InstEnsino_CapRhEst_J = Nothing
			_DataAlt_CapRhEst_J = Nothing
			_UsrAlt_CapRhEst_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim value As JoinCondition = Nothing
			Dim fromColumnName as String
			If (FromJoinClause Is Nothing) Then
				fromColumnName = ColumnParameter.Name.Replace("@","")
			Else
				fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			if (_joinparameter.JoinConditions.ContainsKey(fromColumnName)) Then 
				value = _joinparameter.JoinConditions(fromColumnName)
			Else
				value = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(value)
			End If
			
			Return value
		End Function

				
	''' <summary>
	''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on each call, so
	''' this cache lasts only as long as the caller holds that JoinClause. The TearOff lookup still
	''' finds the condition already stored in the JoinParameter.
	''' </summary>
	Public ReadOnly Property Num_CapRhEst() As JoinCondition
		Get
			If _Num_CapRhEst_J Is Nothing Then
				_Num_CapRhEst_J = TearOff.Num_CapRhEst
			End If
			Return _Num_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property NatEstagio_CapRhEst() As JoinCondition
		Get
			If _NatEstagio_CapRhEst_J Is Nothing Then
				_NatEstagio_CapRhEst_J = TearOff.NatEstagio_CapRhEst
			End If
			Return _NatEstagio_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property NivEstagio_CapRhEst() As JoinCondition
		Get
			If _NivEstagio_CapRhEst_J Is Nothing Then
				_NivEstagio_CapRhEst_J = TearOff.NivEstagio_CapRhEst
			End If
			Return _NivEstagio_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property AreaAtuacao_CapRhEst() As JoinCondition
		Get
			If _AreaAtuacao_CapRhEst_J Is Nothing Then
				_AreaAtuacao_CapRhEst_J = TearOff.AreaAtuacao_CapRhEst
			End If
			Return _AreaAtuacao_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property NrApol_CapRhEst() As JoinCondition
		Get
			If _NrApol_CapRhEst_J Is Nothing Then
				_NrApol_CapRhEst_J = TearOff.NrApol_CapRhEst
			End If
			Return _NrApol_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property DtPrevTerm_CapRhEst() As JoinCondition
		Get
			If _DtPrevTerm_CapRhEst_J Is Nothing Then
				_DtPrevTerm_CapRhEst_J = TearOff.DtPrevTerm_CapRhEst
			End If
			Return _DtPrevTerm_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property InstEnsino_CapRhEst() As JoinCondition
		Get
			If _InstEnsino_CapRhEst_J Is Nothing Then
				_InstEnsino_CapRhEst_J = TearOff.InstEnsino_CapRhEst
			End If
			Return _InstEnsino_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property DataAlt_CapRhEst() As JoinCondition
		Get
			If _DataAlt_CapRhEst_J Is Nothing Then
				_DataAlt_CapRhEst_J = TearOff.DataAlt_CapRhEst
			End If
			Return _DataAlt_CapRhEst_J
		End Get
	End Property

	Public ReadOnly Property UsrAlt_CapRhEst() As JoinCondition
		Get
			If _UsrAlt_CapRhEst_J Is Nothing Then
				_UsrAlt_CapRhEst_J = TearOff.UsrAlt_CapRhEst
			End If
			Return _UsrAlt_CapRhEst_J
		End Get
	End Property


		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property looks up its bare column name in JoinConditions. Only when the name is
		''' absent does it create and register an equality condition tagged with the table name, so
		''' repeated access does not duplicate the condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	Public ReadOnly Property Num_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			' Keys here are bare column names, so a condition added through AddJoinCondition with
			' a FromJoinClause, keyed as [alias].[column], is a separate entry.
			if (Me._clause.JoinConditions.ContainsKey("Num_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("Num_CapRhEst")
			Else 
				where = New JoinCondition("Num_CapRhEst", Parameters.Num_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NatEstagio_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("NatEstagio_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("NatEstagio_CapRhEst")
			Else 
				where = New JoinCondition("NatEstagio_CapRhEst", Parameters.NatEstagio_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NivEstagio_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("NivEstagio_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("NivEstagio_CapRhEst")
			Else 
				where = New JoinCondition("NivEstagio_CapRhEst", Parameters.NivEstagio_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property AreaAtuacao_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("AreaAtuacao_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("AreaAtuacao_CapRhEst")
			Else 
				where = New JoinCondition("AreaAtuacao_CapRhEst", Parameters.AreaAtuacao_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NrApol_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("NrApol_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("NrApol_CapRhEst")
			Else 
				where = New JoinCondition("NrApol_CapRhEst", Parameters.NrApol_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property DtPrevTerm_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("DtPrevTerm_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("DtPrevTerm_CapRhEst")
			Else 
				where = New JoinCondition("DtPrevTerm_CapRhEst", Parameters.DtPrevTerm_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property InstEnsino_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("InstEnsino_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("InstEnsino_CapRhEst")
			Else 
				where = New JoinCondition("InstEnsino_CapRhEst", Parameters.InstEnsino_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("DataAlt_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("DataAlt_CapRhEst")
			Else 
				where = New JoinCondition("DataAlt_CapRhEst", Parameters.DataAlt_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_CapRhEst() As JoinCondition
		Get
			Dim where As JoinCondition = nothing
			if (Me._clause.JoinConditions.ContainsKey("UsrAlt_CapRhEst")) Then 
				where = Me._clause.JoinConditions.Item("UsrAlt_CapRhEst")
			Else 
				where = New JoinCondition("UsrAlt_CapRhEst", Parameters.UsrAlt_CapRhEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHEstagiario")
				Me._clause.AddJoinCondition(where)					
			End If
			Return where
		End Get
	End Property


			
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Per-column caches, filled by the JoinClause properties and cleared by
		''' ClearJoinConditions.
		''' </summary>
		Private _Num_CapRhEst_J As JoinCondition = Nothing
		Private _NatEstagio_CapRhEst_J As JoinCondition = Nothing
		Private _NivEstagio_CapRhEst_J As JoinCondition = Nothing
		Private _AreaAtuacao_CapRhEst_J As JoinCondition = Nothing
		Private _NrApol_CapRhEst_J As JoinCondition = Nothing
		Private _DtPrevTerm_CapRhEst_J As JoinCondition = Nothing
		Private _InstEnsino_CapRhEst_J As JoinCondition = Nothing
		Private _DataAlt_CapRhEst_J As JoinCondition = Nothing
		Private _UsrAlt_CapRhEst_J As JoinCondition = Nothing
				
		''' <summary>
		''' The join entry this clause edits; every condition and result column goes to it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	#End Region	

	#Region "JoinsProxy"
	''' <summary>
	''' Registered with the Query by the entity's Joins property. Indexing it by alias gives a
	''' JoinClause view of that join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias rather than throwing. For a known alias, every call
		''' builds a new JoinClause over the same JoinParameter.
		''' </summary>
		Public Overloads Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	#End Region	

End Class
