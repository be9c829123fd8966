' Maps rows of the Prorroga table onto an entity built on SqlClientEntity. Typed and string
' properties read and write the current row, LoadAll and LoadByPrimaryKey fill the entity with SQL
' text, and the Get*Command overrides build INSERT, UPDATE and DELETE commands from the shared
' Parameters definitions. Nested WhereClause, AggregateClause and JoinClause objects push
' conditions into the base Query, and each caches its per-column object until it is reset. The
' ProrrogaInfo methods validate the info object, then either position or add a row in the loaded
' view (AddNew) or hand the object to the base Insert, Alter and Delete. Delete also removes the
' matching row from the view. QuerySource, set in the constructor, names the table in every
' statement built here.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Encapsulates the 'Prorroga' table
''' </summary>
Public MustInherit Class _Prorroga
	Inherits SqlClientEntity

	''' <summary>
	''' Every statement and every where parameter built in this class reads the table name from
	''' QuerySource, so it has to be set before any load or command is built.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "Prorroga"
	End Sub

	''' <summary>
	''' Adds nothing to the base AddNew; the ProrrogaInfo overload further down is the one that
	''' fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every column and every row of the table as plain command text, with no parameters;
	''' the result of the base LoadFromSql is returned unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim dicParameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, dicParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row matching the five-part primary key. The parameters go into the dictionary in
	''' the order Empresa, NumProc, NumParc, Obra, NumProrrog, which is the order GetDeleteCommand
	''' and CreateParameters also use, not the order of this signature.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_pro As Short, NumParc_Pro As Short, NumProc_Pro As Integer, NumProrrog_Pro As Short, Obra_Pro As String) As Boolean

		Dim dicParameters As ListDictionary = New ListDictionary()
		Dim sqlFromClause As String
		Dim sql As String
		Dim wherePkSql As String
		' sqlFromClause stays empty, so WHERE is followed directly by the key condition from
		' GetWherePrimaryKey.
		sqlFromClause = ""

		' Each key is a Parameter obtained from the Parameters class, paired with the value to
		' bind to it.
		dicParameters.Add(_Prorroga.Parameters.Empresa_pro, Empresa_pro)

		dicParameters.Add(_Prorroga.Parameters.NumProc_Pro, NumProc_Pro)

		dicParameters.Add(_Prorroga.Parameters.NumParc_Pro, NumParc_Pro)

		dicParameters.Add(_Prorroga.Parameters.Obra_Pro, Obra_Pro)

		dicParameters.Add(_Prorroga.Parameters.NumProrrog_Pro, NumProrrog_Pro)

		' The text returned by CriaDeclaracaoParametros for this dictionary goes in front of the
		' query, so the statement sent is that prefix followed by SELECT * FROM [Prorroga] WHERE
		' and the key condition.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(dicParameters)

		sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlFromClause

		' The key condition comes from the base class; the dictionary above supplies values for
		' all five key columns.
		wherePkSql = GetWherePrimaryKey()
		sql = sql & wherePkSql

		Return MyBase.LoadFromSql(sql, dicParameters, CommandTypeEnum.adCmdText)

	End Function

	#Region "ColumnNames COM"
''' <summary>
''' Created on the first call to ColumnNamesCOM and reused for the life of the entity.
''' </summary>
Private objColumnNamesCOM As ProrrogaColumnNames

''' <summary>
''' Gives COM clients the column names. ColumnNames is marked ComVisible(False) and holds only
''' constants, so this ComClass wrapper re-exposes each constant as a read-only property.
''' </summary>
Public Function ColumnNamesCOM() As ProrrogaColumnNames
	If objColumnNamesCOM Is Nothing Then objColumnNamesCOM = New ProrrogaColumnNames()
	Return objColumnNamesCOM
End Function

''' <summary>
''' Each property returns the matching ColumnNames constant, so the two classes stay in step only if
''' a new column is added to both.
''' </summary>
<ComClass()>
Public Class ProrrogaColumnNames


	Public ReadOnly Property Empresa_pro() As String
		Get
			Return ColumnNames.Empresa_pro
		End Get
	End Property

	Public ReadOnly Property NumProc_Pro() As String
		Get
			Return ColumnNames.NumProc_Pro
		End Get
	End Property

	Public ReadOnly Property NumParc_Pro() As String
		Get
			Return ColumnNames.NumParc_Pro
		End Get
	End Property

	Public ReadOnly Property Obra_Pro() As String
		Get
			Return ColumnNames.Obra_Pro
		End Get
	End Property

	Public ReadOnly Property NumProrrog_Pro() As String
		Get
			Return ColumnNames.NumProrrog_Pro
		End Get
	End Property

	Public ReadOnly Property Data_Pro() As String
		Get
			Return ColumnNames.Data_Pro
		End Get
	End Property

	Public ReadOnly Property Usr_Pro() As String
		Get
			Return ColumnNames.Usr_Pro
		End Get
	End Property

	Public ReadOnly Property DataCad_Pro() As String
		Get
			Return ColumnNames.DataCad_Pro
		End Get
	End Property
End Class
#End Region

''' <summary>
''' Column names of the table. Each value also equals a Parameters name without its leading @, and
''' GetInsertCommand relies on that when it turns parameter names back into column names.
''' </summary>
<ComVisible(False)>
Public Class ColumnNames
	Public Const Empresa_pro As String = "Empresa_pro"
	Public Const NumProc_Pro As String = "NumProc_Pro"
	Public Const NumParc_Pro As String = "NumParc_Pro"
	Public Const Obra_Pro As String = "Obra_Pro"
	Public Const NumProrrog_Pro As String = "NumProrrog_Pro"
	Public Const Data_Pro As String = "Data_Pro"
	Public Const Usr_Pro As String = "Usr_Pro"
	Public Const DataCad_Pro As String = "DataCad_Pro"
End Class

''' <summary>
''' Holds one Field slot per column. Each typed property passes its slot and the column name to the
''' base GetField, so a new column needs a slot here as well.
''' </summary>
Private Class MyFields

	Private _Empresa_pro As Field

	Public Property Empresa_pro() As Field
		Get
			Return _Empresa_pro
		End Get
		Set(value As Field)
			_Empresa_pro = value
		End Set
	End Property
	Private _NumProc_Pro As Field

	Public Property NumProc_Pro() As Field
		Get
			Return _NumProc_Pro
		End Get
		Set(value As Field)
			_NumProc_Pro = value
		End Set
	End Property
	Private _NumParc_Pro As Field

	Public Property NumParc_Pro() As Field
		Get
			Return _NumParc_Pro
		End Get
		Set(value As Field)
			_NumParc_Pro = value
		End Set
	End Property
	Private _Obra_Pro As Field

	Public Property Obra_Pro() As Field
		Get
			Return _Obra_Pro
		End Get
		Set(value As Field)
			_Obra_Pro = value
		End Set
	End Property
	Private _NumProrrog_Pro As Field

	Public Property NumProrrog_Pro() As Field
		Get
			Return _NumProrrog_Pro
		End Get
		Set(value As Field)
			_NumProrrog_Pro = value
		End Set
	End Property
	Private _Data_Pro As Field

	Public Property Data_Pro() As Field
		Get
			Return _Data_Pro
		End Get
		Set(value As Field)
			_Data_Pro = value
		End Set
	End Property
	Private _Usr_Pro As Field

	Public Property Usr_Pro() As Field
		Get
			Return _Usr_Pro
		End Get
		Set(value As Field)
			_Usr_Pro = value
		End Set
	End Property
	Private _DataCad_Pro As Field

	Public Property DataCad_Pro() As Field
		Get
			Return _DataCad_Pro
		End Get
		Set(value As Field)
			_DataCad_Pro = value
		End Set
	End Property
End Class

''' <summary>
''' One MyFields per entity instance, created with the entity and never replaced.
''' </summary>
Private fields As New MyFields()


''' <summary>
''' Maps to the database column Prorroga.Empresa_pro
''' </summary>
Public Overridable Property Empresa_pro() As Short
	Get
		' Typed accessors read and write the column in the current row through the base GetShort,
		' GetInteger, GetString and GetDateTime helpers. The SmallInt columns map to Short,
		' NumProc_Pro to Integer and the two dates to DateTime, matching the SqlDbType given in
		' Parameters.
		Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pro, ColumnNames.Empresa_pro))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pro, ColumnNames.Empresa_pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.NumProc_Pro
''' </summary>
Public Overridable Property NumProc_Pro() As Integer
	Get
		' NumProc_Pro is the only Int column, so it alone uses the Integer helpers.
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_Pro, ColumnNames.NumProc_Pro))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_Pro, ColumnNames.NumProc_Pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.NumParc_Pro
''' </summary>
Public Overridable Property NumParc_Pro() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParc_Pro, ColumnNames.NumParc_Pro))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.NumParc_Pro, ColumnNames.NumParc_Pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.Obra_Pro
''' </summary>
Public Overridable Property Obra_Pro() As String
	Get
		' Obra_Pro and Usr_Pro go through the string helpers; their parameters are sized at 5 and
		' 8 characters.
		Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Pro, ColumnNames.Obra_Pro))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.Obra_Pro, ColumnNames.Obra_Pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.NumProrrog_Pro
''' </summary>
Public Overridable Property NumProrrog_Pro() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.NumProrrog_Pro, ColumnNames.NumProrrog_Pro))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.NumProrrog_Pro, ColumnNames.NumProrrog_Pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.Data_Pro
''' </summary>
Public Overridable Property Data_Pro() As DateTime
	Get
		' Data_Pro and DataCad_Pro are the two DateTime columns. AddNew and GetInfoData treat
		' them, together with Usr_Pro, as the columns that may be null.
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_Pro, ColumnNames.Data_Pro))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_Pro, ColumnNames.Data_Pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.Usr_Pro
''' </summary>
Public Overridable Property Usr_Pro() As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.Usr_Pro, ColumnNames.Usr_Pro))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.Usr_Pro, ColumnNames.Usr_Pro), Value)
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.DataCad_Pro
''' </summary>
Public Overridable Property DataCad_Pro() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Pro, ColumnNames.DataCad_Pro))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Pro, ColumnNames.DataCad_Pro), Value)
	End Set
End Property


''' <summary>
''' Maps to the database column Prorroga.Empresa_pro
''' </summary>
Public Overridable Property s_Empresa_pro() As String
	Get
		' String form of the column. A null column reads as an empty string; otherwise the base
		' helper formats the Short value.
		If Me.IsColumnNull(ColumnNames.Empresa_pro) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_pro, ColumnNames.Empresa_pro))
		End If
	End Get
	Set(value As String)
		' An empty string and Nothing both match here, because the VB = operator treats Nothing as
		' an empty string, so either one sets the column to null. Any other text is converted by
		' SetShortAsString and written through the typed property.
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Empresa_pro)
		Else
			' Writing through Empresa_pro keeps a single write path for the typed and the string
			' setters.
			Empresa_pro = MyBase.SetShortAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.NumProc_Pro
''' </summary>
Public Overridable Property s_NumProc_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.NumProc_Pro) Then
			Return String.Empty
		Else
			' Follows the same null-to-empty rule as s_Empresa_pro, but uses the Integer formatter
			' because NumProc_Pro is Int.
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_Pro, ColumnNames.NumProc_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumProc_Pro)
		Else
			NumProc_Pro = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.NumParc_Pro
''' </summary>
Public Overridable Property s_NumParc_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.NumParc_Pro) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParc_Pro, ColumnNames.NumParc_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumParc_Pro)
		Else
			NumParc_Pro = MyBase.SetShortAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.Obra_Pro
''' </summary>
Public Overridable Property s_Obra_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.Obra_Pro) Then
			Return String.Empty
		Else
			' Because of the empty-string rule, s_Obra_Pro can't store an empty value: setting ""
			' makes the column null instead.
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_Pro, ColumnNames.Obra_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Obra_Pro)
		Else
			Obra_Pro = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.NumProrrog_Pro
''' </summary>
Public Overridable Property s_NumProrrog_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.NumProrrog_Pro) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumProrrog_Pro, ColumnNames.NumProrrog_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumProrrog_Pro)
		Else
			NumProrrog_Pro = MyBase.SetShortAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.Data_Pro
''' </summary>
Public Overridable Property s_Data_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.Data_Pro) Then
			Return String.Empty
		Else
			' Dates are formatted by the base GetDateTimeAsString, and a null date reads as an
			' empty string rather than as a default date.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_Pro, ColumnNames.Data_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Data_Pro)
		Else
			Data_Pro = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.Usr_Pro
''' </summary>
Public Overridable Property s_Usr_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.Usr_Pro) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usr_Pro, ColumnNames.Usr_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Usr_Pro)
		Else
			Usr_Pro = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

''' <summary>
''' Maps to the database column Prorroga.DataCad_Pro
''' </summary>
Public Overridable Property s_DataCad_Pro() As String
	Get
		If Me.IsColumnNull(ColumnNames.DataCad_Pro) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Pro, ColumnNames.DataCad_Pro))
		End If
	End Get
	Set(value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.DataCad_Pro)
		Else
			DataCad_Pro = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property


''' <summary>
''' Created on the first read of Where and reused afterwards, so conditions added through it
''' accumulate in the entity's Query until WhereClauseReset is called.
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
''' Created on the first read of Aggregate and reused afterwards, so aggregate parameters accumulate
''' in the Query until AggregateClauseReset is called.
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
''' Builds INSERT INTO [Prorroga] (column list) VALUES (placeholders) from the eight parameters
''' added by CreateParameters. The list becomes [Empresa_pro],[NumProc_Pro],...,[DataCad_Pro] and
''' the values become ?,?,?,?,?,?,?,?, one ? per parameter in the same position.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command


	Dim sbParameters As New StringBuilder()
	Dim values As New StringBuilder()

	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText

	CreateParameters(cmd)

	For Each p As UAUADODB.Parameter In cmd.Parameters
		sbParameters.Append("[")
		' The column name is the parameter name with @ removed, so "@Obra_Pro" becomes [Obra_Pro].
		sbParameters.Append(p.Name.Replace("@", ""))
		sbParameters.Append("],")
		values.Append("?,")
	Next

	' ToString(0, Length - 1) drops the trailing comma the loop leaves. This needs at least one
	' parameter, and CreateParameters always appends eight.
	cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbParameters.ToString(0, sbParameters.Length - 1), values.ToString(0, values.Length - 1))

	Return cmd
End Function

''' <summary>
''' Uses the same eight parameters as the insert; the SQL text comes from the base GetSQLUpdate,
''' which is given the parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

	Return cmd
End Function

''' <summary>
''' Binds only the five key parameters, in the same order as LoadByPrimaryKey. The declaration text
''' from CriaDeclaracaoParametros goes before DELETE FROM [Prorroga] WHERE and the key condition.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim sbParameters As New StringBuilder()

	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText

	cmd.Parameters.Append(Parameters.Empresa_pro)
	cmd.Parameters.Append(Parameters.NumProc_Pro)
	cmd.Parameters.Append(Parameters.NumParc_Pro)
	cmd.Parameters.Append(Parameters.Obra_Pro)
	cmd.Parameters.Append(Parameters.NumProrrog_Pro)

	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
	Return cmd
End Function

''' <summary>
''' This order fixes the column order of the INSERT and the position of each ? placeholder. Adding a
''' column means adding its parameter here as well as to Parameters and ColumnNames.
''' </summary>
Private Sub CreateParameters(cmd As Command)
	cmd.Parameters.Append(Parameters.Empresa_pro)
	cmd.Parameters.Append(Parameters.NumProc_Pro)
	cmd.Parameters.Append(Parameters.NumParc_Pro)
	cmd.Parameters.Append(Parameters.Obra_Pro)
	cmd.Parameters.Append(Parameters.NumProrrog_Pro)
	cmd.Parameters.Append(Parameters.Data_Pro)
	cmd.Parameters.Append(Parameters.Usr_Pro)
	cmd.Parameters.Append(Parameters.DataCad_Pro)
End Sub

''' <summary>
''' Lists the key columns in the order Empresa, NumParc, NumProc, NumProrrog, Obra, the same order
''' as the arguments of LoadByPrimaryKey and Delete. It differs from the order in which
''' CreateParameters and GetDeleteCommand append the parameters.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {"Empresa_pro", "NumParc_Pro", "NumProc_Pro", "NumProrrog_Pro", "Obra_Pro"}
End Function

Public Sub Item(Index As Integer)

	' An Index at or past RowCount steps RowCount - 1 times, which leaves the cursor on the
	' last row. With RowCount 5 and Index 9 it moves four times. With RowCount 0 it only
	' rewinds.
	If Index >= Me.RowCount Then
		Me.Rewind()
		For Counter As Integer = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
	ElseIf Index <= 0 Then
		' A zero or negative index lands on the first row.
		Me.Rewind()
	Else
		' Otherwise Index is a zero-based row position: Index 3 with RowCount 5 rewinds and moves
		' three times, ending on the fourth row.
		Me.Rewind()
		For Counter As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	End If
End Sub



''' <summary>
''' Each property calls CriaADODBAParameter on every read rather than caching a result. Size 0 is
''' passed for the fixed-size types; only the VarChar parameters carry a length, 5 for Obra_Pro and
''' 8 for Usr_Pro.
''' </summary>
<ComVisible(False)>
Public Class Parameters

	Public Shared ReadOnly Property Empresa_pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pro", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumProc_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Pro", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumParc_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Pro", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Obra_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Obra_Pro", SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property NumProrrog_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumProrrog_Pro", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Data_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Data_Pro", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Usr_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Usr_Pro", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property DataCad_Pro As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Pro", SqlDbType.DateTime, 0)
		End Get
	End Property
End Class

''' <summary>
''' Adds equality conditions on this table to the entity's Query. The plain properties cache the
''' first WhereParameter per column, so reading Where.Obra_Pro twice adds one condition. TearOff
''' adds a new one on every read, so reading Where.TearOff.Obra_Pro twice adds two, which is the way
''' to put two conditions on one column.
''' </summary>
<ComVisible(False)>
Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' One tear-off per WhereClause, created lazily.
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


		Public ReadOnly Property Empresa_pro() As WhereParameter
			Get
				' Each new parameter starts with the Equal operand and is registered under
				' QuerySource at once, before the caller sets a value or operator on the returned
				' object.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pro, Parameters.Empresa_pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Pro, Parameters.NumProc_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Pro, Parameters.NumParc_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Pro, Parameters.Obra_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProrrog_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProrrog_Pro, Parameters.NumProrrog_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Pro, Parameters.Data_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usr_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_Pro, Parameters.Usr_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Pro() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Pro, Parameters.DataCad_Pro, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Private _clause As WhereClause
	End Class

	Public ReadOnly Property Empresa_pro() As WhereParameter
		Get
			' Cached until WhereClauseReset clears it.
			If _Empresa_pro_W Is Nothing Then
				_Empresa_pro_W = TearOff.Empresa_pro
			End If
			Return _Empresa_pro_W
		End Get
	End Property

	Public ReadOnly Property NumProc_Pro() As WhereParameter
		Get
			If _NumProc_Pro_W Is Nothing Then
				_NumProc_Pro_W = TearOff.NumProc_Pro
			End If
			Return _NumProc_Pro_W
		End Get
	End Property

	Public ReadOnly Property NumParc_Pro() As WhereParameter
		Get
			If _NumParc_Pro_W Is Nothing Then
				_NumParc_Pro_W = TearOff.NumParc_Pro
			End If
			Return _NumParc_Pro_W
		End Get
	End Property

	Public ReadOnly Property Obra_Pro() As WhereParameter
		Get
			If _Obra_Pro_W Is Nothing Then
				_Obra_Pro_W = TearOff.Obra_Pro
			End If
			Return _Obra_Pro_W
		End Get
	End Property

	Public ReadOnly Property NumProrrog_Pro() As WhereParameter
		Get
			If _NumProrrog_Pro_W Is Nothing Then
				_NumProrrog_Pro_W = TearOff.NumProrrog_Pro
			End If
			Return _NumProrrog_Pro_W
		End Get
	End Property

	Public ReadOnly Property Data_Pro() As WhereParameter
		Get
			If _Data_Pro_W Is Nothing Then
				_Data_Pro_W = TearOff.Data_Pro
			End If
			Return _Data_Pro_W
		End Get
	End Property

	Public ReadOnly Property Usr_Pro() As WhereParameter
		Get
			If _Usr_Pro_W Is Nothing Then
				_Usr_Pro_W = TearOff.Usr_Pro
			End If
			Return _Usr_Pro_W
		End Get
	End Property

	Public ReadOnly Property DataCad_Pro() As WhereParameter
		Get
			If _DataCad_Pro_W Is Nothing Then
				_DataCad_Pro_W = TearOff.DataCad_Pro
			End If
			Return _DataCad_Pro_W
		End Get
	End Property

	Private _Empresa_pro_W As WhereParameter = Nothing
	Private _NumProc_Pro_W As WhereParameter = Nothing
	Private _NumParc_Pro_W As WhereParameter = Nothing
	Private _Obra_Pro_W As WhereParameter = Nothing
	Private _NumProrrog_Pro_W As WhereParameter = Nothing
	Private _Data_Pro_W As WhereParameter = Nothing
	Private _Usr_Pro_W As WhereParameter = Nothing
	Private _DataCad_Pro_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the cached parameters and flushes the Query's where list together, which keeps the
	''' two in step. Without the flush, reading a property again would add a second condition for
	''' the same column. Without the clearing, properties would keep returning parameters that are
	''' no longer in the query.
	''' </summary>
	Public Sub WhereClauseReset()

		_Empresa_pro_W = Nothing
		_NumProc_Pro_W = Nothing
		_NumParc_Pro_W = Nothing
		_Obra_Pro_W = Nothing
		_NumProrrog_Pro_W = Nothing
		_Data_Pro_W = Nothing
		_Usr_Pro_W = Nothing
		_DataCad_Pro_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class

''' <summary>
''' Works like WhereClause, but registers AggregateParameter objects through AddAggregateParameter,
''' which takes no table name. AggregateClauseReset flushes the aggregate list in the same way.
''' </summary>
<ComVisible(False)>
Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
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

	<ComVisible(False)>
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub


		Public ReadOnly Property Empresa_pro() As AggregateParameter
			Get
				' Like the where tear-off, each read creates a new parameter and adds it to the
				' Query immediately.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pro, Parameters.Empresa_pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Pro, Parameters.NumProc_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Pro, Parameters.NumParc_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Pro, Parameters.Obra_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProrrog_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProrrog_Pro, Parameters.NumProrrog_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Pro, Parameters.Data_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usr_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_Pro, Parameters.Usr_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Pro() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Pro, Parameters.DataCad_Pro)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause As AggregateClause
	End Class

	Public ReadOnly Property Empresa_pro() As AggregateParameter
		Get
			If _Empresa_pro_W Is Nothing Then
				_Empresa_pro_W = TearOff.Empresa_pro
			End If
			Return _Empresa_pro_W
		End Get
	End Property

	Public ReadOnly Property NumProc_Pro() As AggregateParameter
		Get
			If _NumProc_Pro_W Is Nothing Then
				_NumProc_Pro_W = TearOff.NumProc_Pro
			End If
			Return _NumProc_Pro_W
		End Get
	End Property

	Public ReadOnly Property NumParc_Pro() As AggregateParameter
		Get
			If _NumParc_Pro_W Is Nothing Then
				_NumParc_Pro_W = TearOff.NumParc_Pro
			End If
			Return _NumParc_Pro_W
		End Get
	End Property

	Public ReadOnly Property Obra_Pro() As AggregateParameter
		Get
			If _Obra_Pro_W Is Nothing Then
				_Obra_Pro_W = TearOff.Obra_Pro
			End If
			Return _Obra_Pro_W
		End Get
	End Property

	Public ReadOnly Property NumProrrog_Pro() As AggregateParameter
		Get
			If _NumProrrog_Pro_W Is Nothing Then
				_NumProrrog_Pro_W = TearOff.NumProrrog_Pro
			End If
			Return _NumProrrog_Pro_W
		End Get
	End Property

	Public ReadOnly Property Data_Pro() As AggregateParameter
		Get
			If _Data_Pro_W Is Nothing Then
				_Data_Pro_W = TearOff.Data_Pro
			End If
			Return _Data_Pro_W
		End Get
	End Property

	Public ReadOnly Property Usr_Pro() As AggregateParameter
		Get
			If _Usr_Pro_W Is Nothing Then
				_Usr_Pro_W = TearOff.Usr_Pro
			End If
			Return _Usr_Pro_W
		End Get
	End Property

	Public ReadOnly Property DataCad_Pro() As AggregateParameter
		Get
			If _DataCad_Pro_W Is Nothing Then
				_DataCad_Pro_W = TearOff.DataCad_Pro
			End If
			Return _DataCad_Pro_W
		End Get
	End Property

	Private _Empresa_pro_W As AggregateParameter = Nothing
	Private _NumProc_Pro_W As AggregateParameter = Nothing
	Private _NumParc_Pro_W As AggregateParameter = Nothing
	Private _Obra_Pro_W As AggregateParameter = Nothing
	Private _NumProrrog_Pro_W As AggregateParameter = Nothing
	Private _Data_Pro_W As AggregateParameter = Nothing
	Private _Usr_Pro_W As AggregateParameter = Nothing
	Private _DataCad_Pro_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached aggregate parameters and flushes the Query's aggregate list together, so
	''' later reads start over.
	''' </summary>
	Public Sub AggregateClauseReset()

		_Empresa_pro_W = Nothing
		_NumProc_Pro_W = Nothing
		_NumParc_Pro_W = Nothing
		_Obra_Pro_W = Nothing
		_NumProrrog_Pro_W = Nothing
		_Data_Pro_W = Nothing
		_Usr_Pro_W = Nothing
		_DataCad_Pro_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
End Class

''' <summary>
''' Wraps one JoinParameter taken from Joins and adds join conditions on Prorroga columns to it. The
''' per-column properties cache the condition they get from TearOff, and TearOff returns an existing
''' condition for a column before creating a new one.
''' </summary>
<ComVisible(False)>
Public Class JoinClause


	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Result columns are forwarded to the wrapped JoinParameter, and ClearResultColumn empties
	''' them again.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the wrapped conditions and the cached ones together, so the next property read
	''' creates a new condition instead of returning one that is no longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_pro_J = Nothing
		Me._NumProc_Pro_J = Nothing
		Me._NumParc_Pro_J = Nothing
		Me._Obra_Pro_J = Nothing
		Me._NumProrrog_Pro_J = Nothing
		Me._Data_Pro_J = Nothing
		Me._Usr_Pro_J = Nothing
		Me._DataCad_Pro_J = Nothing
	End Sub

	''' <summary>
	''' Adds or reuses a condition whose column name is ColumnParameter's name without its @. With
	''' no FromJoinClause the bare name is used, such as Obra_Pro; otherwise the name is qualified
	''' with that clause's alias, so alias P gives [P].[Obra_Pro]. The dictionary key is that full
	''' name, so the same column under two aliases gives two conditions, while repeating a pair
	''' returns the first condition and ignores the new Operand.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim join As JoinCondition
		Dim columnname As String

		If (FromJoinClause Is Nothing) Then
			columnname = ColumnParameter.Name.Replace("@", "")
		Else
			columnname = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If

		If Me._joinparameter.JoinConditions.ContainsKey(columnname) Then
			join = Me._joinparameter.JoinConditions.Item(columnname)
		Else
			' A new condition here passes an empty string, False and two Nothing values, whereas
			' the tear-off conditions pass "Prorroga" as the last argument.
			join = New JoinCondition(columnname, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(join)
		End If

		Return join
	End Function

	''' <summary>
	''' Cached until ClearJoinConditions runs; the tear-off below still finds the condition by
	''' column name if this cache is empty.
	''' </summary>
	Public ReadOnly Property Empresa_pro() As JoinCondition
		Get
			If _Empresa_pro_J Is Nothing Then
				_Empresa_pro_J = TearOff.Empresa_pro
			End If
			Return _Empresa_pro_J
		End Get
	End Property

	Public ReadOnly Property NumProc_Pro() As JoinCondition
		Get
			If _NumProc_Pro_J Is Nothing Then
				_NumProc_Pro_J = TearOff.NumProc_Pro
			End If
			Return _NumProc_Pro_J
		End Get
	End Property

	Public ReadOnly Property NumParc_Pro() As JoinCondition
		Get
			If _NumParc_Pro_J Is Nothing Then
				_NumParc_Pro_J = TearOff.NumParc_Pro
			End If
			Return _NumParc_Pro_J
		End Get
	End Property

	Public ReadOnly Property Obra_Pro() As JoinCondition
		Get
			If _Obra_Pro_J Is Nothing Then
				_Obra_Pro_J = TearOff.Obra_Pro
			End If
			Return _Obra_Pro_J
		End Get
	End Property

	Public ReadOnly Property NumProrrog_Pro() As JoinCondition
		Get
			If _NumProrrog_Pro_J Is Nothing Then
				_NumProrrog_Pro_J = TearOff.NumProrrog_Pro
			End If
			Return _NumProrrog_Pro_J
		End Get
	End Property

	Public ReadOnly Property Data_Pro() As JoinCondition
		Get
			If _Data_Pro_J Is Nothing Then
				_Data_Pro_J = TearOff.Data_Pro
			End If
			Return _Data_Pro_J
		End Get
	End Property

	Public ReadOnly Property Usr_Pro() As JoinCondition
		Get
			If _Usr_Pro_J Is Nothing Then
				_Usr_Pro_J = TearOff.Usr_Pro
			End If
			Return _Usr_Pro_J
		End Get
	End Property

	Public ReadOnly Property DataCad_Pro() As JoinCondition
		Get
			If _DataCad_Pro_J Is Nothing Then
				_DataCad_Pro_J = TearOff.DataCad_Pro
			End If
			Return _DataCad_Pro_J
		End Get
	End Property

	Private _Empresa_pro_J As JoinCondition = Nothing
	Private _NumProc_Pro_J As JoinCondition = Nothing
	Private _NumParc_Pro_J As JoinCondition = Nothing
	Private _Obra_Pro_J As JoinCondition = Nothing
	Private _NumProrrog_Pro_J As JoinCondition = Nothing
	Private _Data_Pro_J As JoinCondition = Nothing
	Private _Usr_Pro_J As JoinCondition = Nothing
	Private _DataCad_Pro_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter


	<ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Looks the condition up by the bare column name and creates it, with the Equal operand
		''' and "Prorroga" as the last argument, only if it is missing, so repeated reads return the
		''' same condition.
		''' </summary>
		Public ReadOnly Property Empresa_pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_pro") Then
					where = _clause.JoinConditions.Item("Empresa_pro")
				Else
					where = New JoinCondition(ColumnNames.Empresa_pro, Parameters.Empresa_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProc_Pro") Then
					where = _clause.JoinConditions.Item("NumProc_Pro")
				Else
					where = New JoinCondition(ColumnNames.NumProc_Pro, Parameters.NumProc_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumParc_Pro") Then
					where = _clause.JoinConditions.Item("NumParc_Pro")
				Else
					where = New JoinCondition(ColumnNames.NumParc_Pro, Parameters.NumParc_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Obra_Pro") Then
					where = _clause.JoinConditions.Item("Obra_Pro")
				Else
					where = New JoinCondition(ColumnNames.Obra_Pro, Parameters.Obra_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumProrrog_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProrrog_Pro") Then
					where = _clause.JoinConditions.Item("NumProrrog_Pro")
				Else
					where = New JoinCondition(ColumnNames.NumProrrog_Pro, Parameters.NumProrrog_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Data_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Data_Pro") Then
					where = _clause.JoinConditions.Item("Data_Pro")
				Else
					where = New JoinCondition(ColumnNames.Data_Pro, Parameters.Data_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Usr_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Usr_Pro") Then
					where = _clause.JoinConditions.Item("Usr_Pro")
				Else
					where = New JoinCondition(ColumnNames.Usr_Pro, Parameters.Usr_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Pro() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_Pro") Then
					where = _clause.JoinConditions.Item("DataCad_Pro")
				Else
					where = New JoinCondition(ColumnNames.DataCad_Pro, Parameters.DataCad_Pro, "", WhereParameter.Operand.Equal, False, Nothing, "Prorroga")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Private _clause As JoinParameter
	End Class
End Class

''' <summary>
''' Item returns a new JoinClause on each call, so the cached properties of one JoinClause don't
''' carry over to the next Joins(alias) read; the tear-off lookup by column name still finds
''' conditions added earlier. An alias that isn't in the list gives Nothing.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
	Inherits ListJoinsParameter


	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If
			Return Nothing
		End Get
	End Property
End Class

''' <summary>
''' Created on the first read of Joins and handed to Query.SetJoins once, so the Query and the
''' entity share the same list.
''' </summary>
Private _joins As JoinsProxy = Nothing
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
''' Runs the not-null check. Throw with no argument rethrows the same exception with its stack
''' trace, so callers see ExceptionValoresInvalidos as raised.
''' </summary>
Private Sub ValidaDados(objProrrogaInfo As ProrrogaInfo)
	Try
		ValidaDadosNotNull(objProrrogaInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validação antes de excluir
''' </summary>
''' <param name="Empresa_pro"></param>
''' <param name="NumParc_Pro"></param>
''' <param name="NumProc_Pro"></param>
''' <param name="NumProrrog_Pro"></param>
''' <param name="Obra_Pro"></param>
''' <remarks></remarks>
Private Sub ValidaDELETE(Empresa_pro As Short, NumParc_Pro As Short, NumProc_Pro As Integer, NumProrrog_Pro As Short, Obra_Pro As String)
End Sub

''' <summary>
''' Faz as validações For Null para adição e alteração
''' </summary>
''' <param name="objProrrogaInfo"></param>
''' <remarks></remarks>
Private Sub ValidaDadosNotNull(objProrrogaInfo As ProrrogaInfo)
	' Collects the names of missing required values, each followed by a comma. Only Obra_Pro is
	' checked, the one key part held in a reference type, so a missing Obra_Pro throws with
	' "Obra_Pro," as the second argument.
	Dim strNotNull As String = ""

	Try
		If objProrrogaInfo.Obra_Pro Is Nothing Then
			strNotNull = strNotNull & "Obra_Pro,"
		End If

		If strNotNull <> "" Then
			Throw New ExceptionValoresInvalidos("", strNotNull)
		End If

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Adiciona uma linha ao dataview, apenas setando as propriedades preenchidas no objeto ProrrogaInfo, o update é pelo método update
''' </summary>
''' <param name="objProrrogaInfo">Objeto do Tipo ProrrogaInfo</param>
''' <remarks></remarks>
Public Overloads Sub AddNew(objProrrogaInfo As ProrrogaInfo)
	' Validation runs before any row is added or changed, so an invalid info object leaves the
	' loaded rows untouched.
	Try

		ValidaDados(objProrrogaInfo)

		' When rows are loaded, FindByPrimaryKey moves to a row with the same key, and if one is
		' found (not EOF) that row is overwritten instead of a duplicate being added. With no rows
		' loaded the search is skipped and a new row is always added.
		If Not (Me.RowCount = 0) Then
			MyBase.FindByPrimaryKey(objProrrogaInfo)

			If (Me.DefaultView.EOF) Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If

		' Key columns are copied unconditionally; the other three columns follow the null state of
		' the info object.
		Me.Empresa_pro = objProrrogaInfo.Empresa_pro
		Me.NumProc_Pro = objProrrogaInfo.NumProc_Pro
		Me.NumParc_Pro = objProrrogaInfo.NumParc_Pro
		Me.Obra_Pro = objProrrogaInfo.Obra_Pro
		Me.NumProrrog_Pro = objProrrogaInfo.NumProrrog_Pro

		' A null column in the info object becomes a null column here rather than a default date
		' or string.
		If (objProrrogaInfo.IsColumnNull(objProrrogaInfo.ColumnNames().Data_Pro)) Then
			Me.SetColumnNull(objProrrogaInfo.ColumnNames().Data_Pro)
		Else
			Me.Data_Pro = objProrrogaInfo.Data_Pro
		End If

		If (objProrrogaInfo.IsColumnNull(objProrrogaInfo.ColumnNames().Usr_Pro)) Then
			Me.SetColumnNull(objProrrogaInfo.ColumnNames().Usr_Pro)
		Else
			Me.Usr_Pro = objProrrogaInfo.Usr_Pro
		End If

		If (objProrrogaInfo.IsColumnNull(objProrrogaInfo.ColumnNames().DataCad_Pro)) Then
			Me.SetColumnNull(objProrrogaInfo.ColumnNames().DataCad_Pro)
		Else
			Me.DataCad_Pro = objProrrogaInfo.DataCad_Pro
		End If

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Insere um novo registro
''' </summary>
''' <param name="objProrrogaInfo">ojbeto do tipo ProrrogaInfo</param>
''' <remarks></remarks>
Public Overloads Sub Insert(objProrrogaInfo As ProrrogaInfo)
	' The info object is validated first and then passed whole to the base Insert.
	Try
		ValidaDados(objProrrogaInfo)
		MyBase.Insert(objProrrogaInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Altera um registro
''' </summary>
''' <param name="objProrrogaInfo">objeto do tipo ProrrogaInfo</param>
''' <remarks></remarks>
Public Overloads Sub Alter(objProrrogaInfo As ProrrogaInfo)
	' Uses the same validation as Insert before passing the info object to the base Alter.
	Try
		ValidaDados(objProrrogaInfo)
		MyBase.Alter(objProrrogaInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub
''' <summary>
''' Exclui um tipo de registro pela chave primária.
''' </summary>
''' <remarks></remarks>
Public Overloads Sub Delete(Empresa_pro As Short, NumParc_Pro As Short, NumProc_Pro As Integer, NumProrrog_Pro As Short, Obra_Pro As String)
	' Builds an info object holding only the five key values and hands it to the overload below,
	' so both Delete paths end in the same steps.
	Try
		ValidaDELETE(Empresa_pro, NumParc_Pro, NumProc_Pro, NumProrrog_Pro, Obra_Pro)

		Dim objProrrogaInfo As New ProrrogaInfo()

		objProrrogaInfo.Empresa_pro = Empresa_pro
		objProrrogaInfo.NumProc_Pro = NumProc_Pro
		objProrrogaInfo.NumParc_Pro = NumParc_Pro
		objProrrogaInfo.Obra_Pro = Obra_Pro
		objProrrogaInfo.NumProrrog_Pro = NumProrrog_Pro

		Delete(objProrrogaInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Exclui a informação do banco
''' </summary>
''' <param name="objProrrogaInfo">objeto do tipo ProrrogaInfo</param>
''' <remarks></remarks>
Public Overloads Sub Delete(objProrrogaInfo As ProrrogaInfo)
	Dim objProrroga As New Prorroga
	Dim objFiltroProrrogaInfo As ProrrogaInfo

	Try

		ValidaDELETE(objProrrogaInfo.Empresa_pro, objProrrogaInfo.NumParc_Pro, objProrrogaInfo.NumProc_Pro, objProrrogaInfo.NumProrrog_Pro, objProrrogaInfo.Obra_Pro)

		' The base Delete receives the whole info object; the steps below then remove the same key
		' from the rows already loaded in this entity.
		MyBase.Delete(objProrrogaInfo)

		' Skipped when nothing is loaded, since there is then no local row to remove.
		If Not (MyBase.RowCount = 0) Then

			'Armazena a posição e filtro atual
			MyBase.ArmazenarPosicaoEFiltro()

			'Preenche objeto com último filtro
			objFiltroProrrogaInfo = New ProrrogaInfo

			' Only the key values are copied, so the search matches on the primary key alone.
			objFiltroProrrogaInfo.Empresa_pro = objProrrogaInfo.Empresa_pro
			objFiltroProrrogaInfo.NumProc_Pro = objProrrogaInfo.NumProc_Pro
			objFiltroProrrogaInfo.NumParc_Pro = objProrrogaInfo.NumParc_Pro
			objFiltroProrrogaInfo.Obra_Pro = objProrrogaInfo.Obra_Pro
			objFiltroProrrogaInfo.NumProrrog_Pro = objProrrogaInfo.NumProrrog_Pro

			MyBase.FindByPrimaryKey(objFiltroProrrogaInfo)

			' If the key isn't among the loaded rows, EOF is set and nothing is removed locally.
			If Not (Me.DefaultView.EOF) Then
				' Deletes the current row from the view and then calls AcceptChanges for the
				' current row only.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

			' Restores the position and filter saved before the search, so the view ends where it
			' was before Delete ran.
			MyBase.RestaurarPosicaoFiltro()

		End If

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Retorna um objeto do tipo ProrrogaInfo da linha atual do dataview do DataAcess
''' </summary>
''' <returns>objeto preenchido do tipo ProrrogaInfo</returns>
''' <remarks></remarks>
Public Function GetInfoData() As ProrrogaInfo
	Dim objProrrogaInfo As New ProrrogaInfo

	' The block is skipped when BOF or EOF is set, that is, when the view has no current row.
	' An empty ProrrogaInfo is then returned.
	If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
		' Key columns are copied without a null check. Only Data_Pro, Usr_Pro and DataCad_Pro are
		' tested, and any of them that is null is left unset in the returned object.
		objProrrogaInfo.Empresa_pro = Me.Empresa_pro
		objProrrogaInfo.NumProc_Pro = Me.NumProc_Pro
		objProrrogaInfo.NumParc_Pro = Me.NumParc_Pro
		objProrrogaInfo.Obra_Pro = Me.Obra_Pro
		objProrrogaInfo.NumProrrog_Pro = Me.NumProrrog_Pro

		If Not Me.IsColumnNull(ColumnNames.Data_Pro) Then
			objProrrogaInfo.Data_Pro = Me.Data_Pro
		End If

		If Not Me.IsColumnNull(ColumnNames.Usr_Pro) Then
			objProrrogaInfo.Usr_Pro = Me.Usr_Pro
		End If

		If Not Me.IsColumnNull(ColumnNames.DataCad_Pro) Then
			objProrrogaInfo.DataCad_Pro = Me.DataCad_Pro
		End If

	End If

	Return objProrrogaInfo
End Function

End Class
