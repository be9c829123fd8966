' Maps the ItemMenuModuloEmpresa table, keyed by two menu-name strings and a module byte, onto an
' ADO recordset entity derived from SqlClientEntity. Parameterized SELECTs fill the recordset.
' Typed and string properties read and write the current row. Insert, Alter and Delete check an
' info object and then pass it to the base. The Get*Command overrides build the ADO commands that
' the base runs. The nested WhereClause, AggregateClause and JoinClause types build query filters,
' aggregates and join conditions, registering them with the entity's Query on first access and
' keeping them until a reset method clears them.
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' The entity for one table. All SQL text uses QuerySource as the table name, and the composite key
''' is the same three columns throughout: NomeMenuPai_ItemMnuModEmp, NomeMenu_ItemMnuModEmp and
''' NumMod_ItemMnuModEmp.
''' </summary>
Public MustInherit Class _ItemMenuModuloEmpresa
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; each slot is passed to GetField together with the matching
	''' column name whenever a property reads or writes the current row.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' These three helpers start as Nothing and are built on first access by Where, Aggregate and
	''' Joins, so an entity that never filters never creates them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' QuerySource is the bare table name, and every SELECT, INSERT and DELETE built below puts
		' it in brackets.
		Me.QuerySource = "ItemMenuModuloEmpresa"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		' No parameters are needed here, so Nothing is passed as the parameter list.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NomeMenuPai_ItemMnuModEmp As String, ByVal NomeMenu_ItemMnuModEmp As String, ByVal NumMod_ItemMnuModEmp As Byte) As Boolean
		Dim listParams As New ListDictionary()
		Dim strWhere As String = ""
		listParams.Add(Parameters.NumMod_ItemMnuModEmp, NumMod_ItemMnuModEmp)
		listParams.Add(Parameters.NomeMenuPai_ItemMnuModEmp, NomeMenuPai_ItemMnuModEmp)
		listParams.Add(Parameters.NomeMenu_ItemMnuModEmp, NomeMenu_ItemMnuModEmp)
		' The SQL starts with whatever CriaDeclaracaoParametros produces from the three key
		' parameters, added in the order NumMod, NomeMenuPai, NomeMenu.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		' strWhere is still empty at this point, so the text ends in "WHERE ". The key predicate
		' is computed on the next line and appended in the LoadFromSql call.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, listParams, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As ItemMenuModuloEmpresaColumnNames
		' A Static local in an instance function belongs to each instance. The column-name object
		' is therefore created once per entity and then reused.
		Static objColumnNames As ItemMenuModuloEmpresaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New ItemMenuModuloEmpresaColumnNames()
		End If
		Return objColumnNames
	End Function

#Region "Properties"

	''' <summary>
	''' The typed properties act on the recordset's current row through GetField, so the row must be
	''' positioned first, for example by a load, Item or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property NumMod_ItemMnuModEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumMod_ItemMnuModEmp, ColumnNames.NumMod_ItemMnuModEmp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.NumMod_ItemMnuModEmp, ColumnNames.NumMod_ItemMnuModEmp), value)
		End Set
	End Property

	Public Overridable Property NomeMenuPai_ItemMnuModEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NomeMenuPai_ItemMnuModEmp, ColumnNames.NomeMenuPai_ItemMnuModEmp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NomeMenuPai_ItemMnuModEmp, ColumnNames.NomeMenuPai_ItemMnuModEmp), value)
		End Set
	End Property

	Public Overridable Property NomeMenu_ItemMnuModEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NomeMenu_ItemMnuModEmp, ColumnNames.NomeMenu_ItemMnuModEmp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NomeMenu_ItemMnuModEmp, ColumnNames.NomeMenu_ItemMnuModEmp), value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties convert between strings and column values: a database null reads as
	''' String.Empty.
	''' </summary>
	Public Overridable Property s_NumMod_ItemMnuModEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumMod_ItemMnuModEmp) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.NumMod_ItemMnuModEmp, ColumnNames.NumMod_ItemMnuModEmp))
		End Get
		Set
			' Assigning String.Empty stores a database null instead of trying to convert an empty
			' string. Any other text is converted and passed to the typed setter.
			If String.Empty = value then
				Me.SetColumnNull(ColumnNames.NumMod_ItemMnuModEmp)
			Else
				Me.NumMod_ItemMnuModEmp = MyBase.SetByteAsString( value)
			End If
		End Set
	End Property

	Public Overridable Property s_NomeMenuPai_ItemMnuModEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.NomeMenuPai_ItemMnuModEmp) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeMenuPai_ItemMnuModEmp, ColumnNames.NomeMenuPai_ItemMnuModEmp))
		End Get
		Set
			If String.Empty = value then
				Me.SetColumnNull(ColumnNames.NomeMenuPai_ItemMnuModEmp)
			Else
				Me.NomeMenuPai_ItemMnuModEmp = MyBase.SetStringAsString( value)
			End If
		End Set
	End Property

	Public Overridable Property s_NomeMenu_ItemMnuModEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.NomeMenu_ItemMnuModEmp) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeMenu_ItemMnuModEmp, ColumnNames.NomeMenu_ItemMnuModEmp))
		End Get
		Set
			If String.Empty = value then
				Me.SetColumnNull(ColumnNames.NomeMenu_ItemMnuModEmp)
			Else
				Me.NomeMenu_ItemMnuModEmp = MyBase.SetStringAsString( value)
			End If
		End Set
	End Property


#End Region	

	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is created once and bound to this entity, so conditions added through it
			' build up on this entity's Query until WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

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
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim strSQLValues As StringBuilder = New StringBuilder()
						
		' CreateParameters adds exactly three parameters, so the column and placeholder lists
		' below are never empty.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
			
		' Each parameter name without its "@" becomes a bracketed column, and each gets a
		' positional "?" placeholder. The column list and the value list therefore stay in the
		' same order.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strSQL.Append("[")
			strSQL.Append(p.Name.Replace("@", ""))
			strSQL.Append("],")
			strSQLValues.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO
		' [ItemMenuModuloEmpresa]
		' ([NumMod_ItemMnuModEmp],[NomeMenuPai_ItemMnuModEmp],[NomeMenu_ItemMnuModEmp]) VALUES
		' (?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _ 
				strSQL.ToString(0, strSQL.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText	

		Me.CreateParameters(cmd)
		
		' The UPDATE text comes from the base GetSQLUpdate, which is given the same three
		' parameters that the INSERT uses.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command	
	
		Dim strWhere As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText	

		' The delete command carries only the key parameters, added in the order NumMod,
		' NomeMenuPai, NomeMenu.
		cmd.Parameters.Append(Parameters.NumMod_ItemMnuModEmp)		
		cmd.Parameters.Append(Parameters.NomeMenuPai_ItemMnuModEmp)		
		cmd.Parameters.Append(Parameters.NomeMenu_ItemMnuModEmp)		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The parameter-declaration prefix is placed before the DELETE, and the key predicate
		' comes from the base GetWherePrimaryKey.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	
	End Function

	''' <summary>
	''' Shared by the insert and update commands. The order of these Append calls sets the column
	''' order of the INSERT statement.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumMod_ItemMnuModEmp)		
		cmd.Parameters.Append(Parameters.NomeMenuPai_ItemMnuModEmp)		
		cmd.Parameters.Append(Parameters.NomeMenu_ItemMnuModEmp)		
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields As String()
		' The three columns that make up the composite key, listed here in the order NomeMenuPai,
		' NomeMenu, NumMod.
		Return New String() { "NomeMenuPai_ItemMnuModEmp", "NomeMenu_ItemMnuModEmp", "NumMod_ItemMnuModEmp" }
	End Function

	''' <summary>
	''' Moves to a zero-based row by rewinding and stepping forward. Index &lt;= 0 stays on the
	''' first row. For 0 &lt; Index &lt; RowCount the loop runs Index times, so Index 2 lands on
	''' the third row. Index &gt;= RowCount steps RowCount - 1 times, which leaves the cursor on
	''' the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' MoveFirst
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			' When RowCount is 0, any Index of 0 or more takes this branch. The loop bound is then
			' -2, so the loop never runs and the call only rewinds.
			For index2 As Integer = 0 To Me.RowCount -2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
			Return
		Else
			Me.Rewind()
			Dim nVezes As Integer = Index - 1
			For index2 as Integer = 0 To nVezes
				Me.MoveNext()
			Next
		End If
	End Sub

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created on first access only, and then handed to Query.SetJoins, so the Query and
			' this property share the same JoinsProxy instance.
			If (Object.ReferenceEquals(_joins, Nothing)) Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

				Return _joins							
		End Get
	End Property		
	
#Region "PRIVATE"
	
	Private Sub ValidaDados(ByVal objItemMenuModuloEmpresaInfo As ItemMenuModuloEmpresaInfo)
		' Forwards to the null check. The Catch rethrows, so any ExceptionValoresInvalidos reaches
		' the caller unchanged.
		Try
			ValidaDadosNotNull(objItemMenuModuloEmpresaInfo)		
		Catch ex As Exception
			Throw
		End Try    
	End Sub
	
	Private Sub ValidaDELETE(ByVal NomeMenuPai_ItemMnuModEmp As String, ByVal NomeMenu_ItemMnuModEmp As String, ByVal NumMod_ItemMnuModEmp As Byte)				
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objItemMenuModuloEmpresaInfo As ItemMenuModuloEmpresaInfo)		
		' Collects the name of every missing key string, each followed by a comma. The Byte key
		' cannot be Nothing, so only the two string keys are checked.
		Dim FieldsEmpty As String = ""		
		Try
			' Only Nothing is rejected. An empty string passes this check.
			If objItemMenuModuloEmpresaInfo.NomeMenuPai_ItemMnuModEmp Is Nothing Then
				FieldsEmpty &= "NomeMenuPai_ItemMnuModEmp,"
			End If
			If objItemMenuModuloEmpresaInfo.NomeMenu_ItemMnuModEmp Is Nothing Then
				FieldsEmpty &= "NomeMenu_ItemMnuModEmp,"
			End If
			' If both strings are Nothing, the message argument is
			' "NomeMenuPai_ItemMnuModEmp,NomeMenu_ItemMnuModEmp,", with the trailing comma kept.
			If FieldsEmpty <> "" Then Throw New ExceptionValoresInvalidos("", FieldsEmpty)
		Catch ex As Exception
			Throw
		End Try    
	End Sub

#End Region
#Region "Add/Modify/Delete"

	Public Overloads Sub AddNew(ByVal objItemMenuModuloEmpresaInfo As ItemMenuModuloEmpresaInfo)
		Try
			' Validation runs first, so an info object with a missing key string changes no rows.
			ValidaDados(objItemMenuModuloEmpresaInfo)

			' When rows are loaded, the key is looked up first. A row is added only if the lookup
			' leaves the recordset at EOF. If a match is found, that row becomes current and its
			' values are overwritten below.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItemMenuModuloEmpresaInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If
		
			' These assignments go to whichever row is current, either the new row or the existing
			' match.
			Me.NumMod_ItemMnuModEmp = objItemMenuModuloEmpresaInfo.NumMod_ItemMnuModEmp
			Me.NomeMenuPai_ItemMnuModEmp = objItemMenuModuloEmpresaInfo.NomeMenuPai_ItemMnuModEmp
			Me.NomeMenu_ItemMnuModEmp = objItemMenuModuloEmpresaInfo.NomeMenu_ItemMnuModEmp
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objItemMenuModuloEmpresaInfo As ItemMenuModuloEmpresaInfo)
		' Parameter Validation
		Try
			' The info object is checked before the base Insert sees it, so the base never
			' receives a null key string.
			ValidaDados(objItemMenuModuloEmpresaInfo)
			MyBase.Insert(objItemMenuModuloEmpresaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objItemMenuModuloEmpresaInfo As ItemMenuModuloEmpresaInfo)
		' Parameter Validation
		Try
			' The same null-key check as Insert runs before the base Alter is given the info
			' object.
			ValidaDados(objItemMenuModuloEmpresaInfo)
			MyBase.Alter(objItemMenuModuloEmpresaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal NomeMenuPai_ItemMnuModEmp As String, ByVal NomeMenu_ItemMnuModEmp As String, ByVal NumMod_ItemMnuModEmp As Byte)
		Try
			ValidaDELETE(NomeMenuPai_ItemMnuModEmp, NomeMenu_ItemMnuModEmp, NumMod_ItemMnuModEmp)
	
			' Packs the three key values into an info object and reuses the Delete overload that
			' takes an info object, so both overloads follow one path.
			Dim objItemMenuModuloEmpresaInfo As New ItemMenuModuloEmpresaInfo

			objItemMenuModuloEmpresaInfo.NumMod_ItemMnuModEmp = NumMod_ItemMnuModEmp
			objItemMenuModuloEmpresaInfo.NomeMenuPai_ItemMnuModEmp = NomeMenuPai_ItemMnuModEmp
			objItemMenuModuloEmpresaInfo.NomeMenu_ItemMnuModEmp = NomeMenu_ItemMnuModEmp

			Delete(objItemMenuModuloEmpresaInfo)
		Catch ex As Exception
			Throw
		End Try			
	End Sub
	
	Public Sub Delete(ByVal objItemMenuModuloEmpresaInfo As ItemMenuModuloEmpresaInfo)
		Dim objItemMenuModuloEmpresa As New ItemMenuModuloEmpresa
		Try
			ValidaDELETE(objItemMenuModuloEmpresaInfo.NomeMenuPai_ItemMnuModEmp, objItemMenuModuloEmpresaInfo.NomeMenu_ItemMnuModEmp, objItemMenuModuloEmpresaInfo.NumMod_ItemMnuModEmp)

			' The base Delete runs first. The code after it keeps the locally loaded recordset in
			' step.
			MyBase.Delete(objItemMenuModuloEmpresaInfo)
							
			' With no rows loaded there is no local copy to remove, so only the base Delete takes
			' effect.
			If me.RowCount <> 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and RestaurarPosicaoFiltro brings them back afterwards.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info object holding only the three key values is used for the lookup.
				Dim info As New ItemMenuModuloEmpresaInfo()
				info.NumMod_ItemMnuModEmp = objItemMenuModuloEmpresaInfo.NumMod_ItemMnuModEmp
				info.NomeMenuPai_ItemMnuModEmp = objItemMenuModuloEmpresaInfo.NomeMenuPai_ItemMnuModEmp
				info.NomeMenu_ItemMnuModEmp = objItemMenuModuloEmpresaInfo.NomeMenu_ItemMnuModEmp
				MyBase.FindByPrimaryKey(info)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Only the row the lookup found is removed, and AcceptChanges is applied to
					' that same current row. If the row is not loaded locally, EOF skips this
					' step.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try			
	End Sub
#End Region
	
	Public Function GetInfoData() As ItemMenuModuloEmpresaInfo
		Dim objItemMenuModuloEmpresaInfo As New ItemMenuModuloEmpresaInfo
		' Fields are copied unless the recordset is at BOF or EOF, where there is no
		' current row. Then an info object with default values is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objItemMenuModuloEmpresaInfo.NumMod_ItemMnuModEmp = NumMod_ItemMnuModEmp
			objItemMenuModuloEmpresaInfo.NomeMenuPai_ItemMnuModEmp = NomeMenuPai_ItemMnuModEmp
			objItemMenuModuloEmpresaInfo.NomeMenu_ItemMnuModEmp = NomeMenu_ItemMnuModEmp
		End If

		Return objItemMenuModuloEmpresaInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Parameter factories. Each getter calls CriaADODBAParameter on every access, and the name,
	''' without its "@", doubles as the column name in the generated SQL.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
	
		Public Shared ReadOnly Property NumMod_ItemMnuModEmp As UAUADODB.Parameter
			Get
				' The module number is passed as TinyInt with size 0, and both menu names below
				' are VarChar(50).
				Return UAUADODBUtil.CriaADODBAParameter("@NumMod_ItemMnuModEmp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NomeMenuPai_ItemMnuModEmp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NomeMenuPai_ItemMnuModEmp", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property NomeMenu_ItemMnuModEmp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NomeMenu_ItemMnuModEmp", SqlDbType.VarChar, 50)
			End Get
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Column names as instance properties on a COM-visible class, returned by ColumnNamesCOM. The
	''' ColumnNames class below holds the same strings as constants for .NET callers.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ItemMenuModuloEmpresaColumnNames

		Public ReadOnly Property NumMod_ItemMnuModEmp As String
			Get
				Return "NumMod_ItemMnuModEmp"
			End Get
		End Property
		
		Public ReadOnly Property NomeMenuPai_ItemMnuModEmp As String
			Get
				Return "NomeMenuPai_ItemMnuModEmp"
			End Get
		End Property
		
		Public ReadOnly Property NomeMenu_ItemMnuModEmp As String
			Get
				Return "NomeMenu_ItemMnuModEmp"
			End Get
		End Property

	End Class		

	''' <summary>
	''' Compile-time constants used in every GetField, IsColumnNull and SetColumnNull call and in
	''' the query helpers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const NumMod_ItemMnuModEmp As String = "NumMod_ItemMnuModEmp"
		Public Const NomeMenuPai_ItemMnuModEmp As String = "NomeMenuPai_ItemMnuModEmp"
		Public Const NomeMenu_ItemMnuModEmp As String = "NomeMenu_ItemMnuModEmp"

	End Class
#End Region	

#Region "Fields"
	Private Class MyFields

		Public Property NumMod_ItemMnuModEmp As UAUADODB.Field
		Public Property NomeMenuPai_ItemMnuModEmp As UAUADODB.Field
		Public Property NomeMenu_ItemMnuModEmp As UAUADODB.Field

	End Class
#End Region

#Region "Where Clause"
''' <summary>
''' Builds equality filters on this table's columns for the owning entity's Query.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' The tear-off is created once per clause and keeps a reference back to this clause,
			' which is how it reaches _entity.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter

	Public ReadOnly Property NumMod_ItemMnuModEmp() As WhereParameter 
		Get
			' The result is cached because each read of a TearOff property creates a new
			' WhereParameter and registers it with the Query. Caching keeps one registered
			' condition per column.
			If _NumMod_ItemMnuModEmp_W Is Nothing Then
				_NumMod_ItemMnuModEmp_W = TearOff.NumMod_ItemMnuModEmp
			End If
			Return _NumMod_ItemMnuModEmp_W
		End Get
	End Property

	Public ReadOnly Property NomeMenuPai_ItemMnuModEmp() As WhereParameter 
		Get
			If _NomeMenuPai_ItemMnuModEmp_W Is Nothing Then
				_NomeMenuPai_ItemMnuModEmp_W = TearOff.NomeMenuPai_ItemMnuModEmp
			End If
			Return _NomeMenuPai_ItemMnuModEmp_W
		End Get
	End Property

	Public ReadOnly Property NomeMenu_ItemMnuModEmp() As WhereParameter 
		Get
			If _NomeMenu_ItemMnuModEmp_W Is Nothing Then
				_NomeMenu_ItemMnuModEmp_W = TearOff.NomeMenu_ItemMnuModEmp
			End If
			Return _NomeMenu_ItemMnuModEmp_W
		End Get
	End Property


	Private _NumMod_ItemMnuModEmp_W As WhereParameter = Nothing
	Private _NomeMenuPai_ItemMnuModEmp_W As WhereParameter = Nothing
	Private _NomeMenu_ItemMnuModEmp_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the three cached conditions and flushes the Query's where parameters, so the next
	''' property access creates and registers a fresh condition.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumMod_ItemMnuModEmp_W = Nothing
		_NomeMenuPai_ItemMnuModEmp_W = Nothing
		_NomeMenu_ItemMnuModEmp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity

#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

#Region "ItemMenuModuloEmpresa.NumMod_ItemMnuModEmp"

		Public ReadOnly Property NumMod_ItemMnuModEmp() As WhereParameter
			Get
				' Every read creates a new Equal condition and adds it under QuerySource. Reading
				' the TearOff property twice therefore registers two conditions, whereas
				' WhereClause's cached property registers only one.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMod_ItemMnuModEmp, Parameters.NumMod_ItemMnuModEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

#End Region

#Region "ItemMenuModuloEmpresa.NomeMenuPai_ItemMnuModEmp"

		Public ReadOnly Property NomeMenuPai_ItemMnuModEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeMenuPai_ItemMnuModEmp, Parameters.NomeMenuPai_ItemMnuModEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

#End Region

#Region "ItemMenuModuloEmpresa.NomeMenu_ItemMnuModEmp"

		Public ReadOnly Property NomeMenu_ItemMnuModEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeMenu_ItemMnuModEmp, Parameters.NomeMenu_ItemMnuModEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

#End Region


		Private _clause as WhereClause
	End Class
#End Region	

End Class

#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Works like WhereClause, but for aggregate parameters: each column's AggregateParameter is
''' registered with the Query on first access and cached until AggregateClauseReset.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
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

#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
#Region "NumMod_ItemMnuModEmp"
		Public ReadOnly Property NumMod_ItemMnuModEmp() As AggregateParameter
			Get
				' Every read creates a new AggregateParameter and adds it to the Query. Only the
				' cached properties on AggregateClause limit this to one per column.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMod_ItemMnuModEmp, Parameters.NumMod_ItemMnuModEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NomeMenuPai_ItemMnuModEmp"
		Public ReadOnly Property NomeMenuPai_ItemMnuModEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeMenuPai_ItemMnuModEmp, Parameters.NomeMenuPai_ItemMnuModEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

#Region "NomeMenu_ItemMnuModEmp"
		Public ReadOnly Property NomeMenu_ItemMnuModEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeMenu_ItemMnuModEmp, Parameters.NomeMenu_ItemMnuModEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
#End Region

		Private _clause as AggregateClause
	End Class
#End Region	

	Public ReadOnly Property NumMod_ItemMnuModEmp() As AggregateParameter 
		Get
			' Caching stops repeated reads from adding duplicate aggregate parameters to the
			' Query.
			If _NumMod_ItemMnuModEmp_W Is Nothing Then
				_NumMod_ItemMnuModEmp_W = TearOff.NumMod_ItemMnuModEmp
			End If
			Return _NumMod_ItemMnuModEmp_W
		End Get
	End Property

	Public ReadOnly Property NomeMenuPai_ItemMnuModEmp() As AggregateParameter 
		Get
			If _NomeMenuPai_ItemMnuModEmp_W Is Nothing Then
				_NomeMenuPai_ItemMnuModEmp_W = TearOff.NomeMenuPai_ItemMnuModEmp
			End If
			Return _NomeMenuPai_ItemMnuModEmp_W
		End Get
	End Property

	Public ReadOnly Property NomeMenu_ItemMnuModEmp() As AggregateParameter 
		Get
			If _NomeMenu_ItemMnuModEmp_W Is Nothing Then
				_NomeMenu_ItemMnuModEmp_W = TearOff.NomeMenu_ItemMnuModEmp
			End If
			Return _NomeMenu_ItemMnuModEmp_W
		End Get
	End Property


	Private _NumMod_ItemMnuModEmp_W As AggregateParameter = Nothing
	Private _NomeMenuPai_ItemMnuModEmp_W As AggregateParameter = Nothing
	Private _NomeMenu_ItemMnuModEmp_W As AggregateParameter = Nothing

	Public Sub AggregateClauseReset()

	_NumMod_ItemMnuModEmp_W = Nothing
	_NomeMenuPai_ItemMnuModEmp_W = Nothing
	_NomeMenu_ItemMnuModEmp_W = Nothing
		' Clearing the caches and flushing the Query's aggregate list together lets later reads
		' register fresh parameters.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
End Class
#End Region	

#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter found in JoinsProxy. Join conditions live in that parameter's
''' JoinConditions dictionary, keyed by column text.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub
	
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter

	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	
	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	
	Protected Sub ClearJoinConditions()
		' The dictionary and the cached properties are cleared together, so a later property read
		' creates a new condition instead of returning a stale one.
		_joinparameter.JoinConditions.Clear()
		_NumMod_ItemMnuModEmp_J = Nothing
		_NomeMenuPai_ItemMnuModEmp_J = Nothing
		_NomeMenu_ItemMnuModEmp_J = Nothing
	End Sub
	
	Public Function AddJoinCondition( ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
						Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	
		Dim strColNamePar As string
		' With no source clause, the key is the bare column name. Otherwise it is qualified by the
		' other join's alias: alias "M" with parameter "@NomeMenu_ItemMnuModEmp" gives
		' "[M].[NomeMenu_ItemMnuModEmp]".
		If FromJoinClause Is Nothing Then
			strColNamePar = ColumnParameter.Name.Replace("@", "")
		Else
			strColNamePar = "[" & FromJoinClause._joinparameter.JoinedAlias() & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If
		Dim joincond As JoinCondition
		
		
		' An existing condition under the same key is returned instead of being added again, so
		' repeated calls with the same column and source return one condition.
		If _joinparameter.JoinConditions.ContainsKey(strColNamePar) Then
			JoinCond = _joinparameter.JoinConditions(strColNamePar)
		Else
			JoinCond = New JoinCondition(strColNamePar, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(joincond)	
		End If
		
		Return joincond
		
	End Function

#Region "ItemMenuModuloEmpresa.NumMod_ItemMnuModEmp"		
	Public ReadOnly Property NumMod_ItemMnuModEmp() As JoinCondition
		Get
			' Because JoinsProxy returns a new JoinClause on every lookup, this cache lasts only
			' as long as this wrapper. The TearOff dictionary lookup is what prevents duplicate
			' conditions.
			If _NumMod_ItemMnuModEmp_J Is Nothing Then
				_NumMod_ItemMnuModEmp_J = TearOff.NumMod_ItemMnuModEmp
			End If
			Return _NumMod_ItemMnuModEmp_J
		End Get
	End Property
#End Region

#Region "ItemMenuModuloEmpresa.NomeMenuPai_ItemMnuModEmp"		
	Public ReadOnly Property NomeMenuPai_ItemMnuModEmp() As JoinCondition
		Get
			If _NomeMenuPai_ItemMnuModEmp_J Is Nothing Then
				_NomeMenuPai_ItemMnuModEmp_J = TearOff.NomeMenuPai_ItemMnuModEmp
			End If
			Return _NomeMenuPai_ItemMnuModEmp_J
		End Get
	End Property
#End Region

#Region "ItemMenuModuloEmpresa.NomeMenu_ItemMnuModEmp"		
	Public ReadOnly Property NomeMenu_ItemMnuModEmp() As JoinCondition
		Get
			If _NomeMenu_ItemMnuModEmp_J Is Nothing Then
				_NomeMenu_ItemMnuModEmp_J = TearOff.NomeMenu_ItemMnuModEmp
			End If
			Return _NomeMenu_ItemMnuModEmp_J
		End Get
	End Property
#End Region

	

#Region "TearOff's"		
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
#Region "NumMod_ItemMnuModEmp"		
		Public ReadOnly Property NumMod_ItemMnuModEmp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' Looks the condition up by its bare column name and creates it only when it is
				' missing, so it is added to the JoinParameter at most once per column.
				If Me._clause.JoinConditions.ContainsKey("NumMod_ItemMnuModEmp") Then
					where = Me._clause.JoinConditions("NumMod_ItemMnuModEmp")
				Else
					' A new condition compares with Equal and passes this table's name as its last
					' argument.
					where = New JoinCondition(ColumnNames.NumMod_ItemMnuModEmp, Parameters.NumMod_ItemMnuModEmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemMenuModuloEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
#End Region		
	
#Region "NomeMenuPai_ItemMnuModEmp"		
		Public ReadOnly Property NomeMenuPai_ItemMnuModEmp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NomeMenuPai_ItemMnuModEmp") Then
					where = Me._clause.JoinConditions("NomeMenuPai_ItemMnuModEmp")
				Else
					where = New JoinCondition(ColumnNames.NomeMenuPai_ItemMnuModEmp, Parameters.NomeMenuPai_ItemMnuModEmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemMenuModuloEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
#End Region		
	
#Region "NomeMenu_ItemMnuModEmp"		
		Public ReadOnly Property NomeMenu_ItemMnuModEmp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NomeMenu_ItemMnuModEmp") Then
					where = Me._clause.JoinConditions("NomeMenu_ItemMnuModEmp")
				Else
					where = New JoinCondition(ColumnNames.NomeMenu_ItemMnuModEmp, Parameters.NomeMenu_ItemMnuModEmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemMenuModuloEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
#End Region		
	
	
		Private _clause as JoinParameter
	End Class
#End Region	
		
	Private _NumMod_ItemMnuModEmp_J As JoinCondition = Nothing
	Private _NomeMenuPai_ItemMnuModEmp_J As JoinCondition = Nothing
	Private _NomeMenu_ItemMnuModEmp_J As JoinCondition = Nothing
		
	Private _joinparameter As JoinParameter
End Class

#End Region	

#Region "Joins Proxy"
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Shadows the base indexer. It looks up a join by its alias and wraps it in a JoinClause.
	''' </summary>
	Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				' A new JoinClause wraps the stored JoinParameter on every read. An alias that is
				' not present returns Nothing, so callers must check for Nothing before use.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property

End Class
#End Region
	
End Class
