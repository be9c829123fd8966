' Maps rows of the RelatorioConfig table onto a row-cursor entity built on SqlClientEntity,
' exposing each of the seven key columns as a typed property and as a string property that treats
' an empty string as a database null. Rows can be loaded with LoadAll or LoadByPrimaryKey, and the
' Info-object methods AddNew, Insert, Alter and Delete validate first and then hand off to the
' base class, which asks this class for ADO insert, update and delete commands. The Where,
' Aggregate and Joins properties each create one helper lazily and register parameters on the
' entity's shared Query, so conditions accumulate until the matching reset or clear method runs.
' Column names and ADO parameters are defined once in nested classes and reused by every query
' builder here.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports UAUADODB


''' <summary>
''' Describes the table structure and implements the table data adapter
''' of 'RelatorioConfig' table.
''' </summary>
Public MustInherit Class _RelatorioConfig
	Inherits SqlClientEntity

	''' <summary>
	''' Holds the fields of the current row of this entity.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' Concrete class that represents a relational expression of this entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Concrete class that represents a aggregate function applied in
	''' this entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created on the first read of Joins, which also registers it with the base Query; every later
	''' read returns this same list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' Creates a new <b>RelatorioConfig</b> instance.
	''' </summary>
	Public Sub New()
		' Every statement and where registration in this class reads QuerySource, but the join
		' conditions below pass the literal "RelatorioConfig", so a rename of the table touches
		' both.
		MyBase.QuerySource = "RelatorioConfig"
	End Sub

	''' <summary>
	''' Adds a new Record.
	''' </summary>
	Public Overrides Sub AddNew()
		' Adds an empty row through the base class; the Info overload further down calls
		' MyBase.AddNew directly rather than going through this override.
		MyBase.AddNew()
	End Sub

	''' <summary>
	'''	Gets all fields of RelatorioConfig
	'''	from the database and populate this instance with the returned values.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
		' Returns whatever LoadFromSql reports; the statement has no filter, so every row of the
		' table is brought into the entity.
		Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource))
	End Function

	''' <summary>
	''' Loads by primary key.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Campo_relc As String, ByVal IntExtCons_relc As Byte, ByVal IntExtEstrut_relc As Byte, ByVal NumCons_relc As Int32, ByVal NumEcg_relc As Int32, ByVal NumEtc_relc As Int32, ByVal TipoCampo_relc As Byte) As Boolean
		' The seven arguments are added in table column order, not the alphabetical order of the
		' signature; the names come from the Parameters factories so the declared names match
		' those the key condition uses.
		Dim parms As ListDictionary = New ListDictionary
		Dim whereSQL As String = ""
		parms.Add(_RelatorioConfig.Parameters.NumEtc_relc, NumEtc_relc)
		parms.Add(_RelatorioConfig.Parameters.NumCons_relc, NumCons_relc)
		parms.Add(_RelatorioConfig.Parameters.NumEcg_relc, NumEcg_relc)
		parms.Add(_RelatorioConfig.Parameters.TipoCampo_relc, TipoCampo_relc)
		parms.Add(_RelatorioConfig.Parameters.Campo_relc, Campo_relc)
		parms.Add(_RelatorioConfig.Parameters.IntExtCons_relc, IntExtCons_relc)
		parms.Add(_RelatorioConfig.Parameters.IntExtEstrut_relc, IntExtEstrut_relc)
		' Text built from the parameter list is placed ahead of the SELECT, so the statement sent
		' to the server begins with the parameter declarations.
		Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' whereSQL is still empty here, so this leaves the statement ending in "WHERE "; the key
		' condition is read on the next line and joined only in the LoadFromSql call, giving "...
		' WHERE " followed by the key condition.
		SQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSQL
		whereSql = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql((SQL + whereSQL), parms)
	End Function

	
	''' <summary>
	''' Constant column names for .NET callers; the where, aggregate and join helpers use these same
	''' constants as column identifiers and as join-condition keys.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumEtc_relc As String = "NumEtc_relc"
		Public Const NumCons_relc As String = "NumCons_relc"
		Public Const NumEcg_relc As String = "NumEcg_relc"
		Public Const TipoCampo_relc As String = "TipoCampo_relc"
		Public Const Campo_relc As String = "Campo_relc"
		Public Const IntExtCons_relc As String = "IntExtCons_relc"
		Public Const IntExtEstrut_relc As String = "IntExtEstrut_relc"
	End Class
	
	''' <summary>
	''' The same seven names offered as instance properties, so the ComClass-exposed type gives COM
	''' clients a way to read them.
	''' </summary>
	<Global.Microsoft.VisualBasic.ComClass()> _
	Public Class RelatorioConfigColumnNames

		Public ReadOnly Property NumEtc_relc As String
			Get
				Return "NumEtc_relc"
			End Get
		End Property

		Public ReadOnly Property NumCons_relc As String
			Get
				Return "NumCons_relc"
			End Get
		End Property

		Public ReadOnly Property NumEcg_relc As String
			Get
				Return "NumEcg_relc"
			End Get
		End Property

		Public ReadOnly Property TipoCampo_relc As String
			Get
				Return "TipoCampo_relc"
			End Get
		End Property

		Public ReadOnly Property Campo_relc As String
			Get
				Return "Campo_relc"
			End Get
		End Property

		Public ReadOnly Property IntExtCons_relc As String
			Get
				Return "IntExtCons_relc"
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_relc As String
			Get
				Return "IntExtEstrut_relc"
			End Get
		End Property
	End Class


	Private apl As RelatorioConfigColumnNames
	''' <summary>
	''' Created on the first call and returned on every later call, so all COM callers of one entity
	''' share a single names object.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As RelatorioConfigColumnNames
		If apl Is Nothing Then
			apl = New RelatorioConfigColumnNames
		End If
		Return apl
	End Function

	''' <summary>
	''' Represents the column NumEtc_relc.
	''' </summary>
	Public Overridable Property NumEtc_relc As Int32
		Get
			' Reads the current row's value through GetInteger; GetField resolves the column from
			' the cached slot and the literal name, so both arguments must name the same column.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_relc, "NumEtc_relc"))
		End Get
		Set(ByVal Value As Int32)
			' Acts on the row under the cursor, which a load, AddNew or Item positions beforehand.
			MyBase.SetInteger((MyBase.GetField(fields.NumEtc_relc, "NumEtc_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column NumCons_relc.
	''' </summary>
	Public Overridable Property NumCons_relc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCons_relc, "NumCons_relc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger((MyBase.GetField(fields.NumCons_relc, "NumCons_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column NumEcg_relc.
	''' </summary>
	Public Overridable Property NumEcg_relc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEcg_relc, "NumEcg_relc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger((MyBase.GetField(fields.NumEcg_relc, "NumEcg_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column TipoCampo_relc.
	''' </summary>
	Public Overridable Property TipoCampo_relc As Byte
		Get
			' Byte columns use GetByte and SetByte, matching the TinyInt parameters defined in
			' Parameters.
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCampo_relc, "TipoCampo_relc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte((MyBase.GetField(fields.TipoCampo_relc, "TipoCampo_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column Campo_relc.
	''' </summary>
	Public Overridable Property Campo_relc As String
		Get
			' Campo_relc is the only String column and the only one the not-null validation
			' checks.
			Return MyBase.GetString(MyBase.GetField(fields.Campo_relc, "Campo_relc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString((MyBase.GetField(fields.Campo_relc, "Campo_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column IntExtCons_relc.
	''' </summary>
	Public Overridable Property IntExtCons_relc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtCons_relc, "IntExtCons_relc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte((MyBase.GetField(fields.IntExtCons_relc, "IntExtCons_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column IntExtEstrut_relc.
	''' </summary>
	Public Overridable Property IntExtEstrut_relc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_relc, "IntExtEstrut_relc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte((MyBase.GetField(fields.IntExtEstrut_relc, "IntExtEstrut_relc")), Value)
		End Set
	End Property

	''' <summary>
	''' Represents the column NumEtc_relc.
	''' </summary>
	Public Overridable Property s_NumEtc_relc As String
		Get
			' The null check comes first so a null column reads as an empty string without
			' reaching GetIntegerAsString; a stored value comes back in its string form.
			If MyBase.IsColumnNull("NumEtc_relc") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_relc, "NumEtc_relc"))
		End Get
		Set(ByVal Value As String)
			' The empty string is the null marker: "" sets the column to null, and any other text
			' is converted by SetIntegerAsString and stored through the typed property, so null
			' read through s_NumEtc_relc and written back stays null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumEtc_relc")
			Else
				Me.NumEtc_relc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Represents the column NumCons_relc.
	''' </summary>
	Public Overridable Property s_NumCons_relc As String
		Get
			If MyBase.IsColumnNull("NumCons_relc") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCons_relc, "NumCons_relc"))
		End Get
		Set(ByVal Value As String)
			' Same null convention as s_NumEtc_relc: "" clears the column, other text is converted
			' and stored through NumCons_relc.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCons_relc")
			Else
				Me.NumCons_relc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Represents the column NumEcg_relc.
	''' </summary>
	Public Overridable Property s_NumEcg_relc As String
		Get
			If MyBase.IsColumnNull("NumEcg_relc") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEcg_relc, "NumEcg_relc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumEcg_relc")
			Else
				Me.NumEcg_relc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Represents the column TipoCampo_relc.
	''' </summary>
	Public Overridable Property s_TipoCampo_relc As String
		Get
			If MyBase.IsColumnNull("TipoCampo_relc") Then
				Return String.Empty
			End If
			' Byte columns use the byte string helpers, so the text is read and converted as a
			' Byte rather than an Int32.
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCampo_relc, "TipoCampo_relc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoCampo_relc")
			Else
				Me.TipoCampo_relc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Represents the column Campo_relc.
	''' </summary>
	Public Overridable Property s_Campo_relc As String
		Get
			If MyBase.IsColumnNull("Campo_relc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Campo_relc, "Campo_relc"))
		End Get
		Set(ByVal Value As String)
			' For this text column "" always becomes null through s_Campo_relc; an empty string
			' can only be stored by assigning Campo_relc directly.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Campo_relc")
			Else
				Me.Campo_relc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Represents the column IntExtCons_relc.
	''' </summary>
	Public Overridable Property s_IntExtCons_relc As String
		Get
			If MyBase.IsColumnNull("IntExtCons_relc") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCons_relc, "IntExtCons_relc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IntExtCons_relc")
			Else
				Me.IntExtCons_relc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Represents the column IntExtEstrut_relc.
	''' </summary>
	Public Overridable Property s_IntExtEstrut_relc As String
		Get
			If MyBase.IsColumnNull("IntExtEstrut_relc") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_relc, "IntExtEstrut_relc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IntExtEstrut_relc")
			Else
				Me.IntExtEstrut_relc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Provides direct access to the relational clauses that
	''' can be used in this entity.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created once per entity and kept, so the cached WhereParameter objects inside it,
			' and the conditions they registered on Query, persist between reads.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Provides direct access to the aggregate sql functions that
	''' can be used in this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created once per entity, so aggregate parameters registered through it stay on Query
			' until AggregateClauseReset runs.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds an INSERT naming every column; the local fields builder here shadows the class field
	''' and holds only the ? placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim parms As New Text.StringBuilder
		Dim fields As New Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim p As Parameter
		' Column names come from the parameter names with the @ removed, so the column list and
		' the placeholders follow parameter order; with the seven parameters this gives
		' "[NumEtc_relc],...,[IntExtEstrut_relc]" and "?,?,?,?,?,?,?".
		For Each p In cmd.Parameters
			parms.Append("[")
			parms.Append(p.Name.Replace("@", ""))
			parms.Append("],")
			fields.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma the loop leaves; it relies on
		' CreateParameters having appended at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parms.ToString(0, parms.Length - 1), fields.ToString(0, fields.Length - 1)) 
		Return cmd
	End Function

	''' <summary>
	''' Uses the same seven parameters in the same order as the insert; GetSQLUpdate builds the
	''' statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' All seven columns form the key, as GetPrimaryKeyFields shows, so the delete appends every
	''' column's parameter.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim parms As New Text.StringBuilder
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append (_RelatorioConfig.Parameters.NumEtc_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.NumCons_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.NumEcg_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.TipoCampo_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.Campo_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.IntExtCons_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.IntExtEstrut_relc)
		' Declaration text built from the parameters comes first and the DELETE is appended to it,
		' the same shape of text LoadByPrimaryKey sends.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends the seven parameters in table column order; the insert reads its column list and
	''' placeholders back from this order, so reordering here reorders the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.NumEtc_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.NumCons_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.NumEcg_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.TipoCampo_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.Campo_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.IntExtCons_relc)
		cmd.Parameters.Append (_RelatorioConfig.Parameters.IntExtEstrut_relc)
	End Sub

	''' <summary>
	''' These names follow alphabetical order, while parameters are appended in table column order,
	''' so the two lists line up by name rather than by position.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Campo_relc", "IntExtCons_relc", "IntExtEstrut_relc", "NumCons_relc", "NumEcg_relc", "NumEtc_relc", "TipoCampo_relc"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward; for example
	''' Index 3 with ten rows rewinds and then calls MoveNext three times, and any Index of 0 or
	''' below stops on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or past RowCount moves RowCount - 1 times from the first row, which
		' leaves the cursor on the last row.
		If Index >= RowCount Then
			Rewind()
			For i = 0 To RowCount - 2
				MoveNext()
			Next
		Else
			If Index <= 0 Then
				Rewind()
			Else
				Rewind()
				For i = 0 To Index - 1
					MoveNext()
				Next
			End If
		End If
	End Sub
	
	''' <summary>
	''' Registration with Query.SetJoins happens only on the first read, so one JoinsProxy serves
	''' every later join request for this entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = New JoinsProxy
			MyBase.Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
	End Property

	''' <summary>
	''' Shared validation step for AddNew, Insert and Alter; it runs the not-null check and lets its
	''' exception propagate.
	''' </summary>
	Private Sub ValidaDados(ByVal objRelatorioConfigInfo As RelatorioConfigInfo )
		Try
			ValidaDadosNotNull(objRelatorioConfigInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub 
	
	Private Sub ValidaDELETE(ByVal Campo_relc As String, ByVal IntExtCons_relc As Byte, _
	ByVal IntExtEstrut_relc As Byte, ByVal NumCons_relc As System.Int32, ByVal NumEcg_relc As System.Int32, _
	ByVal NumEtc_relc As System.Int32, ByVal TipoCampo_relc As Byte)
	End Sub

		''' <summary>
		''' Only Campo_relc is tested; a Nothing value adds "Campo_relc," (trailing comma included)
		''' to the list, which is passed as the second argument of ExceptionValoresInvalidos before
		''' the caller writes anything.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objRelatorioConfigInfo As RelatorioConfigInfo )
			Dim nomeColunas As String = ""
			Try
				If objRelatorioConfigInfo.Campo_relc Is Nothing Then
					nomeColunas+= "Campo_relc,"
				End If
				
				If nomeColunas <> "" Then
					Throw New ExceptionValoresInvalidos("", nomeColunas)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

	''' <summary>
	''' Works as an in-memory upsert: with rows loaded, FindByPrimaryKey positions the view on the
	''' key, and only when the view ends at EOF is a new row added; otherwise the setters below
	''' overwrite the matching row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRelatorioConfigInfo As RelatorioConfigInfo)
		Try
			ValidaDados(objRelatorioConfigInfo)
	
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If (Me.RowCount <> 0) Then
				Me.FindByPrimaryKey(objRelatorioConfigInfo)
				If (Me.DefaultView.EOF = True) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Runs after either branch, so the values land on the found row or on the newly added
			' one.
			Me.NumEtc_relc = objRelatorioConfigInfo.NumEtc_relc 
			Me.NumCons_relc = objRelatorioConfigInfo.NumCons_relc 
			Me.NumEcg_relc = objRelatorioConfigInfo.NumEcg_relc 
			Me.TipoCampo_relc = objRelatorioConfigInfo.TipoCampo_relc 
			Me.Campo_relc = objRelatorioConfigInfo.Campo_relc 
			Me.IntExtCons_relc = objRelatorioConfigInfo.IntExtCons_relc 
			Me.IntExtEstrut_relc = objRelatorioConfigInfo.IntExtEstrut_relc 

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before MyBase.Insert, so a Nothing Campo_relc raises
	''' ExceptionValoresInvalidos and the base insert is never called.
	''' </summary>
	Public Sub Insert(ByVal objRelatorioConfigInfo As RelatorioConfigInfo)
		Try
			ValidaDados(objRelatorioConfigInfo)
			MyBase.Insert(objRelatorioConfigInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: the not-null check must pass before MyBase.Alter is reached.
	''' </summary>
	Public Sub Alter(ByVal objRelatorioConfigInfo As RelatorioConfigInfo)
		Try
			ValidaDados(objRelatorioConfigInfo)
			MyBase.Alter(objRelatorioConfigInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the seven key values into a new Info object and delegates to the Info overload, so
	''' both overloads share one delete path.
	''' </summary>
	Public Sub Delete(ByVal Campo_relc As String, ByVal IntExtCons_relc As Byte, _
	ByVal IntExtEstrut_relc As Byte, ByVal NumCons_relc As System.Int32, ByVal NumEcg_relc As System.Int32, _
	ByVal NumEtc_relc As System.Int32, ByVal TipoCampo_relc As Byte)
		Try
			ValidaDELETE(Campo_relc, IntExtCons_relc, IntExtEstrut_relc, NumCons_relc, NumEcg_relc, NumEtc_relc, TipoCampo_relc)
	
			Dim objRelatorioConfigInfo As New RelatorioConfigInfo
			objRelatorioConfigInfo.NumEtc_relc = NumEtc_relc
			objRelatorioConfigInfo.NumCons_relc = NumCons_relc
			objRelatorioConfigInfo.NumEcg_relc = NumEcg_relc
			objRelatorioConfigInfo.TipoCampo_relc = TipoCampo_relc
			objRelatorioConfigInfo.Campo_relc = Campo_relc
			objRelatorioConfigInfo.IntExtCons_relc = IntExtCons_relc
			objRelatorioConfigInfo.IntExtEstrut_relc = IntExtEstrut_relc
			
			Me.Delete(objRelatorioConfigInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first, then, when rows are loaded, also removes the same key
	''' from the in-memory view so the loaded set agrees with the table.
	''' </summary>
	Public Sub Delete(ByVal objRelatorioConfigInfo As RelatorioConfigInfo)
		Dim objRelatorioConfig As New RelatorioConfig
		Try
			ValidaDELETE(objRelatorioConfigInfo.Campo_relc,  objRelatorioConfigInfo.IntExtCons_relc, objRelatorioConfigInfo.IntExtEstrut_relc, objRelatorioConfigInfo.NumCons_relc, objRelatorioConfigInfo.NumEcg_relc, objRelatorioConfigInfo.NumEtc_relc, objRelatorioConfigInfo.TipoCampo_relc)
			MyBase.Delete(objRelatorioConfigInfo)
	
			If(Me.RowCount <> 0) Then
				' The search below repositions the view, so position and filter are saved here and
				' restored once the local removal is done.
				ArmazenarPosicaoEFiltro()
				Dim RelatorioConfigInfoTemp As New RelatorioConfigInfo
				RelatorioConfigInfoTemp.NumEtc_relc = objRelatorioConfigInfo.NumEtc_relc
				RelatorioConfigInfoTemp.NumCons_relc = objRelatorioConfigInfo.NumCons_relc
				RelatorioConfigInfoTemp.NumEcg_relc = objRelatorioConfigInfo.NumEcg_relc
				RelatorioConfigInfoTemp.TipoCampo_relc = objRelatorioConfigInfo.TipoCampo_relc
				RelatorioConfigInfoTemp.Campo_relc = objRelatorioConfigInfo.Campo_relc
				RelatorioConfigInfoTemp.IntExtCons_relc = objRelatorioConfigInfo.IntExtCons_relc
				RelatorioConfigInfoTemp.IntExtEstrut_relc = objRelatorioConfigInfo.IntExtEstrut_relc
				Me.FindByPrimaryKey(RelatorioConfigInfoTemp)

				' EOF after the search means the key is not among the loaded rows, so nothing is
				' removed locally.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' The returned object is filled from the typed properties, so it holds the current row's
	''' values at the time of the call and later cursor moves do not change it.
	''' </summary>
	Public Overloads Function GetInfoData() As RelatorioConfigInfo
		Dim objRelatorioConfigInfo As New RelatorioConfigInfo
		
		' This test is false when the view is at BOF or EOF, that is, when there is no
		' current row. In that case the returned object keeps its default values.
		If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF Then
			objRelatorioConfigInfo.NumEtc_relc = NumEtc_relc
			objRelatorioConfigInfo.NumCons_relc = NumCons_relc
			objRelatorioConfigInfo.NumEcg_relc = NumEcg_relc
			objRelatorioConfigInfo.TipoCampo_relc = TipoCampo_relc
			objRelatorioConfigInfo.Campo_relc = Campo_relc
			objRelatorioConfigInfo.IntExtCons_relc = IntExtCons_relc
			objRelatorioConfigInfo.IntExtEstrut_relc = IntExtEstrut_relc
		End If

		Return objRelatorioConfigInfo
	End Function
	
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read rather than caching; the names carry
	''' the @ prefix that GetInsertCommand and JoinClause.AddJoinCondition strip to get column
	''' names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumEtc_relc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_relc", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property NumCons_relc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumCons_relc", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property NumEcg_relc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_relc", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property TipoCampo_relc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoCampo_relc", SqlDbType.TinyInt, 0)
		End Get
		End Property

		Public Shared ReadOnly Property Campo_relc As Parameter
		Get
			' Campo_relc is the only variable-length parameter, sized 130; the Int and TinyInt
			' parameters pass size 0.
			Return UAUADODBUtil.CriaADODBAParameter("@Campo_relc", SqlDbType.VarChar, 130)
		End Get
		End Property

		Public Shared ReadOnly Property IntExtCons_relc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_relc", SqlDbType.TinyInt, 0)
		End Get
		End Property

		Public Shared ReadOnly Property IntExtEstrut_relc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_relc", SqlDbType.TinyInt, 0)
		End Get
		End Property
	End Class

	''' <summary>
	''' One Field slot per column, handed to GetField alongside the column name by every typed
	''' property.
	''' </summary>
	Private Class MyFields
		Public Property NumEtc_relc As Field
		Public Property NumCons_relc As Field
		Public Property NumEcg_relc As Field
		Public Property TipoCampo_relc As Field
		Public Property Campo_relc As Field
		Public Property IntExtCons_relc As Field
		Public Property IntExtEstrut_relc As Field
	End Class

	''' <summary>
	''' Wraps an entity so that each column property registers an equality condition on the entity's
	''' Query under its QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			

		''' <summary>
		''' Created once per clause; its properties are the uncached path that registers a fresh
		''' condition on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property NumEtc_relc() As WhereParameter
				Get
					' Each read builds a new equality WhereParameter and adds it to Query, so
					' reading this property twice registers two conditions; the cached properties
					' on WhereClause avoid that.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_relc, Parameters.NumEtc_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_relc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_relc, Parameters.NumCons_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_relc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_relc, Parameters.NumEcg_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCampo_relc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCampo_relc, Parameters.TipoCampo_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_relc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_relc, Parameters.Campo_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_relc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_relc, Parameters.IntExtCons_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_relc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_relc, Parameters.IntExtEstrut_relc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read registers a condition through TearOff and keeps it; later reads return
		''' the kept object so its value can be set without adding another, so reading
		''' Where.NumEtc_relc three times registers one condition.
		''' </summary>
		Public ReadOnly Property NumEtc_relc() As WhereParameter 
			Get
				If _NumEtc_relc_W Is Nothing Then
					_NumEtc_relc_W = TearOff.NumEtc_relc
				End If
				Return _NumEtc_relc_W
			End Get
		End Property

		Public ReadOnly Property NumCons_relc() As WhereParameter 
			Get
				If _NumCons_relc_W Is Nothing Then
					_NumCons_relc_W = TearOff.NumCons_relc
				End If
				Return _NumCons_relc_W
			End Get
		End Property

		Public ReadOnly Property NumEcg_relc() As WhereParameter 
			Get
				If _NumEcg_relc_W Is Nothing Then
					_NumEcg_relc_W = TearOff.NumEcg_relc
				End If
				Return _NumEcg_relc_W
			End Get
		End Property

		Public ReadOnly Property TipoCampo_relc() As WhereParameter 
			Get
				If _TipoCampo_relc_W Is Nothing Then
					_TipoCampo_relc_W = TearOff.TipoCampo_relc
				End If
				Return _TipoCampo_relc_W
			End Get
		End Property

		Public ReadOnly Property Campo_relc() As WhereParameter 
			Get
				If _Campo_relc_W Is Nothing Then
					_Campo_relc_W = TearOff.Campo_relc
				End If
				Return _Campo_relc_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_relc() As WhereParameter 
			Get
				If _IntExtCons_relc_W Is Nothing Then
					_IntExtCons_relc_W = TearOff.IntExtCons_relc
				End If
				Return _IntExtCons_relc_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_relc() As WhereParameter 
			Get
				If _IntExtEstrut_relc_W Is Nothing Then
					_IntExtEstrut_relc_W = TearOff.IntExtEstrut_relc
				End If
				Return _IntExtEstrut_relc_W
			End Get
		End Property

		Private _NumEtc_relc_W As WhereParameter = Nothing
		Private _NumCons_relc_W As WhereParameter = Nothing
		Private _NumEcg_relc_W As WhereParameter = Nothing
		Private _TipoCampo_relc_W As WhereParameter = Nothing
		Private _Campo_relc_W As WhereParameter = Nothing
		Private _IntExtCons_relc_W As WhereParameter = Nothing
		Private _IntExtEstrut_relc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the kept parameters and flushes Query's where list together, so the next property
		''' read registers again; clearing only the fields would leave the old conditions on Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumEtc_relc_W = Nothing
			_NumCons_relc_W = Nothing
			_NumEcg_relc_W = Nothing
			_TipoCampo_relc_W = Nothing
			_Campo_relc_W = Nothing
			_IntExtCons_relc_W = Nothing
			_IntExtEstrut_relc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Follows the WhereClause pattern, but parameters go to Query's aggregate list and carry no
	''' operand or table name.
	''' </summary>
	<ComVisible(False)> _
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

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumEtc_relc() As AggregateParameter
				Get
					' Each read adds a new AggregateParameter to Query; the cached properties on
					' AggregateClause return one per column instead.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_relc, Parameters.NumEtc_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_relc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_relc, Parameters.NumCons_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_relc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_relc, Parameters.NumEcg_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCampo_relc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCampo_relc, Parameters.TipoCampo_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_relc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_relc, Parameters.Campo_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_relc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_relc, Parameters.IntExtCons_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_relc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_relc, Parameters.IntExtEstrut_relc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Keeps the first parameter registered for the column, so repeated reads add only one
		''' aggregate.
		''' </summary>
		Public ReadOnly Property NumEtc_relc() As AggregateParameter 
			Get
				If _NumEtc_relc_W Is Nothing Then
					_NumEtc_relc_W = TearOff.NumEtc_relc
				End If
				Return _NumEtc_relc_W
			End Get
		End Property

		Public ReadOnly Property NumCons_relc() As AggregateParameter 
			Get
				If _NumCons_relc_W Is Nothing Then
					_NumCons_relc_W = TearOff.NumCons_relc
				End If
				Return _NumCons_relc_W
			End Get
		End Property

		Public ReadOnly Property NumEcg_relc() As AggregateParameter 
			Get
				If _NumEcg_relc_W Is Nothing Then
					_NumEcg_relc_W = TearOff.NumEcg_relc
				End If
				Return _NumEcg_relc_W
			End Get
		End Property

		Public ReadOnly Property TipoCampo_relc() As AggregateParameter 
			Get
				If _TipoCampo_relc_W Is Nothing Then
					_TipoCampo_relc_W = TearOff.TipoCampo_relc
				End If
				Return _TipoCampo_relc_W
			End Get
		End Property

		Public ReadOnly Property Campo_relc() As AggregateParameter 
			Get
				If _Campo_relc_W Is Nothing Then
					_Campo_relc_W = TearOff.Campo_relc
				End If
				Return _Campo_relc_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_relc() As AggregateParameter 
			Get
				If _IntExtCons_relc_W Is Nothing Then
					_IntExtCons_relc_W = TearOff.IntExtCons_relc
				End If
				Return _IntExtCons_relc_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_relc() As AggregateParameter 
			Get
				If _IntExtEstrut_relc_W Is Nothing Then
					_IntExtEstrut_relc_W = TearOff.IntExtEstrut_relc
				End If
				Return _IntExtEstrut_relc_W
			End Get
		End Property

		Private _NumEtc_relc_W As AggregateParameter = Nothing
		Private _NumCons_relc_W As AggregateParameter = Nothing
		Private _NumEcg_relc_W As AggregateParameter = Nothing
		Private _TipoCampo_relc_W As AggregateParameter = Nothing
		Private _Campo_relc_W As AggregateParameter = Nothing
		Private _IntExtCons_relc_W As AggregateParameter = Nothing
		Private _IntExtEstrut_relc_W As AggregateParameter = Nothing

		''' <summary>
		''' Flushes Query's aggregate list along with the kept parameters, so later reads start a
		''' new set.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumEtc_relc_W = Nothing
			_NumCons_relc_W = Nothing
			_NumEcg_relc_W = Nothing
			_TipoCampo_relc_W = Nothing
			_Campo_relc_W = Nothing
			_IntExtCons_relc_W = Nothing
			_IntExtEstrut_relc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Wraps one JoinParameter and builds its join conditions; JoinsProxy creates a new wrapper on
	''' each lookup by alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter, so its lookups and the
		''' clause's cached properties see one shared condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	
		Private _tearOff As TearOffJoinParameter
	
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property NumEtc_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					' Conditions are keyed by column name in the JoinParameter, so an existing
					' condition for this column is returned instead of adding a duplicate; a new
					' one is an equality condition tagged with the RelatorioConfig table name.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_relc) Then
						where = _clause.JoinConditions(ColumnNames.NumEtc_relc)
					Else
						where = New JoinCondition(ColumnNames.NumEtc_relc, Parameters.NumEtc_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_relc) Then
						where = _clause.JoinConditions(ColumnNames.NumCons_relc)
					Else
						where = New JoinCondition(ColumnNames.NumCons_relc, Parameters.NumCons_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_relc) Then
						where = _clause.JoinConditions(ColumnNames.NumEcg_relc)
					Else
						where = New JoinCondition(ColumnNames.NumEcg_relc, Parameters.NumEcg_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCampo_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCampo_relc) Then
						where = _clause.JoinConditions(ColumnNames.TipoCampo_relc)
					Else
						where = New JoinCondition(ColumnNames.TipoCampo_relc, Parameters.TipoCampo_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Campo_relc) Then
						where = _clause.JoinConditions(ColumnNames.Campo_relc)
					Else
						where = New JoinCondition(ColumnNames.Campo_relc, Parameters.Campo_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_relc) Then
						where = _clause.JoinConditions(ColumnNames.IntExtCons_relc)
					Else
						where = New JoinCondition(ColumnNames.IntExtCons_relc, Parameters.IntExtCons_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_relc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_relc) Then
						where = _clause.JoinConditions(ColumnNames.IntExtEstrut_relc)
					Else
						where = New JoinCondition(ColumnNames.IntExtEstrut_relc, Parameters.IntExtEstrut_relc, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioConfig")
						_clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property
	
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Clears the JoinParameter's conditions and the cached ones together, so the next property
		''' read creates and registers new conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumEtc_relc_J = Nothing
			_NumCons_relc_J = Nothing
			_NumEcg_relc_J = Nothing
			_TipoCampo_relc_J = Nothing
			_Campo_relc_J = Nothing
			_IntExtCons_relc_J = Nothing
			_IntExtEstrut_relc_J = Nothing
		End Sub

		''' <summary>
		''' Adds a column from the joined table to the result columns through the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim where As JoinCondition
			' An existing key is returned unchanged, so a second call with a different Operand for
			' the same column still yields the first condition with its first operand.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				where = _joinparameter.JoinConditions(ColumnName)
			Else
				' Unlike the column properties, this condition gets Nothing as its last argument
				' instead of the RelatorioConfig table name.
				where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinParameter.AddJoinCondition(where)
			End If

			Return where

		End Function

	
		''' <summary>
		''' Cached per JoinClause instance; because JoinsProxy.Item builds a new wrapper on every
		''' lookup, this cache lasts only as long as the caller keeps the wrapper, while the
		''' condition itself stays in the JoinParameter.
		''' </summary>
		Public ReadOnly Property NumEtc_relc() As JoinCondition 
			Get
				If _NumEtc_relc_J Is Nothing Then
					_NumEtc_relc_J = TearOff.NumEtc_relc
				End If
				Return _NumEtc_relc_J
			End Get
		End Property

		Public ReadOnly Property NumCons_relc() As JoinCondition 
			Get
				If _NumCons_relc_J Is Nothing Then
					_NumCons_relc_J = TearOff.NumCons_relc
				End If
				Return _NumCons_relc_J
			End Get
		End Property

		Public ReadOnly Property NumEcg_relc() As JoinCondition 
			Get
				If _NumEcg_relc_J Is Nothing Then
					_NumEcg_relc_J = TearOff.NumEcg_relc
				End If
				Return _NumEcg_relc_J
			End Get
		End Property

		Public ReadOnly Property TipoCampo_relc() As JoinCondition 
			Get
				If _TipoCampo_relc_J Is Nothing Then
					_TipoCampo_relc_J = TearOff.TipoCampo_relc
				End If
				Return _TipoCampo_relc_J
			End Get
		End Property

		Public ReadOnly Property Campo_relc() As JoinCondition 
			Get
				If _Campo_relc_J Is Nothing Then
					_Campo_relc_J = TearOff.Campo_relc
				End If
				Return _Campo_relc_J
			End Get
		End Property

		Public ReadOnly Property IntExtCons_relc() As JoinCondition 
			Get
				If _IntExtCons_relc_J Is Nothing Then
					_IntExtCons_relc_J = TearOff.IntExtCons_relc
				End If
				Return _IntExtCons_relc_J
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_relc() As JoinCondition 
			Get
				If _IntExtEstrut_relc_J Is Nothing Then
					_IntExtEstrut_relc_J = TearOff.IntExtEstrut_relc
				End If
				Return _IntExtEstrut_relc_J
			End Get
		End Property

		Private _NumEtc_relc_J As JoinCondition = Nothing
		Private _NumCons_relc_J As JoinCondition = Nothing
		Private _NumEcg_relc_J As JoinCondition = Nothing
		Private _TipoCampo_relc_J As JoinCondition = Nothing
		Private _Campo_relc_J As JoinCondition = Nothing
		Private _IntExtCons_relc_J As JoinCondition = Nothing
		Private _IntExtEstrut_relc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Join list for this entity; indexing it by alias gives a JoinClause for that alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			' An alias not in the list yields Nothing, so callers must check the result; each hit
			' builds a new JoinClause around the stored JoinParameter.
			If Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
		End Property

	End Class


End Class
