' Maps rows of the PixTransacaoCobParcelas table onto a recordset-backed entity built on
' SqlClientEntity, with a typed and a string accessor for each column, SQL builders for insert,
' update and delete, and validation wrappers around the base data calls. Callers load rows with
' LoadAll, LoadByPrimaryKey or the Where, Aggregate and Joins builders, move through them with
' Item, and read or write the current row. PixTransacaoCobParcelasInfo carries one row's values in
' and out through AddNew, Insert, Alter, Delete and GetInfoData. The nested Parameters class
' supplies the named parameters shared by the command builders and the query clauses, and
' ColumnNames supplies the column-name constants used by the accessors and clauses.
' CreateParameters fixes the parameter order, and the positional placeholders of the insert text
' depend on that order.
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text


Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Holds the column accessors, the command builders and the query-clause helpers for one table. It
''' is MustInherit, so an instance is always reached through a derived class; the info-based methods
''' validate their input before delegating to the base entity.
''' </summary>
Public MustInherit Class _PixTransacaoCobParcelas
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name spliced into every statement built here (LoadAll,
		' LoadByPrimaryKey, insert, delete) and passed when where parameters are registered. The
		' join tear-offs repeat the same name as a string literal, so a rename has to change both
		' places.
		Me.QuerySource = "PixTransacaoCobParcelas"
	End Sub

	''' <summary>
	''' Only forwards to the base; the overload that takes an info object is the one that validates
	''' and copies values into the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		' No parameters and no filter are passed, so the whole table is selected; the Boolean
		' result is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters)
	End Function

	Public Overridable Function LoadByPrimaryKey(id_ptcp As Long) As Boolean
		Dim parameters As ListDictionary = New ListDictionary
		Dim where As String = ""

		' Only the key parameter goes into the list, so the declaration prefix built next covers
		' that single value.
		parameters.Add(_PixTransacaoCobParcelas.Parameters.Id_ptcp, id_ptcp)

		' CriaDeclaracaoParametros turns the parameter list into SQL text placed ahead of the
		' SELECT; GetDeleteCommand builds its prefix with the same helper from its command's
		' parameters.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point where is still the empty string, so this text ends in "WHERE ". The key
		' predicate is read on the next line and appended in the LoadFromSql call, giving "...
		' WHERE <key predicate>". Reading it before this line would put the predicate into the
		' statement twice.
		sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = Me.GetWherePrimaryKey

		Return MyBase.LoadFromSql(sql & where, parameters)
	End Function
	''' <summary>
	''' Backing field for ColumnNamesCOM; stays Nothing until the first call.
	''' </summary>
	Private m_columnNames As PixTransacaoCobParcelasColumnNames
	''' <summary>
	''' Returns one instance per entity, created on the first call and reused afterwards. It exposes
	''' the ColumnNames constants as instance properties, which COM clients can reach even though
	''' ColumnNames itself is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As PixTransacaoCobParcelasColumnNames

		If m_columnNames Is Nothing Then
			m_columnNames = New PixTransacaoCobParcelasColumnNames()
		End If

		Return m_columnNames

	End Function


	''' <summary>
	''' One Field slot per column. Every typed accessor hands its slot and its column name to
	''' GetField, so the slot and the name must refer to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' The typed properties all follow one pattern: GetField resolves the column of the current row
	''' and the base helper for the column type (GetLong, GetString, GetInteger and so on) reads or
	''' writes it. Id_ptcp is the identity column; AddNew(info) never copies it, and the insert
	''' command binds it as an output parameter.
	''' </summary>
	Public Overridable Property Id_ptcp() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Id_ptcp, ColumnNames.Id_ptcp))
		End Get
		Set(value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Id_ptcp, ColumnNames.Id_ptcp), value)
		End Set
	End Property

	Public Overridable Property Id_Ptc() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Id_Ptc, ColumnNames.Id_Ptc))
		End Get
		Set(value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Id_Ptc, ColumnNames.Id_Ptc), value)
		End Set
	End Property

	''' <summary>
	''' Its command parameter is declared VarChar with size 5, so the value written here has to fit
	''' that size when the row is saved.
	''' </summary>
	Public Overridable Property Obra_Ptcp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Ptcp, ColumnNames.Obra_Ptcp))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Ptcp, ColumnNames.Obra_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' Integer column; its command parameter is declared SqlDbType.Int with size 0.
	''' </summary>
	Public Overridable Property NumVend_Ptcp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_Ptcp, ColumnNames.NumVend_Ptcp))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_Ptcp, ColumnNames.NumVend_Ptcp), value)
		End Set
	End Property

	Public Overridable Property NumParc_Ptcp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_Ptcp, ColumnNames.NumParc_Ptcp))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_Ptcp, ColumnNames.NumParc_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' Its command parameter is declared VarChar with size 3. Like Obra_Ptcp, a value of Nothing
	''' makes ValidaDadosNotNull reject the info object.
	''' </summary>
	Public Overridable Property Tipo_Ptcp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Ptcp, ColumnNames.Tipo_Ptcp))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_Ptcp, ColumnNames.Tipo_Ptcp), value)
		End Set
	End Property

	Public Overridable Property NumParcGer_Ptcp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_Ptcp, ColumnNames.NumParcGer_Ptcp))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_Ptcp, ColumnNames.NumParcGer_Ptcp), value)
		End Set
	End Property

	Public Overridable Property Empresa_Ptcp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Empresa_Ptcp, ColumnNames.Empresa_Ptcp))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Empresa_Ptcp, ColumnNames.Empresa_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' The only DateTime column. ValidaDadosNotNull checks it before every AddNew(info), Insert and
	''' Alter.
	''' </summary>
	Public Overridable Property DataVencimento_Ptcp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencimento_Ptcp, ColumnNames.DataVencimento_Ptcp))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataVencimento_Ptcp, ColumnNames.DataVencimento_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' Double column whose parameter goes through the DataTypeEnum.adDouble overload with the extra
	''' numbers 18 and 6, unlike the SqlDbType-based parameters of the other columns.
	''' </summary>
	Public Overridable Property ValorParcela_Ptcp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorParcela_Ptcp, ColumnNames.ValorParcela_Ptcp))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorParcela_Ptcp, ColumnNames.ValorParcela_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' Boolean column bound as SqlDbType.Bit.
	''' </summary>
	Public Overridable Property Antecipacao_Ptcp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Antecipacao_Ptcp, ColumnNames.Antecipacao_Ptcp))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Antecipacao_Ptcp, ColumnNames.Antecipacao_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' One of the two columns that AddNew(info) and GetInfoData treat as nullable: a null in the
	''' source is passed on as a null state rather than read through this typed getter.
	''' </summary>
	Public Overridable Property ValorAcrecimo_Ptcp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorAcrecimo_Ptcp, ColumnNames.ValorAcrecimo_Ptcp))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorAcrecimo_Ptcp, ColumnNames.ValorAcrecimo_Ptcp), value)
		End Set
	End Property

	''' <summary>
	''' The other nullable column, handled in AddNew(info) and GetInfoData the same way as
	''' ValorAcrecimo_Ptcp.
	''' </summary>
	Public Overridable Property ValorDesconto_Ptcp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesconto_Ptcp, ColumnNames.ValorDesconto_Ptcp))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDesconto_Ptcp, ColumnNames.ValorDesconto_Ptcp), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map String.Empty to a database null in both directions. Because VB's = on
	''' strings treats Nothing as equal to String.Empty, assigning Nothing also sets the column to
	''' null. A non-empty value is converted by SetLongAsString and then stored through the typed
	''' Id_ptcp setter, so it takes the same path as a direct assignment.
	''' </summary>
	Public Overridable Property s_Id_ptcp() As String
		Get
			' IsColumnNull is tested first, so a null column gives String.Empty and the typed
			' conversion helper is never called for it.
			If Me.IsColumnNull(ColumnNames.Id_ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_ptcp, ColumnNames.Id_ptcp))
			End If
		End Get
		Set(value As String)
			' Empty or Nothing clears the column with SetColumnNull instead of converting the
			' text.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Id_ptcp)
			Else
				Me.Id_ptcp = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null/text mapping as s_Id_ptcp, for the other Long column.
	''' </summary>
	Public Overridable Property s_Id_Ptc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Id_Ptc) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_Ptc, ColumnNames.Id_Ptc))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Id_Ptc)
			Else
				Me.Id_Ptc = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' String columns still go through GetStringAsString and SetStringAsString, so a string column
	''' follows the same conversion path as the numeric ones.
	''' </summary>
	Public Overridable Property s_Obra_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_Ptcp) Then
				Return String.Empty
			Else
				' Reached only for a non-null column; a stored empty string and a null both come
				' out as String.Empty, so this getter cannot tell them apart.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Ptcp, ColumnNames.Obra_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_Ptcp)
			Else
				Me.Obra_Ptcp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer columns use the Integer pair of helpers; the empty-means-null rule is the same as
	''' for the Long columns.
	''' </summary>
	Public Overridable Property s_NumVend_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVend_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_Ptcp, ColumnNames.NumVend_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumVend_Ptcp)
			Else
				' Conversion happens before the typed setter runs, so whatever SetIntegerAsString
				' does with text that is not a number happens before the row is touched.
				Me.NumVend_Ptcp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParc_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_Ptcp, ColumnNames.NumParc_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_Ptcp)
			Else
				Me.NumParc_Ptcp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Ptcp, ColumnNames.Tipo_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_Ptcp)
			Else
				Me.Tipo_Ptcp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParcGer_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_Ptcp, ColumnNames.NumParcGer_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParcGer_Ptcp)
			Else
				Me.NumParcGer_Ptcp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Empresa_Ptcp, ColumnNames.Empresa_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_Ptcp)
			Else
				Me.Empresa_Ptcp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date column is converted with GetDateTimeAsString and SetDateTimeAsString; the text
	''' format they accept and produce is set by those base helpers.
	''' </summary>
	Public Overridable Property s_DataVencimento_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataVencimento_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVencimento_Ptcp, ColumnNames.DataVencimento_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataVencimento_Ptcp)
			Else
				' An empty string here nulls the due date, which then falls foul of
				' ValidaDadosNotNull only when the row is copied into an info object and passed to
				' AddNew, Insert or Alter.
				Me.DataVencimento_Ptcp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double columns use the Double pair of helpers; the same empty-means-null rule applies to all
	''' three money columns.
	''' </summary>
	Public Overridable Property s_ValorParcela_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorParcela_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorParcela_Ptcp, ColumnNames.ValorParcela_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorParcela_Ptcp)
			Else
				Me.ValorParcela_Ptcp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Boolean column's text form comes from GetBooleanAsString and is read back by
	''' SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_Antecipacao_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.Antecipacao_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Antecipacao_Ptcp, ColumnNames.Antecipacao_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Antecipacao_Ptcp)
			Else
				Me.Antecipacao_Ptcp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorAcrecimo_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorAcrecimo_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAcrecimo_Ptcp, ColumnNames.ValorAcrecimo_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorAcrecimo_Ptcp)
			Else
				Me.ValorAcrecimo_Ptcp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorDesconto_Ptcp() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorDesconto_Ptcp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDesconto_Ptcp, ColumnNames.ValorDesconto_Ptcp))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorDesconto_Ptcp)
			Else
				Me.ValorDesconto_Ptcp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


    ''' <summary>
    ''' Backing field for Where; stays Nothing until the first access.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and reused, so every condition added through it accumulates on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Aggregate; stays Nothing until the first access.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy, one-per-entity pattern as Where, but the parameters go into the query's aggregate
    ''' list.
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
	''' Builds a text INSERT whose column list and positional "?" placeholders come from the
	''' parameter collection filled by CreateParameters, followed by a SELECT that hands the new
	''' identity back through the last placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim sbFields As StringBuilder = New StringBuilder
		Dim sbParams As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Appends all thirteen parameters in the fixed order, Id_ptcp last; ADO binds "?" markers
		' by position, so that order decides which value fills which placeholder.
		CreateParameters(cmd)
		For Each p As Parameter In cmd.Parameters

			' The identity column is left out of the column and value lists, since the database
			' assigns it.
			If p.Name <> _PixTransacaoCobParcelas.Parameters.Id_ptcp.Name Then
				' The column name is the parameter name with "@" removed, so "@Obra_Ptcp" becomes
				' "[Obra_Ptcp],". This holds only while each parameter name is "@" plus the column
				' name.
				sbFields.Append("[" & p.Name.Replace("@", "") & "],")
				' One placeholder per listed column, so the twelve non-key columns give twelve
				' "?," entries.
				sbParams.Append("?,")
			End If
		Next


		Dim p_Id_ptcp As Parameter = New Parameter
		' Finds the key parameter by name in the collection just filled; it is the thirteenth and
		' last entry.
		p_Id_ptcp = cmd.Parameters(_PixTransacaoCobParcelas.Parameters.Id_ptcp.Name)
		' Output direction lets the value selected after the insert flow back out through this
		' parameter instead of being sent in.
		p_Id_ptcp.Direction = ParameterDirectionEnum.adParamOutput

		' With the twelve non-key columns this yields "INSERT INTO [PixTransacaoCobParcelas]
		' ([Id_Ptc],...,[ValorDesconto_Ptcp]) VALUES (?,...,?)  SELECT ? = SCOPE_IDENTITY()".
		' ToString(0, Length - 1) drops the trailing comma of each list. The thirteenth "?" lines
		' up with Id_ptcp only because CreateParameters appends it last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			Me.QuerySource, _
			sbFields.ToString(0, sbFields.Length - 1), _
			sbParams.ToString(0, sbParams.Length - 1), _
			"?")

		Return cmd

	End Function

	''' <summary>
	''' Uses the same thirteen parameters in the same order as the insert; the statement text comes
	''' from the base GetSQLUpdate, which receives that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Builds a DELETE filtered by the primary key, with the key as the only parameter.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sb As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key is bound, so the deletion depends on nothing but Id_ptcp.
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Id_ptcp)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The prefix from CriaDeclaracaoParametros comes first, then the DELETE with the key
		' predicate from GetWherePrimaryKey, matching the layout LoadByPrimaryKey uses for its
		' SELECT.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Shared by the insert and update builders. The order is a contract: non-key columns first in
	''' table order, the identity key last, which the insert text's final placeholder relies on.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Id_Ptc)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Obra_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.NumVend_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.NumParc_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Tipo_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.NumParcGer_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Empresa_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.DataVencimento_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.ValorParcela_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Antecipacao_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.ValorAcrecimo_Ptcp)
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.ValorDesconto_Ptcp)
		' Must stay the last append; moving it would make the insert bind a data column to the
		' SCOPE_IDENTITY placeholder.
		cmd.Parameters.Append(_PixTransacaoCobParcelas.Parameters.Id_ptcp)

	End Sub

	''' <summary>
	''' The key is the single column Id_ptcp; the base uses this list when it builds key predicates
	''' and key lookups.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_ptcp"}
	End Function

	''' <summary>
	''' The same column is reported as the identity, which is why the insert leaves it out of its
	''' column list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Id_ptcp"
	End Function

	''' <summary>
	''' Index is counted from the position Rewind sets, with one MoveNext per step: Index 2 moves
	''' twice. Zero or a negative value stays at the rewound position. An Index at or past RowCount
	''' moves RowCount - 1 times, which reaches the last row; with RowCount 3 and Index 5, that is
	''' two moves.
	''' </summary>
	Public Sub Item(Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			' The loop runs RowCount - 1 times. With an empty recordset, Index 0 already satisfies
			' Index >= RowCount, and the range 0 To -2 is empty, so only Rewind runs.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Backing field for Joins; stays Nothing until the first access.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins only on that first access, so later
	''' uses of Joins return the same proxy the query was given.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Validation entry point for the info-based methods; today it only checks required fields, and
	''' the Catch rethrows the exception unchanged.
	''' </summary>
	Private Sub ValidaDados(objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo)
		Try
			ValidaDadosNotNull(objPixTransacaoCobParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(id_ptcp As Long)
	End Sub

	''' <summary>
	''' Collects the names of every required field that is missing and reports them together in one
	''' exception instead of failing on the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo)
		Dim campos As String = ""
		Try

			' The string checks test for Nothing only; an empty string passes here.
			If objPixTransacaoCobParcelasInfo.Obra_Ptcp Is Nothing Then
				' Each name is added with a trailing comma, so the list keeps growing without a
				' separator check.
				campos += "Obra_Ptcp,"
			End If

			If objPixTransacaoCobParcelasInfo.Tipo_Ptcp Is Nothing Then
				campos += "Tipo_Ptcp,"
			End If

			If objPixTransacaoCobParcelasInfo.DataVencimento_Ptcp = "#12:00:00 AM#" Then
				campos += "DataVencimento_Ptcp,"
			End If

			' If both strings are Nothing and the date passes, campos is "Obra_Ptcp,Tipo_Ptcp,"
			' and that text, trailing comma included, goes into ExceptionValoresInvalidos.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works as an upsert on the loaded recordset: a row with the info's key is overwritten in
	''' place, otherwise a new row is added, and then the info's values are copied in. Validation
	''' runs first, so an invalid info changes nothing.
	''' </summary>
	Public Overloads Sub AddNew(objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo)
		Try
			ValidaDados(objPixTransacaoCobParcelasInfo)

			' With no rows loaded there is nothing to search, so a new row is always added.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the default view by the info's key; EOF afterwards means
				' no loaded row has that key.
				MyBase.FindByPrimaryKey(objPixTransacaoCobParcelasInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					' When the key is found, no row is added and the assignments below overwrite
					' the found row.
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Id_ptcp is not copied; a new row gets its key from the insert, and an existing row
			' keeps the key it was found by.
			Me.Id_Ptc = objPixTransacaoCobParcelasInfo.Id_Ptc
			Me.Obra_Ptcp = objPixTransacaoCobParcelasInfo.Obra_Ptcp
			Me.NumVend_Ptcp = objPixTransacaoCobParcelasInfo.NumVend_Ptcp
			Me.NumParc_Ptcp = objPixTransacaoCobParcelasInfo.NumParc_Ptcp
			Me.Tipo_Ptcp = objPixTransacaoCobParcelasInfo.Tipo_Ptcp
			Me.NumParcGer_Ptcp = objPixTransacaoCobParcelasInfo.NumParcGer_Ptcp
			Me.Empresa_Ptcp = objPixTransacaoCobParcelasInfo.Empresa_Ptcp
			Me.DataVencimento_Ptcp = objPixTransacaoCobParcelasInfo.DataVencimento_Ptcp
			Me.ValorParcela_Ptcp = objPixTransacaoCobParcelasInfo.ValorParcela_Ptcp
			Me.Antecipacao_Ptcp = objPixTransacaoCobParcelasInfo.Antecipacao_Ptcp


			' For the two nullable columns the info's null state is passed on with SetColumnNull,
			' so a null is not turned into a typed default value.
			If objPixTransacaoCobParcelasInfo.IsColumnNull(objPixTransacaoCobParcelasInfo.ColumnNames().ValorAcrecimo_Ptcp) Then
				Me.SetColumnNull(objPixTransacaoCobParcelasInfo.ColumnNames().ValorAcrecimo_Ptcp)
			Else
				Me.ValorAcrecimo_Ptcp = objPixTransacaoCobParcelasInfo.ValorAcrecimo_Ptcp
			End If

			If objPixTransacaoCobParcelasInfo.IsColumnNull(objPixTransacaoCobParcelasInfo.ColumnNames().ValorDesconto_Ptcp) Then
				Me.SetColumnNull(objPixTransacaoCobParcelasInfo.ColumnNames().ValorDesconto_Ptcp)
			Else
				Me.ValorDesconto_Ptcp = objPixTransacaoCobParcelasInfo.ValorDesconto_Ptcp
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, lets the base insert the info, then returns the info's Id_ptcp as read after that
	''' call.
	''' </summary>
	Public Function Insert(objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo) As Integer
		Try
			ValidaDados(objPixTransacaoCobParcelasInfo)
			MyBase.Insert(objPixTransacaoCobParcelasInfo)
			' The Long key is narrowed with CInt, which raises an OverflowException for a value
			' outside the Integer range.
			Return CInt(objPixTransacaoCobParcelasInfo.Id_ptcp)
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates first so an info with missing required fields never reaches the base Alter.
	''' </summary>
	Public Sub Alter(objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo)
		Try
			ValidaDados(objPixTransacaoCobParcelasInfo)
			MyBase.Alter(objPixTransacaoCobParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info that carries only the key and routes it through the info overload, so both
	''' Delete forms share the same path.
	''' </summary>
	Public Sub Delete(id_ptcp As Long)
		Try
			ValidaDELETE(id_ptcp)
			Dim objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo = New PixTransacaoCobParcelasInfo

			objPixTransacaoCobParcelasInfo.Id_ptcp = id_ptcp
			Me.Delete(objPixTransacaoCobParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the same row from this object's loaded recordset as
	''' well, putting the cursor and filter back afterwards.
	''' </summary>
	Public Sub Delete(objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo)
		Dim myOwnesl_customers As PixTransacaoCobParcelas = New PixTransacaoCobParcelas()
		Try
			ValidaDELETE(objPixTransacaoCobParcelasInfo.Id_ptcp)
			MyBase.Delete(objPixTransacaoCobParcelasInfo)
			' The local clean-up runs only when rows are loaded; with an empty recordset there is
			' nothing to remove.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey below moves the cursor, so position and filter are saved here
				' and put back at the end.
				MyBase.ArmazenarPosicaoEFiltro()

				' A new info holding only the key is used as search criteria, so no other field of
				' the caller's info affects the lookup.
				Dim objCriteriosExclusao As PixTransacaoCobParcelasInfo = New PixTransacaoCobParcelasInfo()
				objCriteriosExclusao.Id_ptcp = objPixTransacaoCobParcelasInfo.Id_ptcp
				MyBase.FindByPrimaryKey(objCriteriosExclusao)


				' If the row is not among the loaded rows, the view is at EOF and nothing is
				' removed locally.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Deletes the current record of the view and then accepts that one change, so
					' the row leaves the loaded set without a second database deletion from this
					' object.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the row was found, so the caller's position and filter come
				' back in both cases.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Copies the current row of the recordset into a new info object, field by field.
	''' </summary>
	Public Function GetInfoData() As PixTransacaoCobParcelasInfo

		Dim objPixTransacaoCobParcelasInfo As PixTransacaoCobParcelasInfo = New PixTransacaoCobParcelasInfo

		' The row is copied only when the recordset is at neither BOF nor EOF, that is, when
		' there is a current row. Otherwise the caller gets a new, unfilled info.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objPixTransacaoCobParcelasInfo.Id_ptcp = Me.Id_ptcp
			objPixTransacaoCobParcelasInfo.Id_Ptc = Me.Id_Ptc
			objPixTransacaoCobParcelasInfo.Obra_Ptcp = Me.Obra_Ptcp
			objPixTransacaoCobParcelasInfo.NumVend_Ptcp = Me.NumVend_Ptcp
			objPixTransacaoCobParcelasInfo.NumParc_Ptcp = Me.NumParc_Ptcp
			objPixTransacaoCobParcelasInfo.Tipo_Ptcp = Me.Tipo_Ptcp
			objPixTransacaoCobParcelasInfo.NumParcGer_Ptcp = Me.NumParcGer_Ptcp
			objPixTransacaoCobParcelasInfo.Empresa_Ptcp = Me.Empresa_Ptcp
			objPixTransacaoCobParcelasInfo.DataVencimento_Ptcp = Me.DataVencimento_Ptcp
			objPixTransacaoCobParcelasInfo.ValorParcela_Ptcp = Me.ValorParcela_Ptcp
			objPixTransacaoCobParcelasInfo.Antecipacao_Ptcp = Me.Antecipacao_Ptcp

			' A null in either nullable column leaves the info's property unassigned, at whatever
			' default the info gives it.
			If Not Me.IsColumnNull(_PixTransacaoCobParcelas.ColumnNames.ValorAcrecimo_Ptcp) Then
				objPixTransacaoCobParcelasInfo.ValorAcrecimo_Ptcp = Me.ValorAcrecimo_Ptcp
			End If

			If Not Me.IsColumnNull(_PixTransacaoCobParcelas.ColumnNames.ValorDesconto_Ptcp) Then
				objPixTransacaoCobParcelasInfo.ValorDesconto_Ptcp = Me.ValorDesconto_Ptcp
			End If
		End If
		Return objPixTransacaoCobParcelasInfo

	End Function


    ''' <summary>
    ''' Factory properties for the command parameters, one per column. Each getter calls
    ''' CriaADODBAParameter on every access and does not cache the result here. The names are "@"
    ''' plus the column name, which the insert builder and AddJoinCondition both rely on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Id_ptcp As Parameter
            Get
                ' Size 0 is passed for the fixed-size types (BigInt, Int, DateTime, Bit); only the
                ' VarChar parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_ptcp", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Id_Ptc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_Ptc", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Ptcp As Parameter
            Get
                ' Size 5 here and size 3 for Tipo_Ptcp are the only lengths given to string
                ' parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Ptcp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_Ptcp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Ptcp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Ptcp", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Ptcp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Ptcp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataVencimento_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencimento_Ptcp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorParcela_Ptcp As Parameter
            Get
                ' The three Double columns use the overload that takes a DataTypeEnum and two more
                ' numbers, 18 and 6, instead of a SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorParcela_Ptcp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Antecipacao_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Antecipacao_Ptcp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAcrecimo_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorAcrecimo_Ptcp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDesconto_Ptcp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDesconto_Ptcp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' ComClass exposure of the column names. Every property returns the matching ColumnNames
    ''' constant, so the two lists must stay in step.
    ''' </summary>
    <ComClass()> _
    Public Class PixTransacaoCobParcelasColumnNames

        Public ReadOnly Property Id_ptcp As String
            Get
                Return ColumnNames.Id_ptcp
            End Get
        End Property

        Public ReadOnly Property Id_Ptc As String
            Get
                Return ColumnNames.Id_Ptc
            End Get
        End Property

        Public ReadOnly Property Obra_Ptcp As String
            Get
                Return ColumnNames.Obra_Ptcp
            End Get
        End Property

        Public ReadOnly Property NumVend_Ptcp As String
            Get
                Return ColumnNames.NumVend_Ptcp
            End Get
        End Property

        Public ReadOnly Property NumParc_Ptcp As String
            Get
                Return ColumnNames.NumParc_Ptcp
            End Get
        End Property

        Public ReadOnly Property Tipo_Ptcp As String
            Get
                Return ColumnNames.Tipo_Ptcp
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Ptcp As String
            Get
                Return ColumnNames.NumParcGer_Ptcp
            End Get
        End Property

        Public ReadOnly Property Empresa_Ptcp As String
            Get
                Return ColumnNames.Empresa_Ptcp
            End Get
        End Property

        Public ReadOnly Property DataVencimento_Ptcp As String
            Get
                Return ColumnNames.DataVencimento_Ptcp
            End Get
        End Property

        Public ReadOnly Property ValorParcela_Ptcp As String
            Get
                Return ColumnNames.ValorParcela_Ptcp
            End Get
        End Property

        Public ReadOnly Property Antecipacao_Ptcp As String
            Get
                Return ColumnNames.Antecipacao_Ptcp
            End Get
        End Property

        Public ReadOnly Property ValorAcrecimo_Ptcp As String
            Get
                Return ColumnNames.ValorAcrecimo_Ptcp
            End Get
        End Property

        Public ReadOnly Property ValorDesconto_Ptcp As String
            Get
                Return ColumnNames.ValorDesconto_Ptcp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants, each equal to its column's name in the table. Each one also equals
    ''' its parameter's name without "@", so the keys TearOffJoinParameter uses and the keys
    ''' AddJoinCondition builds without a source clause agree.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Id_ptcp As String = "Id_ptcp"
        Public Const Id_Ptc As String = "Id_Ptc"
        Public Const Obra_Ptcp As String = "Obra_Ptcp"
        Public Const NumVend_Ptcp As String = "NumVend_Ptcp"
        Public Const NumParc_Ptcp As String = "NumParc_Ptcp"
        Public Const Tipo_Ptcp As String = "Tipo_Ptcp"
        Public Const NumParcGer_Ptcp As String = "NumParcGer_Ptcp"
        Public Const Empresa_Ptcp As String = "Empresa_Ptcp"
        Public Const DataVencimento_Ptcp As String = "DataVencimento_Ptcp"
        Public Const ValorParcela_Ptcp As String = "ValorParcela_Ptcp"
        Public Const Antecipacao_Ptcp As String = "Antecipacao_Ptcp"
        Public Const ValorAcrecimo_Ptcp As String = "ValorAcrecimo_Ptcp"
        Public Const ValorDesconto_Ptcp As String = "ValorDesconto_Ptcp"

    End Class


#Region "Where Clause"
    ''' <summary>
    ''' Field slots behind the typed accessors; one property per column, all of type UAUADODB.Field.
    ''' </summary>
    Private Class MyFields
        Public Property Id_ptcp As UAUADODB.Field
        Public Property Id_Ptc As UAUADODB.Field
        Public Property Obra_Ptcp As UAUADODB.Field
        Public Property NumVend_Ptcp As UAUADODB.Field
        Public Property NumParc_Ptcp As UAUADODB.Field
        Public Property Tipo_Ptcp As UAUADODB.Field
        Public Property NumParcGer_Ptcp As UAUADODB.Field
        Public Property Empresa_Ptcp As UAUADODB.Field
        Public Property DataVencimento_Ptcp As UAUADODB.Field
        Public Property ValorParcela_Ptcp As UAUADODB.Field
        Public Property Antecipacao_Ptcp As UAUADODB.Field
        Public Property ValorAcrecimo_Ptcp As UAUADODB.Field
        Public Property ValorDesconto_Ptcp As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Builds the WHERE conditions for this entity's Query. TearOff registers a new condition on
    ''' every access, while the column properties here cache the first one, so reading
    ''' Where.Obra_Ptcp twice gives one condition and TearOff.Obra_Ptcp twice gives two.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(entity As BusinessEntity)
            ' The entity is stored so the tear-off can reach its Query and QuerySource.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause; the column properties below draw their first condition from it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached source of conditions: every property read builds a new WhereParameter and adds
        ''' it to the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_ptcp() As WhereParameter
                Get
                    ' The condition pairs the column name with a parameter from the Parameters
                    ' factory, then is registered under the entity's QuerySource before it is
                    ' returned for the caller to set a value or operator.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_ptcp, Parameters.Id_ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Id_Ptc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_Ptc, Parameters.Id_Ptc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Obra_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Ptcp, Parameters.Obra_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumVend_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_Ptcp, Parameters.NumVend_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumParc_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Ptcp, Parameters.NumParc_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Tipo_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Ptcp, Parameters.Tipo_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumParcGer_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_Ptcp, Parameters.NumParcGer_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Empresa_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Ptcp, Parameters.Empresa_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property DataVencimento_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVencimento_Ptcp, Parameters.DataVencimento_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorParcela_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorParcela_Ptcp, Parameters.ValorParcela_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Antecipacao_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipacao_Ptcp, Parameters.Antecipacao_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorAcrecimo_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAcrecimo_Ptcp, Parameters.ValorAcrecimo_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_Ptcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDesconto_Ptcp, Parameters.ValorDesconto_Ptcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, [where])
                    Return [where]
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first condition for this column, so repeated reads change the same registered
        ''' condition instead of adding new ones.
        ''' </summary>
        Public ReadOnly Property Id_ptcp() As WhereParameter
            Get
                If _Id_ptcp_W Is Nothing Then
                    _Id_ptcp_W = TearOff.Id_ptcp
                End If
                Return _Id_ptcp_W
            End Get
        End Property

        Public ReadOnly Property Id_Ptc() As WhereParameter
            Get
                If _Id_Ptc_W Is Nothing Then
                    _Id_Ptc_W = TearOff.Id_Ptc
                End If
                Return _Id_Ptc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Ptcp() As WhereParameter
            Get
                If _Obra_Ptcp_W Is Nothing Then
                    _Obra_Ptcp_W = TearOff.Obra_Ptcp
                End If
                Return _Obra_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_Ptcp() As WhereParameter
            Get
                If _NumVend_Ptcp_W Is Nothing Then
                    _NumVend_Ptcp_W = TearOff.NumVend_Ptcp
                End If
                Return _NumVend_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Ptcp() As WhereParameter
            Get
                If _NumParc_Ptcp_W Is Nothing Then
                    _NumParc_Ptcp_W = TearOff.NumParc_Ptcp
                End If
                Return _NumParc_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Ptcp() As WhereParameter
            Get
                If _Tipo_Ptcp_W Is Nothing Then
                    _Tipo_Ptcp_W = TearOff.Tipo_Ptcp
                End If
                Return _Tipo_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Ptcp() As WhereParameter
            Get
                If _NumParcGer_Ptcp_W Is Nothing Then
                    _NumParcGer_Ptcp_W = TearOff.NumParcGer_Ptcp
                End If
                Return _NumParcGer_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Ptcp() As WhereParameter
            Get
                If _Empresa_Ptcp_W Is Nothing Then
                    _Empresa_Ptcp_W = TearOff.Empresa_Ptcp
                End If
                Return _Empresa_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property DataVencimento_Ptcp() As WhereParameter
            Get
                If _DataVencimento_Ptcp_W Is Nothing Then
                    _DataVencimento_Ptcp_W = TearOff.DataVencimento_Ptcp
                End If
                Return _DataVencimento_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property ValorParcela_Ptcp() As WhereParameter
            Get
                If _ValorParcela_Ptcp_W Is Nothing Then
                    _ValorParcela_Ptcp_W = TearOff.ValorParcela_Ptcp
                End If
                Return _ValorParcela_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property Antecipacao_Ptcp() As WhereParameter
            Get
                If _Antecipacao_Ptcp_W Is Nothing Then
                    _Antecipacao_Ptcp_W = TearOff.Antecipacao_Ptcp
                End If
                Return _Antecipacao_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property ValorAcrecimo_Ptcp() As WhereParameter
            Get
                If _ValorAcrecimo_Ptcp_W Is Nothing Then
                    _ValorAcrecimo_Ptcp_W = TearOff.ValorAcrecimo_Ptcp
                End If
                Return _ValorAcrecimo_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property ValorDesconto_Ptcp() As WhereParameter
            Get
                If _ValorDesconto_Ptcp_W Is Nothing Then
                    _ValorDesconto_Ptcp_W = TearOff.ValorDesconto_Ptcp
                End If
                Return _ValorDesconto_Ptcp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes the query's where parameters together. Clearing
        ''' only the caches would leave the old conditions in the query, and flushing only the query
        ''' would leave cached objects that are no longer applied.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_ptcp_W = Nothing
            _Id_Ptc_W = Nothing
            _Obra_Ptcp_W = Nothing
            _NumVend_Ptcp_W = Nothing
            _NumParc_Ptcp_W = Nothing
            _Tipo_Ptcp_W = Nothing
            _NumParcGer_Ptcp_W = Nothing
            _Empresa_Ptcp_W = Nothing
            _DataVencimento_Ptcp_W = Nothing
            _ValorParcela_Ptcp_W = Nothing
            _Antecipacao_Ptcp_W = Nothing
            _ValorAcrecimo_Ptcp_W = Nothing
            _ValorDesconto_Ptcp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column caches filled by the properties above and cleared by WhereClauseReset.
        ''' </summary>
        Private _Id_ptcp_W As WhereParameter = Nothing
        Private _Id_Ptc_W As WhereParameter = Nothing
        Private _Obra_Ptcp_W As WhereParameter = Nothing
        Private _NumVend_Ptcp_W As WhereParameter = Nothing
        Private _NumParc_Ptcp_W As WhereParameter = Nothing
        Private _Tipo_Ptcp_W As WhereParameter = Nothing
        Private _NumParcGer_Ptcp_W As WhereParameter = Nothing
        Private _Empresa_Ptcp_W As WhereParameter = Nothing
        Private _DataVencimento_Ptcp_W As WhereParameter = Nothing
        Private _ValorParcela_Ptcp_W As WhereParameter = Nothing
        Private _Antecipacao_Ptcp_W As WhereParameter = Nothing
        Private _ValorAcrecimo_Ptcp_W As WhereParameter = Nothing
        Private _ValorDesconto_Ptcp_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter = Nothing
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause with the same cached and uncached access; its
    ''' conditions go to Query.AddAggregateParameter, without the QuerySource argument the where
    ''' version passes.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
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

            Public ReadOnly Property Id_ptcp() As AggregateParameter
                Get
                    ' Builds a new aggregate parameter for the column and adds it to the query's
                    ' aggregate list on every read.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_ptcp, Parameters.Id_ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Id_Ptc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_Ptc, Parameters.Id_Ptc)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Obra_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Ptcp, Parameters.Obra_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumVend_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_Ptcp, Parameters.NumVend_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumParc_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Ptcp, Parameters.NumParc_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Tipo_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Ptcp, Parameters.Tipo_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumParcGer_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_Ptcp, Parameters.NumParcGer_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Empresa_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Ptcp, Parameters.Empresa_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property DataVencimento_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVencimento_Ptcp, Parameters.DataVencimento_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorParcela_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorParcela_Ptcp, Parameters.ValorParcela_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Antecipacao_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antecipacao_Ptcp, Parameters.Antecipacao_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorAcrecimo_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAcrecimo_Ptcp, Parameters.ValorAcrecimo_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_Ptcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDesconto_Ptcp, Parameters.ValorDesconto_Ptcp)
                    Me._clause._entity.Query.AddAggregateParameter([where])
                    Return [where]
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate parameter for the column, so repeated reads do not add
        ''' duplicates.
        ''' </summary>
        Public ReadOnly Property Id_ptcp() As AggregateParameter
            Get
                If _Id_ptcp_W Is Nothing Then
                    _Id_ptcp_W = TearOff.Id_ptcp
                End If
                Return _Id_ptcp_W
            End Get
        End Property

        Public ReadOnly Property Id_Ptc() As AggregateParameter
            Get
                If _Id_Ptc_W Is Nothing Then
                    _Id_Ptc_W = TearOff.Id_Ptc
                End If
                Return _Id_Ptc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Ptcp() As AggregateParameter
            Get
                If _Obra_Ptcp_W Is Nothing Then
                    _Obra_Ptcp_W = TearOff.Obra_Ptcp
                End If
                Return _Obra_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_Ptcp() As AggregateParameter
            Get
                If _NumVend_Ptcp_W Is Nothing Then
                    _NumVend_Ptcp_W = TearOff.NumVend_Ptcp
                End If
                Return _NumVend_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Ptcp() As AggregateParameter
            Get
                If _NumParc_Ptcp_W Is Nothing Then
                    _NumParc_Ptcp_W = TearOff.NumParc_Ptcp
                End If
                Return _NumParc_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Ptcp() As AggregateParameter
            Get
                If _Tipo_Ptcp_W Is Nothing Then
                    _Tipo_Ptcp_W = TearOff.Tipo_Ptcp
                End If
                Return _Tipo_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Ptcp() As AggregateParameter
            Get
                If _NumParcGer_Ptcp_W Is Nothing Then
                    _NumParcGer_Ptcp_W = TearOff.NumParcGer_Ptcp
                End If
                Return _NumParcGer_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Ptcp() As AggregateParameter
            Get
                If _Empresa_Ptcp_W Is Nothing Then
                    _Empresa_Ptcp_W = TearOff.Empresa_Ptcp
                End If
                Return _Empresa_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property DataVencimento_Ptcp() As AggregateParameter
            Get
                If _DataVencimento_Ptcp_W Is Nothing Then
                    _DataVencimento_Ptcp_W = TearOff.DataVencimento_Ptcp
                End If
                Return _DataVencimento_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property ValorParcela_Ptcp() As AggregateParameter
            Get
                If _ValorParcela_Ptcp_W Is Nothing Then
                    _ValorParcela_Ptcp_W = TearOff.ValorParcela_Ptcp
                End If
                Return _ValorParcela_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property Antecipacao_Ptcp() As AggregateParameter
            Get
                If _Antecipacao_Ptcp_W Is Nothing Then
                    _Antecipacao_Ptcp_W = TearOff.Antecipacao_Ptcp
                End If
                Return _Antecipacao_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property ValorAcrecimo_Ptcp() As AggregateParameter
            Get
                If _ValorAcrecimo_Ptcp_W Is Nothing Then
                    _ValorAcrecimo_Ptcp_W = TearOff.ValorAcrecimo_Ptcp
                End If
                Return _ValorAcrecimo_Ptcp_W
            End Get
        End Property

        Public ReadOnly Property ValorDesconto_Ptcp() As AggregateParameter
            Get
                If _ValorDesconto_Ptcp_W Is Nothing Then
                    _ValorDesconto_Ptcp_W = TearOff.ValorDesconto_Ptcp
                End If
                Return _ValorDesconto_Ptcp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the query's aggregate list together,
        ''' for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_ptcp_W = Nothing
            _Id_Ptc_W = Nothing
            _Obra_Ptcp_W = Nothing
            _NumVend_Ptcp_W = Nothing
            _NumParc_Ptcp_W = Nothing
            _Tipo_Ptcp_W = Nothing
            _NumParcGer_Ptcp_W = Nothing
            _Empresa_Ptcp_W = Nothing
            _DataVencimento_Ptcp_W = Nothing
            _ValorParcela_Ptcp_W = Nothing
            _Antecipacao_Ptcp_W = Nothing
            _ValorAcrecimo_Ptcp_W = Nothing
            _ValorDesconto_Ptcp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Id_ptcp_W As AggregateParameter = Nothing
        Private _Id_Ptc_W As AggregateParameter = Nothing
        Private _Obra_Ptcp_W As AggregateParameter = Nothing
        Private _NumVend_Ptcp_W As AggregateParameter = Nothing
        Private _NumParc_Ptcp_W As AggregateParameter = Nothing
        Private _Tipo_Ptcp_W As AggregateParameter = Nothing
        Private _NumParcGer_Ptcp_W As AggregateParameter = Nothing
        Private _Empresa_Ptcp_W As AggregateParameter = Nothing
        Private _DataVencimento_Ptcp_W As AggregateParameter = Nothing
        Private _ValorParcela_Ptcp_W As AggregateParameter = Nothing
        Private _Antecipacao_Ptcp_W As AggregateParameter = Nothing
        Private _ValorAcrecimo_Ptcp_W As AggregateParameter = Nothing
        Private _ValorDesconto_Ptcp_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and reads and adds its join conditions. The conditions live in the
    ''' JoinParameter's JoinConditions dictionary, keyed by column text, so a later lookup with the
    ''' same key returns the existing condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause over the same JoinParameter, so tear-off lookups and
        ''' AddJoinCondition look in the same dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result-column handling is passed straight to the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the per-column caches together, so no cached property keeps
        ''' returning a condition that is no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Id_ptcp_J = Nothing
            _Id_Ptc_J = Nothing
            _Obra_Ptcp_J = Nothing
            _NumVend_Ptcp_J = Nothing
            _NumParc_Ptcp_J = Nothing
            _Tipo_Ptcp_J = Nothing
            _NumParcGer_Ptcp_J = Nothing
            _Empresa_Ptcp_J = Nothing
            _DataVencimento_Ptcp_J = Nothing
            _ValorParcela_Ptcp_J = Nothing
            _Antecipacao_Ptcp_J = Nothing
            _ValorAcrecimo_Ptcp_J = Nothing
            _ValorDesconto_Ptcp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, adding it if its key is not yet in the dictionary.
        ''' When the key exists, the stored condition is returned as is, and the Operand argument of
        ''' this call is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, _
                                         ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim parameterTrimmedName As String
            ' Without a source clause the key is the bare column name: Parameters.Id_Ptc, named
            ' "@Id_Ptc", gives "Id_Ptc", the same key the Id_Ptc tear-off property uses, so both
            ' reach one condition.
            If FromJoinClause Is Nothing Then
                parameterTrimmedName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause aliased "p", the same parameter gives the key
                ' "[p].[Id_Ptc]", which keeps it apart from a bare "Id_Ptc" condition.
                parameterTrimmedName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condition As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(parameterTrimmedName) Then
                condition = _joinparameter.JoinConditions.Item(parameterTrimmedName)
            Else
                ' A new condition is created with Nothing as its third argument, where the
                ' tear-off properties pass "", and is added to the dictionary before it is
                ' returned.
                condition = New JoinCondition(parameterTrimmedName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition

        End Function

        ''' <summary>
        ''' Caches the condition from the tear-off. Because JoinsProxy makes a new JoinClause on
        ''' each lookup, this cache lasts only as long as the caller keeps that JoinClause; the
        ''' dictionary still returns the same condition later.
        ''' </summary>
        Public ReadOnly Property Id_ptcp() As JoinCondition
            Get
                If _Id_ptcp_J Is Nothing Then
                    _Id_ptcp_J = TearOff.Id_ptcp
                End If
                Return _Id_ptcp_J
            End Get
        End Property

        Public ReadOnly Property Id_Ptc() As JoinCondition
            Get
                If _Id_Ptc_J Is Nothing Then
                    _Id_Ptc_J = TearOff.Id_Ptc
                End If
                Return _Id_Ptc_J
            End Get
        End Property

        Public ReadOnly Property Obra_Ptcp() As JoinCondition
            Get
                If _Obra_Ptcp_J Is Nothing Then
                    _Obra_Ptcp_J = TearOff.Obra_Ptcp
                End If
                Return _Obra_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property NumVend_Ptcp() As JoinCondition
            Get
                If _NumVend_Ptcp_J Is Nothing Then
                    _NumVend_Ptcp_J = TearOff.NumVend_Ptcp
                End If
                Return _NumVend_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property NumParc_Ptcp() As JoinCondition
            Get
                If _NumParc_Ptcp_J Is Nothing Then
                    _NumParc_Ptcp_J = TearOff.NumParc_Ptcp
                End If
                Return _NumParc_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Ptcp() As JoinCondition
            Get
                If _Tipo_Ptcp_J Is Nothing Then
                    _Tipo_Ptcp_J = TearOff.Tipo_Ptcp
                End If
                Return _Tipo_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Ptcp() As JoinCondition
            Get
                If _NumParcGer_Ptcp_J Is Nothing Then
                    _NumParcGer_Ptcp_J = TearOff.NumParcGer_Ptcp
                End If
                Return _NumParcGer_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property Empresa_Ptcp() As JoinCondition
            Get
                If _Empresa_Ptcp_J Is Nothing Then
                    _Empresa_Ptcp_J = TearOff.Empresa_Ptcp
                End If
                Return _Empresa_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property DataVencimento_Ptcp() As JoinCondition
            Get
                If _DataVencimento_Ptcp_J Is Nothing Then
                    _DataVencimento_Ptcp_J = TearOff.DataVencimento_Ptcp
                End If
                Return _DataVencimento_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property ValorParcela_Ptcp() As JoinCondition
            Get
                If _ValorParcela_Ptcp_J Is Nothing Then
                    _ValorParcela_Ptcp_J = TearOff.ValorParcela_Ptcp
                End If
                Return _ValorParcela_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property Antecipacao_Ptcp() As JoinCondition
            Get
                If _Antecipacao_Ptcp_J Is Nothing Then
                    _Antecipacao_Ptcp_J = TearOff.Antecipacao_Ptcp
                End If
                Return _Antecipacao_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property ValorAcrecimo_Ptcp() As JoinCondition
            Get
                If _ValorAcrecimo_Ptcp_J Is Nothing Then
                    _ValorAcrecimo_Ptcp_J = TearOff.ValorAcrecimo_Ptcp
                End If
                Return _ValorAcrecimo_Ptcp_J
            End Get
        End Property

        Public ReadOnly Property ValorDesconto_Ptcp() As JoinCondition
            Get
                If _ValorDesconto_Ptcp_J Is Nothing Then
                    _ValorDesconto_Ptcp_J = TearOff.ValorDesconto_Ptcp
                End If
                Return _ValorDesconto_Ptcp_J
            End Get
        End Property

        ''' <summary>
        ''' Gets or creates one join condition per column in the wrapped JoinParameter, keyed by the
        ''' plain column name. Unlike the where and aggregate tear-offs, repeated reads return the
        ''' stored condition instead of adding another.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare ColumnNames value, so a condition added earlier
                    ' by AddJoinCondition without a source clause is found here too.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Id_ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.Id_ptcp)
                    Else
                        ' New conditions use the Equal operand and name the table by the literal
                        ' "PixTransacaoCobParcelas", which has to match QuerySource.
                        [where] = New JoinCondition(ColumnNames.Id_ptcp, Parameters.Id_ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Id_Ptc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Id_Ptc) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.Id_Ptc)
                    Else
                        [where] = New JoinCondition(ColumnNames.Id_Ptc, Parameters.Id_Ptc, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Obra_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.Obra_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.Obra_Ptcp, Parameters.Obra_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumVend_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.NumVend_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.NumVend_Ptcp, Parameters.NumVend_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumParc_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.NumParc_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.NumParc_Ptcp, Parameters.NumParc_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Tipo_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.Tipo_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.Tipo_Ptcp, Parameters.Tipo_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property NumParcGer_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.NumParcGer_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.NumParcGer_Ptcp, Parameters.NumParcGer_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Empresa_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.Empresa_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.Empresa_Ptcp, Parameters.Empresa_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property DataVencimento_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataVencimento_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.DataVencimento_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.DataVencimento_Ptcp, Parameters.DataVencimento_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorParcela_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorParcela_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.ValorParcela_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.ValorParcela_Ptcp, Parameters.ValorParcela_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property Antecipacao_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Antecipacao_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.Antecipacao_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.Antecipacao_Ptcp, Parameters.Antecipacao_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorAcrecimo_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorAcrecimo_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.ValorAcrecimo_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.ValorAcrecimo_Ptcp, Parameters.ValorAcrecimo_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_Ptcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorDesconto_Ptcp) Then
                        [where] = _clause.JoinConditions.Item(ColumnNames.ValorDesconto_Ptcp)
                    Else
                        [where] = New JoinCondition(ColumnNames.ValorDesconto_Ptcp, Parameters.ValorDesconto_Ptcp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelas")
                        _clause.AddJoinCondition([where])
                    End If
                    Return [where]
                End Get
            End Property


            Private _clause As JoinParameter

        End Class

        ''' <summary>
        ''' Per-column caches for JoinClause, cleared by ClearJoinConditions.
        ''' </summary>
        Private _Id_ptcp_J As JoinCondition = Nothing
        Private _Id_Ptc_J As JoinCondition = Nothing
        Private _Obra_Ptcp_J As JoinCondition = Nothing
        Private _NumVend_Ptcp_J As JoinCondition = Nothing
        Private _NumParc_Ptcp_J As JoinCondition = Nothing
        Private _Tipo_Ptcp_J As JoinCondition = Nothing
        Private _NumParcGer_Ptcp_J As JoinCondition = Nothing
        Private _Empresa_Ptcp_J As JoinCondition = Nothing
        Private _DataVencimento_Ptcp_J As JoinCondition = Nothing
        Private _ValorParcela_Ptcp_J As JoinCondition = Nothing
        Private _Antecipacao_Ptcp_J As JoinCondition = Nothing
        Private _ValorAcrecimo_Ptcp_J As JoinCondition = Nothing
        Private _ValorDesconto_Ptcp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing
    End Class
    ''' <summary>
    ''' Join list handed to the Query on the first access to Joins; alias lookups go through the
    ''' indexer below.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias gives Nothing rather than an exception. A known alias gets a
                ' new JoinClause over the stored JoinParameter on every lookup, so state cached in
                ' the wrapper is not shared between lookups.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
