' Maps the HistoricoProcesso table onto a recordset-backed entity. Typed and string-form
' properties read and write the current row's nine columns, and the load, insert, update and
' delete commands are built as parameterised SQL text over those same columns. The Parameters
' factory, the ColumnNames constants and the append order in CreateParameters tie these pieces
' together, and every parameter name is '@' followed by its column name. Info objects carry row
' values in and out: AddNew, Insert and Alter validate them first, and Delete also removes the
' matching row from the loaded recordset when it is present. Where, Aggregate and Joins are
' builders created on first use that register conditions on the base Query object, caching one
' condition per column until reset.
#Region "Usings"

Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

''' <summary>
''' Every SQL string in this class is built from QuerySource. The Info-based methods expect a
''' HistoricoProcessoInfo that exposes the same nine columns.
''' </summary>
Public MustInherit Class _HistoricoProcesso
	Inherits SqlClientEntity

	Public Sub New()
		' LoadAll uses this table name unbracketed; LoadByPrimaryKey, insert and delete wrap it in
		' square brackets.
		Me.QuerySource = "HistoricoProcesso"
	End Sub
	''' <summary>
	''' Adds a blank row through the base class. The Info overload further down decides between this
	''' call and reusing a row that already has the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		' parametros is Nothing because the statement has no placeholders, so every row of the
		' table is loaded with no filter.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads by the three-part key. The values go into parametros, keyed by Parameter objects built
	''' on demand. CriaDeclaracaoParametros turns them into a declaration prefix, and the predicate
	''' comes from GetWherePrimaryKey. The combined text is sent as adCmdText together with the same
	''' parametros.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Hpro As Int32, ByVal Empresa_Hpro As Int16, ByVal Obra_Hpro As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary

		Dim sb As New System.Text.StringBuilder
		sb.Append("")

		' ListDictionary keeps insertion order, so the declaration lists the key parameters as
		' Empresa, Obra, Codigo. GetPrimaryKeyFields reports the same three columns in the order
		' Codigo, Empresa, Obra.
		parametros.Add(_HistoricoProcesso.Parameters.Empresa_Hpro, Empresa_Hpro)
		parametros.Add(_HistoricoProcesso.Parameters.Obra_Hpro, Obra_Hpro)
		parametros.Add(_HistoricoProcesso.Parameters.Codigo_Hpro, Codigo_Hpro)

		Dim strDecl As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		strDecl &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sb.ToString

		Dim pk As String = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(strDecl & pk, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Cached instance for ColumnNamesCOM, created on the first call and reused for the life of the
	''' entity.
	''' </summary>
	Private vr As HistoricoProcessoColumnNames

	''' <summary>
	''' Gives COM clients the column names as instance properties, because ColumnNames holds only
	''' constants and is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As HistoricoProcessoColumnNames
		If vr Is Nothing Then
			vr = New HistoricoProcessoColumnNames
		End If
		Return vr
	End Function

	''' <summary>
	''' Factory for each column's ADO parameter. Each getter calls CriaADODBAParameter again on
	''' every access rather than returning a stored object. GetInsertCommand and AddJoinCondition
	''' strip the '@' from these names to recover column names, so a name and its column must stay
	''' in step.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Hpro", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_Hpro() As UAUADODB.Parameter
			Get
				' Obra_Hpro is declared VarChar of size 5 and Usuario_Hpro VarChar of size 8. The
				' integer, smallint and datetime parameters pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Hpro", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Codigo_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Hpro", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumOc_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOc_Hpro", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumProc_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Hpro", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumParc_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Hpro", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Preco_Hpro() As UAUADODB.Parameter
			Get
				' This is the only parameter built from UAUADODB.DataTypeEnum rather than
				' SqlDbType, with 18 and 6 as extra arguments; it pairs with the Double property
				' Preco_Hpro.
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_Hpro", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property DtAtividade_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAtividade_Hpro", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Usuario_Hpro() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_Hpro", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-exposed wrapper. Each property returns the matching ColumnNames constant, so COM and
	''' .NET callers see identical strings.
	''' </summary>
	<ComClass()> _
	Public Class HistoricoProcessoColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Empresa_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.Empresa_Hpro
			End Get
		End Property

		Public ReadOnly Property Obra_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.Obra_Hpro
			End Get
		End Property

		Public ReadOnly Property Codigo_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.Codigo_Hpro
			End Get
		End Property

		Public ReadOnly Property NumOc_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.NumOc_Hpro
			End Get
		End Property

		Public ReadOnly Property NumProc_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.NumProc_Hpro
			End Get
		End Property

		Public ReadOnly Property NumParc_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.NumParc_Hpro
			End Get
		End Property

		Public ReadOnly Property Preco_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.Preco_Hpro
			End Get
		End Property

		Public ReadOnly Property DtAtividade_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.DtAtividade_Hpro
			End Get
		End Property

		Public ReadOnly Property Usuario_Hpro() As String
			Get
				Return _HistoricoProcesso.ColumnNames.Usuario_Hpro
			End Get
		End Property

	End Class


	''' <summary>
	''' These constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the where
	''' and aggregate builders, so each must equal the database column name exactly.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Empresa_Hpro As String = "Empresa_Hpro"
		Public Const Obra_Hpro As String = "Obra_Hpro"
		Public Const Codigo_Hpro As String = "Codigo_Hpro"
		Public Const NumOc_Hpro As String = "NumOc_Hpro"
		Public Const NumProc_Hpro As String = "NumProc_Hpro"
		Public Const NumParc_Hpro As String = "NumParc_Hpro"
		Public Const Preco_Hpro As String = "Preco_Hpro"
		Public Const DtAtividade_Hpro As String = "DtAtividade_Hpro"
		Public Const Usuario_Hpro As String = "Usuario_Hpro"

	End Class

	''' <summary>
	''' One ADO Field slot per column. Each typed property hands its slot and its column name to
	''' GetField together, so the slot and the name in each pair must belong to the same column.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_Hpro As UAUADODB.Field
		Public Property Obra_Hpro As UAUADODB.Field
		Public Property Codigo_Hpro As UAUADODB.Field
		Public Property NumOc_Hpro As UAUADODB.Field
		Public Property NumProc_Hpro As UAUADODB.Field
		Public Property NumParc_Hpro As UAUADODB.Field
		Public Property Preco_Hpro As UAUADODB.Field
		Public Property DtAtividade_Hpro As UAUADODB.Field
		Public Property Usuario_Hpro As UAUADODB.Field
	End Class
	''' <summary>
	''' Instance member. Inside GetInsertCommand the local StringBuilder named fields shadows it, so
	''' that method cannot reach these slots by this name.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' Each typed accessor pairs a base helper of matching CLR type with the column's Field:
	''' GetShort/SetShort for SmallInt, GetInteger for Int, GetDouble, GetDateTime and GetString.
	''' Changing a column's SQL type means changing both the property type and these helper calls.
	''' </summary>
	Public Overridable Property Empresa_Hpro() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Hpro, _HistoricoProcesso.ColumnNames.Empresa_Hpro))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Hpro, _HistoricoProcesso.ColumnNames.Empresa_Hpro), value)
		End Set
	End Property
	Public Overridable Property Obra_Hpro() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Hpro, _HistoricoProcesso.ColumnNames.Obra_Hpro))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Hpro, _HistoricoProcesso.ColumnNames.Obra_Hpro), value)
		End Set
	End Property
	Public Overridable Property Codigo_Hpro() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_Hpro, _HistoricoProcesso.ColumnNames.Codigo_Hpro))
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Codigo_Hpro, _HistoricoProcesso.ColumnNames.Codigo_Hpro), value)
		End Set
	End Property
	Public Overridable Property NumOc_Hpro() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOc_Hpro, _HistoricoProcesso.ColumnNames.NumOc_Hpro))
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumOc_Hpro, _HistoricoProcesso.ColumnNames.NumOc_Hpro), value)
		End Set
	End Property
	Public Overridable Property NumProc_Hpro() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Hpro, _HistoricoProcesso.ColumnNames.NumProc_Hpro))
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_Hpro, _HistoricoProcesso.ColumnNames.NumProc_Hpro), value)
		End Set
	End Property
	Public Overridable Property NumParc_Hpro() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumParc_Hpro, _HistoricoProcesso.ColumnNames.NumParc_Hpro))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumParc_Hpro, _HistoricoProcesso.ColumnNames.NumParc_Hpro), value)
		End Set
	End Property
	''' <summary>
	''' Price is read and written as Double, in line with the adDouble parameter used for inserts
	''' and filters.
	''' </summary>
	Public Overridable Property Preco_Hpro() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_Hpro, _HistoricoProcesso.ColumnNames.Preco_Hpro))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_Hpro, _HistoricoProcesso.ColumnNames.Preco_Hpro), value)
		End Set
	End Property
	Public Overridable Property DtAtividade_Hpro() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtAtividade_Hpro, _HistoricoProcesso.ColumnNames.DtAtividade_Hpro))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtAtividade_Hpro, _HistoricoProcesso.ColumnNames.DtAtividade_Hpro), value)
		End Set
	End Property
	Public Overridable Property Usuario_Hpro() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Usuario_Hpro, _HistoricoProcesso.ColumnNames.Usuario_Hpro))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Usuario_Hpro, _HistoricoProcesso.ColumnNames.Usuario_Hpro), value)
		End Set
	End Property


	''' <summary>
	''' String-form accessors. When the column is null, the getter returns String.Empty without
	''' calling the typed getter. The setter treats String.Empty as a request to null the column;
	''' any other text is converted by the matching SetXAsString helper and stored through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_Empresa_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.Empresa_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Hpro, _HistoricoProcesso.ColumnNames.Empresa_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			' Visual Basic string equality treats Nothing as equal to "", so assigning Nothing
			' here also nulls the column.
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.Empresa_Hpro)
			Else
				' Example: "12" is converted by SetShortAsString and then written through
				' Empresa_Hpro. If that helper throws, the assignment never runs and the column
				' keeps its previous value.
				Me.Empresa_Hpro = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.Obra_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Hpro, _HistoricoProcesso.ColumnNames.Obra_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			' Because of the same empty-string rule, Obra_Hpro and Usuario_Hpro can never receive
			' '' through these s_ properties; an empty value always becomes null.
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.Obra_Hpro)
			Else
				Me.Obra_Hpro = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Codigo_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.Codigo_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_Hpro, _HistoricoProcesso.ColumnNames.Codigo_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.Codigo_Hpro)
			Else
				Me.Codigo_Hpro = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumOc_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.NumOc_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOc_Hpro, _HistoricoProcesso.ColumnNames.NumOc_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.NumOc_Hpro)
			Else
				Me.NumOc_Hpro = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumProc_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.NumProc_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Hpro, _HistoricoProcesso.ColumnNames.NumProc_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.NumProc_Hpro)
			Else
				Me.NumProc_Hpro = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumParc_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.NumParc_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_Hpro, _HistoricoProcesso.ColumnNames.NumParc_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.NumParc_Hpro)
			Else
				Me.NumParc_Hpro = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Preco_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.Preco_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_Hpro, _HistoricoProcesso.ColumnNames.Preco_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.Preco_Hpro)
			Else
				Me.Preco_Hpro = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DtAtividade_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.DtAtividade_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAtividade_Hpro, _HistoricoProcesso.ColumnNames.DtAtividade_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.DtAtividade_Hpro)
			Else
				' SetDateTimeAsString decides which date texts it accepts. This property only adds
				' the empty-string-to-null rule on top.
				Me.DtAtividade_Hpro = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Usuario_Hpro() As String
		Get
			If Me.IsColumnNull(_HistoricoProcesso.ColumnNames.Usuario_Hpro) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_Hpro, _HistoricoProcesso.ColumnNames.Usuario_Hpro))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcesso.ColumnNames.Usuario_Hpro)
			Else
				Me.Usuario_Hpro = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created once per entity by the Where property and shared by every caller, so cached
	''' per-column conditions accumulate until WhereClauseReset runs.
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
	''' Same single-instance rule as _whereClause; aggregates accumulate until AggregateClauseReset.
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
	''' Builds a positional INSERT over all nine columns. Column names are recovered from the
	''' parameter names with '@' removed, and one '?' is written per parameter, so values bind in
	''' the order CreateParameters appended them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim fields As New Text.StringBuilder
		Dim args As New Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each q As UAUADODB.Parameter In cmd.Parameters
			fields.Append("[")
			fields.Append(q.Name.Replace("@", ""))
			fields.Append("],")
			args.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each builder. With nine
		' parameters, args is "?,?,?,?,?,?,?,?,?" and fields ends in "[Usuario_Hpro]". An empty
		' list would give a length of -1, but CreateParameters always appends nine parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), args.ToString(0, args.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert. GetSQLUpdate builds the statement text from
	''' that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended. The declaration prefix is built from the
	''' command, and the DELETE predicate comes from GetWherePrimaryKey, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sb As New Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Empresa_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Obra_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Codigo_Hpro)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This append order is the column order of the INSERT text and of its '?' placeholders. Keep
	''' every column present exactly once, and in one order, whenever this list changes.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Empresa_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Obra_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Codigo_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.NumOc_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.NumProc_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.NumParc_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Preco_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.DtAtividade_Hpro)
		cmd.Parameters.Append(_HistoricoProcesso.Parameters.Usuario_Hpro)
	End Sub

	''' <summary>
	''' Key columns reported to the base class. They are the same three that LoadByPrimaryKey,
	''' GetDeleteCommand and both Delete overloads supply.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim pks As String() = {ColumnNames.Codigo_Hpro, ColumnNames.Empresa_Hpro, ColumnNames.Obra_Hpro}
		Return pks
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with the index. An
	''' index of zero or below leaves the cursor on the first row. An index at or beyond
	''' RowCount steps RowCount - 1 times from the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Example with RowCount 3: an Index of 5 takes this branch, rewinds and calls MoveNext
		' twice, ending on the third row. With RowCount 0 and Index 0 the code also lands here,
		' and the loop bound of -1 skips every step.
		If Index >= Me.RowCount Then
			Rewind()
			Dim i As Integer = 0
			Do While i < Me.RowCount - 1
				Me.MoveNext()
				i = i + 1
			Loop
		Else

			If Index <= 0 Then
				Rewind()
			Else
				Rewind()
				Dim i As Integer = 0
				' Index is zero-based: an Index of 2 calls MoveNext twice from the first row and
				' lands on the third.
				Do While i < Index
					Me.MoveNext()
					i = i + 1
				Loop
			End If

		End If

	End Sub

	''' <summary>
	''' Created on the first read of Joins and handed to the base Query only then, so the query and
	''' this entity share one join list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	'****** VALIDAÇÕES **************** ************************************************************************	
	Private Sub ValidaDados(ByVal objHistoricoProcessoInfo As HistoricoProcessoInfo)
		' The Catch only rethrows with Throw, which keeps the original exception and stack trace,
		' so validation errors reach the caller unchanged.
		Try
			ValidaDadosNotNull(objHistoricoProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Both Delete overloads call this with the key values before anything is removed, so a check
	''' placed in the Try block runs ahead of the deletion. The block holds no statements, so every
	''' key passes.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Codigo_Hpro As Int32, ByVal Empresa_Hpro As Int16, ByVal Obra_Hpro As String)
		Try

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the names of required values that are Nothing into a comma-terminated list and
	''' throws ExceptionValoresInvalidos when the list is not empty. Only Obra_Hpro is tested here:
	''' a missing Obra gives the list "Obra_Hpro,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHistoricoProcessoInfo As HistoricoProcessoInfo)
		Dim strCampoNull As String = ""
		Try

			If objHistoricoProcessoInfo.Obra_Hpro Is Nothing Then strCampoNull = strCampoNull & "Obra_Hpro,"

			If strCampoNull <> "" Then
				' The first argument is an empty string; the list of offending columns travels in
				' the second.
				Throw New ExceptionValoresInvalidos("", strCampoNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'------------------------------------------------------------------------------------------------------------------------
	
	 Public Overloads Sub AddNew(ByVal objHistoricoProcessoInfo As HistoricoProcessoInfo)
			' Behaves as an upsert into the loaded recordset. With rows present, FindByPrimaryKey
			' searches for the Info's key and a row is added only when the search ends at EOF;
			' with no rows, a row is added directly. Either way the current row then receives the
			' Info values, so a row with the same key is overwritten in place rather than
			' duplicated.
			Try

					ValidaDados(objHistoricoProcessoInfo)
					If Me.RowCount <> 0 Then
						MyBase.FindByPrimaryKey(objHistoricoProcessoInfo)
						If Me.DefaultView.EOF Then MyBase.AddNew()
					Else
						MyBase.AddNew()
					End If

					' The three key columns are copied without a null check. The other six follow
					' the Info object's null state, so a null there nulls this row's column
					' instead of writing a default value.
					Me.Empresa_Hpro = objHistoricoProcessoInfo.Empresa_Hpro
					Me.Obra_Hpro = objHistoricoProcessoInfo.Obra_Hpro
					Me.Codigo_Hpro = objHistoricoProcessoInfo.Codigo_Hpro
				' Column names come from the Info object's ColumnNames(). They must be the same
				' strings as this class's constants for SetColumnNull to hit the right column.
				If objHistoricoProcessoInfo.IsColumnNull(objHistoricoProcessoInfo.ColumnNames().NumOc_Hpro) Then
					Me.SetColumnNull(objHistoricoProcessoInfo.ColumnNames().NumOc_Hpro)
				Else
					Me.NumOc_Hpro = objHistoricoProcessoInfo.NumOc_Hpro
				End If
				If objHistoricoProcessoInfo.IsColumnNull(objHistoricoProcessoInfo.ColumnNames().NumProc_Hpro) Then
					Me.SetColumnNull(objHistoricoProcessoInfo.ColumnNames().NumProc_Hpro)
				Else
					Me.NumProc_Hpro = objHistoricoProcessoInfo.NumProc_Hpro
				End If
				If objHistoricoProcessoInfo.IsColumnNull(objHistoricoProcessoInfo.ColumnNames().NumParc_Hpro) Then
					Me.SetColumnNull(objHistoricoProcessoInfo.ColumnNames().NumParc_Hpro)
				Else
					Me.NumParc_Hpro = objHistoricoProcessoInfo.NumParc_Hpro
				End If
				If objHistoricoProcessoInfo.IsColumnNull(objHistoricoProcessoInfo.ColumnNames().Preco_Hpro) Then
					Me.SetColumnNull(objHistoricoProcessoInfo.ColumnNames().Preco_Hpro)
				Else
					Me.Preco_Hpro = objHistoricoProcessoInfo.Preco_Hpro
				End If
				If objHistoricoProcessoInfo.IsColumnNull(objHistoricoProcessoInfo.ColumnNames().DtAtividade_Hpro) Then
					Me.SetColumnNull(objHistoricoProcessoInfo.ColumnNames().DtAtividade_Hpro)
				Else
					Me.DtAtividade_Hpro = objHistoricoProcessoInfo.DtAtividade_Hpro
				End If
				If objHistoricoProcessoInfo.IsColumnNull(objHistoricoProcessoInfo.ColumnNames().Usuario_Hpro) Then
					Me.SetColumnNull(objHistoricoProcessoInfo.ColumnNames().Usuario_Hpro)
				Else
					Me.Usuario_Hpro = objHistoricoProcessoInfo.Usuario_Hpro
				End If
			Catch ex As Exception
				Throw
			End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an Info whose Obra_Hpro is Nothing is rejected
	''' before the base class sees it.
	''' </summary>
	Public Overloads Sub Insert(ByVal objHistoricoProcessoInfo As HistoricoProcessoInfo)
		Try
			ValidaDados(objHistoricoProcessoInfo)
			MyBase.Insert(objHistoricoProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	
	  ''' <summary>
	  ''' Same sequence as Insert: validation first, then the base Alter with the whole Info object.
	  ''' </summary>
	  Public Overloads Sub Alter(ByVal objHistoricoProcessoInfo  As HistoricoProcessoInfo)
		Try

		   ValidaDados(objHistoricoProcessoInfo)
		   MyBase.Alter(objHistoricoProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	  End Sub

	''' <summary>
	''' Packs the three key values into a fresh Info and routes through the Info overload, so both
	''' paths share its recordset bookkeeping.
	''' </summary>
	Public Overloads Sub Delete(ByVal Codigo_Hpro As Int32, ByVal Empresa_Hpro As Int16, ByVal Obra_Hpro As String)
		Try

			ValidaDELETE(Codigo_Hpro, Empresa_Hpro, Obra_Hpro)

			Dim objInfo As New HistoricoProcessoInfo
			objInfo.Empresa_Hpro = Empresa_Hpro
			objInfo.Obra_Hpro = Obra_Hpro
			objInfo.Codigo_Hpro = Codigo_Hpro
			Me.Delete(objInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then keeps the loaded recordset in step. If rows are loaded,
	''' it saves the cursor position and filter, searches for the key, removes that row from
	''' DefaultView and accepts the change, then restores the position and filter. The save must
	''' come before FindByPrimaryKey because the search moves the cursor.
	''' </summary>
	Public Overloads Sub Delete(ByVal objHistoricoProcessoInfo As HistoricoProcessoInfo)
		Dim HistoricoProcesso As New HistoricoProcesso
		
		Try
			ValidaDELETE(objHistoricoProcessoInfo.Codigo_Hpro, objHistoricoProcessoInfo.Empresa_Hpro, objHistoricoProcessoInfo.Obra_Hpro)

			 MyBase.Delete(objHistoricoProcessoInfo)
				If MyBase.RowCount <> 0 Then
					MyBase.ArmazenarPosicaoEFiltro()
					Dim objInfo As New HistoricoProcessoInfo
					objInfo.Empresa_Hpro = objHistoricoProcessoInfo.Empresa_Hpro
					objInfo.Obra_Hpro = objHistoricoProcessoInfo.Obra_Hpro
					objInfo.Codigo_Hpro = objHistoricoProcessoInfo.Codigo_Hpro
					MyBase.FindByPrimaryKey(objInfo)
						' EOF after the search means the key is not in the loaded rows, so nothing
						' further is removed.
						If Not Me.DefaultView.EOF Then
						' Both the delete and AcceptChanges are limited by adAffectCurrent to the
						' row the search positioned on.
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
	''' Copies the current row into a new Info. On EOF or BOF nothing is copied and an Info with its
	''' default values is returned, so callers who must tell the two cases apart should check the
	''' cursor themselves.
	''' </summary>
	Public Function GetInfoData() As HistoricoProcessoInfo
		Dim objHistoricoProcessoInfo As New HistoricoProcessoInfo
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objHistoricoProcessoInfo.Empresa_Hpro = Me.Empresa_Hpro
			objHistoricoProcessoInfo.Obra_Hpro = Me.Obra_Hpro
			objHistoricoProcessoInfo.Codigo_Hpro = Me.Codigo_Hpro
			' Nullable columns are copied only when not null, leaving the Info's own value in
			' place otherwise; the three keys are copied unconditionally.
			If Not MyBase.IsColumnNull("NumOc_Hpro") Then
				objHistoricoProcessoInfo.NumOc_Hpro = Me.NumOc_Hpro
			End If
			If Not MyBase.IsColumnNull("NumProc_Hpro") Then
				objHistoricoProcessoInfo.NumProc_Hpro = Me.NumProc_Hpro
			End If
			If Not MyBase.IsColumnNull("NumParc_Hpro") Then
				objHistoricoProcessoInfo.NumParc_Hpro = Me.NumParc_Hpro
			End If
			If Not MyBase.IsColumnNull("Preco_Hpro") Then
				objHistoricoProcessoInfo.Preco_Hpro = Me.Preco_Hpro
			End If
			If Not MyBase.IsColumnNull("DtAtividade_Hpro") Then
				objHistoricoProcessoInfo.DtAtividade_Hpro = Me.DtAtividade_Hpro
			End If
			If Not MyBase.IsColumnNull("Usuario_Hpro") Then
				objHistoricoProcessoInfo.Usuario_Hpro = Me.Usuario_Hpro
			End If
		End If
		Return objHistoricoProcessoInfo
	End Function


#Region "WhereParameter TearOff's"
	''' <summary>
	''' Builds equality filters on the entity's Query. Each column property caches the
	''' WhereParameter it first gets from TearOff, so repeated reads return one object registered
	''' once. TearOff registers a new parameter on every read, which is how a second condition on
	''' the same column is added.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_Hpro() As WhereParameter
				Get
					' Every read builds a fresh Equal condition and registers it under
					' QuerySource; nothing here looks for an earlier one on the same column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Hpro, Parameters.Empresa_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Hpro, Parameters.Obra_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_Hpro, Parameters.Codigo_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOc_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOc_Hpro, Parameters.NumOc_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Hpro, Parameters.NumProc_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Hpro, Parameters.NumParc_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_Hpro, Parameters.Preco_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAtividade_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAtividade_Hpro, Parameters.DtAtividade_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_Hpro() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_Hpro, Parameters.Usuario_Hpro, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause; every registration goes through its
			''' _entity.Query.
			''' </summary>
			Private _clause as WhereClause
		End Class

		Public ReadOnly Property Empresa_Hpro() As WhereParameter 
			Get 
				' Example: reading Where.Codigo_Hpro twice registers one condition, while reading
				' Where.TearOff.Codigo_Hpro twice registers two.
				If _Empresa_Hpro_W Is Nothing Then
					_Empresa_Hpro_W = TearOff.Empresa_Hpro
				End If
				Return _Empresa_Hpro_W
			End Get
		End Property

		Public ReadOnly Property Obra_Hpro() As WhereParameter 
			Get 
				If _Obra_Hpro_W Is Nothing Then
					_Obra_Hpro_W = TearOff.Obra_Hpro
				End If
				Return _Obra_Hpro_W
			End Get
		End Property

		Public ReadOnly Property Codigo_Hpro() As WhereParameter 
			Get 
				If _Codigo_Hpro_W Is Nothing Then
					_Codigo_Hpro_W = TearOff.Codigo_Hpro
				End If
				Return _Codigo_Hpro_W
			End Get
		End Property

		Public ReadOnly Property NumOc_Hpro() As WhereParameter 
			Get 
				If _NumOc_Hpro_W Is Nothing Then
					_NumOc_Hpro_W = TearOff.NumOc_Hpro
				End If
				Return _NumOc_Hpro_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Hpro() As WhereParameter 
			Get 
				If _NumProc_Hpro_W Is Nothing Then
					_NumProc_Hpro_W = TearOff.NumProc_Hpro
				End If
				Return _NumProc_Hpro_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Hpro() As WhereParameter 
			Get 
				If _NumParc_Hpro_W Is Nothing Then
					_NumParc_Hpro_W = TearOff.NumParc_Hpro
				End If
				Return _NumParc_Hpro_W
			End Get
		End Property

		Public ReadOnly Property Preco_Hpro() As WhereParameter 
			Get 
				If _Preco_Hpro_W Is Nothing Then
					_Preco_Hpro_W = TearOff.Preco_Hpro
				End If
				Return _Preco_Hpro_W
			End Get
		End Property

		Public ReadOnly Property DtAtividade_Hpro() As WhereParameter 
			Get 
				If _DtAtividade_Hpro_W Is Nothing Then
					_DtAtividade_Hpro_W = TearOff.DtAtividade_Hpro
				End If
				Return _DtAtividade_Hpro_W
			End Get
		End Property

		Public ReadOnly Property Usuario_Hpro() As WhereParameter 
			Get 
				If _Usuario_Hpro_W Is Nothing Then
					_Usuario_Hpro_W = TearOff.Usuario_Hpro
				End If
				Return _Usuario_Hpro_W
			End Get
		End Property

		Private _Empresa_Hpro_W As WhereParameter = Nothing
		Private _Obra_Hpro_W As WhereParameter = Nothing
		Private _Codigo_Hpro_W As WhereParameter = Nothing
		Private _NumOc_Hpro_W As WhereParameter = Nothing
		Private _NumProc_Hpro_W As WhereParameter = Nothing
		Private _NumParc_Hpro_W As WhereParameter = Nothing
		Private _Preco_Hpro_W As WhereParameter = Nothing
		Private _DtAtividade_Hpro_W As WhereParameter = Nothing
		Private _Usuario_Hpro_W As WhereParameter = Nothing
		''' <summary>
		''' Clears the cached conditions and flushes the Query's where list together. Clearing only
		''' the caches would leave stale filters in the query; flushing only the query would leave
		''' properties returning conditions it no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_Hpro_W = Nothing
		_Obra_Hpro_W = Nothing
		_Codigo_Hpro_W = Nothing
		_NumOc_Hpro_W = Nothing
		_NumProc_Hpro_W = Nothing
		_NumParc_Hpro_W = Nothing
		_Preco_Hpro_W = Nothing
		_DtAtividade_Hpro_W = Nothing
		_Usuario_Hpro_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
       
		''' <summary>
		''' TearOffWhereParameter reads this private field through its _clause reference, which
		''' Visual Basic allows for members of the containing class.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

#End Region	

#Region "Aggregate Parameter TearOff's"
	''' <summary>
	''' Follows the same caching pattern as WhereClause, but registers AggregateParameter objects
	''' through AddAggregateParameter, and these are not tagged with QuerySource.
	''' </summary>
	<ComVisible(False)>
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

	Public ReadOnly Property Empresa_Hpro() As AggregateParameter
		Get
			If _Empresa_Hpro_W Is Nothing Then
				_Empresa_Hpro_W = TearOff.Empresa_Hpro
			End If
			Return _Empresa_Hpro_W
		End Get
	End Property

	Public ReadOnly Property Obra_Hpro() As AggregateParameter
		Get
			If _Obra_Hpro_W Is Nothing Then
				_Obra_Hpro_W = TearOff.Obra_Hpro
			End If
			Return _Obra_Hpro_W
		End Get
	End Property

	Public ReadOnly Property Codigo_Hpro() As AggregateParameter
		Get
			If _Codigo_Hpro_W Is Nothing Then
				_Codigo_Hpro_W = TearOff.Codigo_Hpro
			End If
			Return _Codigo_Hpro_W
		End Get
	End Property

	Public ReadOnly Property NumOc_Hpro() As AggregateParameter
		Get
			If _NumOc_Hpro_W Is Nothing Then
				_NumOc_Hpro_W = TearOff.NumOc_Hpro
			End If
			Return _NumOc_Hpro_W
		End Get
	End Property

	Public ReadOnly Property NumProc_Hpro() As AggregateParameter
		Get
			If _NumProc_Hpro_W Is Nothing Then
				_NumProc_Hpro_W = TearOff.NumProc_Hpro
			End If
			Return _NumProc_Hpro_W
		End Get
	End Property

	Public ReadOnly Property NumParc_Hpro() As AggregateParameter
		Get
			If _NumParc_Hpro_W Is Nothing Then
				_NumParc_Hpro_W = TearOff.NumParc_Hpro
			End If
			Return _NumParc_Hpro_W
		End Get
	End Property

	Public ReadOnly Property Preco_Hpro() As AggregateParameter
		Get
			If _Preco_Hpro_W Is Nothing Then
				_Preco_Hpro_W = TearOff.Preco_Hpro
			End If
			Return _Preco_Hpro_W
		End Get
	End Property

	Public ReadOnly Property DtAtividade_Hpro() As AggregateParameter
		Get
			If _DtAtividade_Hpro_W Is Nothing Then
				_DtAtividade_Hpro_W = TearOff.DtAtividade_Hpro
			End If
			Return _DtAtividade_Hpro_W
		End Get
	End Property

	Public ReadOnly Property Usuario_Hpro() As AggregateParameter
		Get
			If _Usuario_Hpro_W Is Nothing Then
				_Usuario_Hpro_W = TearOff.Usuario_Hpro
			End If
			Return _Usuario_Hpro_W
		End Get
	End Property

		Private _Empresa_Hpro_W As AggregateParameter = Nothing
		Private _Obra_Hpro_W As AggregateParameter = Nothing
		Private _Codigo_Hpro_W As AggregateParameter = Nothing
		Private _NumOc_Hpro_W As AggregateParameter = Nothing
		Private _NumProc_Hpro_W As AggregateParameter = Nothing
		Private _NumParc_Hpro_W As AggregateParameter = Nothing
		Private _Preco_Hpro_W As AggregateParameter = Nothing
		Private _DtAtividade_Hpro_W As AggregateParameter = Nothing
		Private _Usuario_Hpro_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the nine cached aggregates and flushes the Query's aggregate list in one step,
		''' mirroring WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Hpro_W = Nothing
		_Obra_Hpro_W = Nothing
		_Codigo_Hpro_W = Nothing
		_NumOc_Hpro_W = Nothing
		_NumProc_Hpro_W = Nothing
		_NumParc_Hpro_W = Nothing
		_Preco_Hpro_W = Nothing
		_DtAtividade_Hpro_W = Nothing
		_Usuario_Hpro_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	''' <summary>
	''' Although declared after the properties, these belong to AggregateClause;
	''' TearOffAggregateParameter reaches _entity through its _clause reference.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	<ComVisible(False)>
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property Empresa_Hpro() As AggregateParameter
		Get
			' A new aggregate is built and registered on every read. Only the caching properties
			' of AggregateClause limit it to one per column.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Hpro, Parameters.Empresa_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Hpro, Parameters.Obra_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Codigo_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Hpro, Parameters.Codigo_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumOc_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOc_Hpro, Parameters.NumOc_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumProc_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Hpro, Parameters.NumProc_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumParc_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Hpro, Parameters.NumParc_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Preco_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_Hpro, Parameters.Preco_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtAtividade_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAtividade_Hpro, Parameters.DtAtividade_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Usuario_Hpro() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_Hpro, Parameters.Usuario_Hpro)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
End Class
#End Region	

#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter from the entity's join list. Column conditions live in that parameter's
''' JoinConditions dictionary, keyed by column text, so asking for the same column twice returns the
''' existing condition.
''' </summary>
<ComVisible(False)>
Public Class JoinClause

#Region "JoinParameter TearOff's"
	<ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
			Public ReadOnly Property Empresa_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					' Unlike the where tear-off, this looks the column up first and creates and
					' adds a condition only when the key is absent, so repeated reads never
					' duplicate a condition.
					If _clause.JoinConditions.ContainsKey("Empresa_Hpro") Then
						where = _clause.JoinConditions("Empresa_Hpro")
					Else
						' Arguments: the column name, its parameter, an empty string, Equal,
						' False, Nothing and the table name HistoricoProcesso. AddJoinCondition
						' below passes Nothing in that last position instead.
						where = New JoinCondition("Empresa_Hpro", Parameters.Empresa_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_Hpro") Then
						where = _clause.JoinConditions("Obra_Hpro")
					Else
						where = New JoinCondition("Obra_Hpro", Parameters.Obra_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Codigo_Hpro") Then
						where = _clause.JoinConditions("Codigo_Hpro")
					Else
						where = New JoinCondition("Codigo_Hpro", Parameters.Codigo_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOc_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumOc_Hpro") Then
						where = _clause.JoinConditions("NumOc_Hpro")
					Else
						where = New JoinCondition("NumOc_Hpro", Parameters.NumOc_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumProc_Hpro") Then
						where = _clause.JoinConditions("NumProc_Hpro")
					Else
						where = New JoinCondition("NumProc_Hpro", Parameters.NumProc_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumParc_Hpro") Then
						where = _clause.JoinConditions("NumParc_Hpro")
					Else
						where = New JoinCondition("NumParc_Hpro", Parameters.NumParc_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Preco_Hpro") Then
						where = _clause.JoinConditions("Preco_Hpro")
					Else
						where = New JoinCondition("Preco_Hpro", Parameters.Preco_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAtividade_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtAtividade_Hpro") Then
						where = _clause.JoinConditions("DtAtividade_Hpro")
					Else
						where = New JoinCondition("DtAtividade_Hpro", Parameters.DtAtividade_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_Hpro() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Usuario_Hpro") Then
						where = _clause.JoinConditions("Usuario_Hpro")
					Else
						where = New JoinCondition("Usuario_Hpro", Parameters.Usuario_Hpro, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcesso")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


		Private _clause as JoinParameter
	End Class
#End Region	

	''' <summary>
	''' Every member dereferences _joinparameter, so a Nothing argument fails on first use rather
	''' than here.
	''' </summary>
	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	''' <summary>
	''' Created once per JoinClause instance and bound to the same JoinParameter as the clause.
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
	''' Result columns are kept by the JoinParameter itself; ClearResultColumn below empties that
	''' same list.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the dictionary and the nine cached handles together. Otherwise the cached properties
	''' would keep returning conditions no longer held in JoinConditions.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Empresa_Hpro_J = Nothing
		_Obra_Hpro_J = Nothing
		_Codigo_Hpro_J = Nothing
		_NumOc_Hpro_J = Nothing
		_NumProc_Hpro_J = Nothing
		_NumParc_Hpro_J = Nothing
		_Preco_Hpro_J = Nothing
		_DtAtividade_Hpro_J = Nothing
		_Usuario_Hpro_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		Dim jc As JoinCondition
		Dim FromColumn As String

		If FromJoinClause Is Nothing Then
			FromColumn = ColumnParameter.Name.Replace("@", "")
		Else
			FromColumn = string.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
		End If

		If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
			jc = _joinparameter.JoinConditions(FromColumn)	
		Else
			jc = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(jc)
		End If
		Return jc
	End Function


	''' <summary>
	''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so this
	''' cache lasts only while the caller keeps the instance, but the dictionary check in TearOff
	''' still prevents duplicates.
	''' </summary>
	Public ReadOnly Property Empresa_Hpro() As JoinCondition
		Get
			If _Empresa_Hpro_J Is Nothing Then
				_Empresa_Hpro_J = TearOff.Empresa_Hpro
			End If
			Return _Empresa_Hpro_J
		End Get
	End Property

	Public ReadOnly Property Obra_Hpro() As JoinCondition
		Get
			If _Obra_Hpro_J Is Nothing Then
				_Obra_Hpro_J = TearOff.Obra_Hpro
			End If
			Return _Obra_Hpro_J
		End Get
	End Property

	Public ReadOnly Property Codigo_Hpro() As JoinCondition
		Get
			If _Codigo_Hpro_J Is Nothing Then
				_Codigo_Hpro_J = TearOff.Codigo_Hpro
			End If
			Return _Codigo_Hpro_J
		End Get
	End Property

	Public ReadOnly Property NumOc_Hpro() As JoinCondition
		Get
			If _NumOc_Hpro_J Is Nothing Then
				_NumOc_Hpro_J = TearOff.NumOc_Hpro
			End If
			Return _NumOc_Hpro_J
		End Get
	End Property

	Public ReadOnly Property NumProc_Hpro() As JoinCondition
		Get
			If _NumProc_Hpro_J Is Nothing Then
				_NumProc_Hpro_J = TearOff.NumProc_Hpro
			End If
			Return _NumProc_Hpro_J
		End Get
	End Property

	Public ReadOnly Property NumParc_Hpro() As JoinCondition
		Get
			If _NumParc_Hpro_J Is Nothing Then
				_NumParc_Hpro_J = TearOff.NumParc_Hpro
			End If
			Return _NumParc_Hpro_J
		End Get
	End Property

	Public ReadOnly Property Preco_Hpro() As JoinCondition
		Get
			If _Preco_Hpro_J Is Nothing Then
				_Preco_Hpro_J = TearOff.Preco_Hpro
			End If
			Return _Preco_Hpro_J
		End Get
	End Property

	Public ReadOnly Property DtAtividade_Hpro() As JoinCondition
		Get
			If _DtAtividade_Hpro_J Is Nothing Then
				_DtAtividade_Hpro_J = TearOff.DtAtividade_Hpro
			End If
			Return _DtAtividade_Hpro_J
		End Get
	End Property

	Public ReadOnly Property Usuario_Hpro() As JoinCondition
		Get
			If _Usuario_Hpro_J Is Nothing Then
				_Usuario_Hpro_J = TearOff.Usuario_Hpro
			End If
			Return _Usuario_Hpro_J
		End Get
	End Property

	Private _Empresa_Hpro_J As JoinCondition = Nothing
	Private _Obra_Hpro_J As JoinCondition = Nothing
	Private _Codigo_Hpro_J As JoinCondition = Nothing
	Private _NumOc_Hpro_J As JoinCondition = Nothing
	Private _NumProc_Hpro_J As JoinCondition = Nothing
	Private _NumParc_Hpro_J As JoinCondition = Nothing
	Private _Preco_Hpro_J As JoinCondition = Nothing
	Private _DtAtividade_Hpro_J As JoinCondition = Nothing
	Private _Usuario_Hpro_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter

End Class

''' <summary>
''' Typed view over the join list that the Joins property hands to the base Query.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Wraps the stored JoinParameter in a new JoinClause on every call when the alias exists, and
	''' returns Nothing for an unknown alias, so callers must check the result before chaining
	''' column properties.
	''' </summary>
	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
