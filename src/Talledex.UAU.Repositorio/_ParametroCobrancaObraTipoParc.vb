' Maps the ParametroCobrancaObraTipoParc table onto a SqlClientEntity recordset, with typed and
' string accessors for its six columns and a three-part key of Empresa_pot, Obra_pot and
' TipoParc_pot. Loads run through LoadFromSql with text built from QuerySource. The insert, update
' and delete commands the base class asks for are assembled from the shared Parameters factory, so
' column names, SQL types and sizes live in one place. Methods that take an info object validate
' required fields, then write through the base class; deletes also drop the matching row from the
' loaded recordset. Where, Aggregate and Joins lazily create builders that register conditions on
' the entity's Query, and their per-column properties cache the first registered item until the
' matching reset clears it.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


Public MustInherit Class _ParametroCobrancaObraTipoParc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot to GetField together with the
	''' column name, so this single instance serves all six typed accessors.
	''' </summary>
	Private fields As New MyFields

	Public Sub New() 
		' Table name read by LoadAll, LoadByPrimaryKey, the INSERT and DELETE text and every where
		' registration, so it is set here before any of them can run.
		Me.QuerySource = "ParametroCobrancaObraTipoParc"
	End Sub

Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

Public Function LoadAll() As Boolean
		' Nothing is passed because the statement has no placeholders; the whole table is loaded
		' into the recordset.
		Dim parameters As ListDictionary = Nothing
					
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
End Function


''' <summary>
''' The three key values go into the dictionary and are turned into declaration text by
''' CriaDeclaracaoParametros, which is placed ahead of the SELECT. The condition itself comes from
''' GetWherePrimaryKey in the base class.
''' </summary>
Public Overridable Function LoadByPrimaryKey(Empresa_pot As Int16, Obra_pot As String, TipoParc_pot As String) As Boolean
	Dim parameters As ListDictionary = New ListDictionary
	Dim [set] = ""
			
	parameters.Add(_ParametroCobrancaObraTipoParc.Parameters.TipoParc_pot,TipoParc_pot)
	parameters.Add(_ParametroCobrancaObraTipoParc.Parameters.Empresa_pot,Empresa_pot)
	parameters.Add(_ParametroCobrancaObraTipoParc.Parameters.Obra_pot,Obra_pot)
	Dim mountParameter = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
	' [set] is empty, so the text ends in "WHERE " and the primary-key condition appended in the
	' LoadFromSql call completes it.
	mountParameter += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + [set]
	Dim wherePrimaryKey = MyBase.GetWherePrimaryKey()
	
	Return MyBase.LoadFromSql(mountParameter + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
End Function



	Private cc As ParametroCobrancaObraTipoParcColumnNames

	''' <summary>
	''' Returns one column-name object per entity, created on the first call and reused afterwards,
	''' for callers that reach the names through COM.
	''' </summary>
	Public Function ColumnNamesCOM() As ParametroCobrancaObraTipoParcColumnNames
		If cc Is Nothing Then
			cc = New ParametroCobrancaObraTipoParcColumnNames
		End If
		Return cc
	End Function

	''' <summary>
	''' Each typed accessor resolves the column's Field through GetField with its MyFields slot and
	''' column name. It then reads or writes the value through the base conversion helper for its
	''' type: String, Short, Integer or DateTime.
	''' </summary>
	Public Overridable Property TipoParc_pot As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoParc_pot, ColumnNames.TipoParc_pot))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoParc_pot, ColumnNames.TipoParc_pot), value)
		End Set
	End Property

	Public Overridable Property Empresa_pot As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pot, ColumnNames.Empresa_pot))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pot, ColumnNames.Empresa_pot), value)
		End Set
	End Property

	Public Overridable Property Obra_pot As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_pot, ColumnNames.Obra_pot))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_pot, ColumnNames.Obra_pot), value)
		End Set
	End Property

	Public Overridable Property NumPcb_pot As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPcb_pot, ColumnNames.NumPcb_pot))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumPcb_pot, ColumnNames.NumPcb_pot), value)
		End Set
	End Property

	Public Overridable Property UsrCad_pot As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pot, ColumnNames.UsrCad_pot))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_pot, ColumnNames.UsrCad_pot), value)
		End Set
	End Property

	Public Overridable Property DataCad_pot As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pot, ColumnNames.DataCad_pot))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pot, ColumnNames.DataCad_pot), value)
		End Set
	End Property


	''' <summary>
	''' String views of the columns. A NULL column reads as String.Empty, and assigning String.Empty
	''' stores NULL instead of an empty value. Any other text is converted by the matching
	''' SetXAsString helper and written through the typed property, so s_TipoParc_pot = "" makes a
	''' later read return "" with the column NULL.
	''' </summary>
	Public Overridable Property s_TipoParc_pot As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoParc_pot) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_pot, ColumnNames.TipoParc_pot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoParc_pot)
			Else
				Me.TipoParc_pot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For the smallint column the round trip is textual: s_Empresa_pot = "12" goes through
	''' SetShortAsString into Empresa_pot, while "" nulls the column without being parsed.
	''' </summary>
	Public Overridable Property s_Empresa_pot As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_pot) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pot, ColumnNames.Empresa_pot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_pot)
			Else
				Me.Empresa_pot = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_pot As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_pot) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pot, ColumnNames.Obra_pot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_pot)
			Else
				Me.Obra_pot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPcb_pot As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPcb_pot) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcb_pot, ColumnNames.NumPcb_pot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPcb_pot)
			Else
				Me.NumPcb_pot = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_pot As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_pot) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pot, ColumnNames.UsrCad_pot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_pot)
			Else
				Me.UsrCad_pot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL mapping for the date column. The text format accepted and produced is whatever
	''' SetDateTimeAsString and GetDateTimeAsString use.
	''' </summary>
	Public Overridable Property s_DataCad_pot As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_pot) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pot, ColumnNames.DataCad_pot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_pot)
			Else
				Me.DataCad_pot = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity and bound to it, so every column condition added through it lands in
	''' this entity's Query.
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
	''' Created once per entity, like Where, so aggregate parameters read through it accumulate on
	''' this entity's Query.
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
	''' Builds a positional INSERT from the same parameter list that the update uses.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim names As New System.Text.StringBuilder()
		Dim values As New System.Text.StringBuilder()
					
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
					
		CreateParameters(cmd)
		
		' Column names are the parameter names without the @ prefix, and each gets a ?
		' placeholder. Names and placeholders are produced in one loop, so they stay in the order
		' the parameters were appended.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			names.Append("[")
			names.Append(param.Name.Replace("@", ""))
			names.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the six parameters from
		' CreateParameters this yields INSERT INTO [ParametroCobrancaObraTipoParc]
		' ([TipoParc_pot],[Empresa_pot],[Obra_pot],[NumPcb_pot],[UsrCad_pot],[DataCad_pot]) VALUES
		' (?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))
		
		
		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' Uses the same six parameters as the insert. The statement text is produced by
		' GetSQLUpdate in the base class from this parameter collection.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim params as New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the three key columns are appended, in the order TipoParc_pot, Empresa_pot,
		' Obra_pot. Their declaration text comes first, and the DELETE with the base class's
		' primary-key condition follows it.
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.TipoParc_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.Empresa_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.Obra_pot)
	
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)			

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' This append order fixes the column order of the INSERT and the order of the parameters
	''' handed to GetSQLUpdate. A new column needs its Parameters entry appended here as well.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)		
		
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.TipoParc_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.Empresa_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.Obra_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.NumPcb_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.UsrCad_pot)
		cmd.Parameters.Append(_ParametroCobrancaObraTipoParc.Parameters.DataCad_pot)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Names the three key columns for the base class. Changing the key means keeping this
		' list, LoadByPrimaryKey and GetDeleteCommand in agreement.
		Return New String() {"Empresa_pot", "Obra_pot", "TipoParc_pot"}
	End Function

	Public Sub Item(Index As Int32)
		Dim i As Int32
		' An index at or past RowCount moves RowCount - 1 times from the start, which leaves
		' the cursor on the last row. Zero or a negative index stays on the first row. Any
		' other index moves Index times from the start.
		If Index >= Me.RowCount Then
			Me.Rewind()

			' With RowCount 5 and Index 9 the loop runs i = 0 to 3, which is four MoveNext calls,
			' and ends on the fifth row. With RowCount 0, any Index of zero or more lands in this
			' branch and the loop does not run.
			For i = 0 To Me.RowCount-2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' Indexes are zero-based: Item(2) rewinds and then moves twice, landing on the third
			' row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	Private _joins As JoinsProxy
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' The proxy is registered with Query only on the first read. Later reads return
				' the same instance, so joins added through it accumulate on that query.
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

''' <summary>
''' Single validation entry point for AddNew, Insert and Alter; it runs only the not-null check.
''' </summary>
Private Sub ValidaDados(objParametroCobrancaObraTipoParcInfo As ParametroCobrancaObraTipoParcInfo)
	Try

	ValidaDadosNotNull(objParametroCobrancaObraTipoParcInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(Empresa_pot As Int16,Obra_pot As String,TipoParc_pot As String)
End Sub

''' <summary>
''' Collects the name of each missing required field into a comma-terminated list, then throws once
''' with all of them. Only TipoParc_pot, Obra_pot, UsrCad_pot and DataCad_pot are checked;
''' Empresa_pot and NumPcb_pot are not. For example, with Obra_pot and UsrCad_pot both Nothing, the
''' list is "Obra_pot,UsrCad_pot,".
''' </summary>
Private Sub ValidaDadosNotNull(objParametroCobrancaObraTipoParcInfo As ParametroCobrancaObraTipoParcInfo)
	Dim strCampo As String = ""

	Try
		If objParametroCobrancaObraTipoParcInfo.TipoParc_pot Is Nothing Then
			strCampo = strCampo & "TipoParc_pot,"
		End If

		If objParametroCobrancaObraTipoParcInfo.Obra_pot Is Nothing Then
			strCampo = strCampo & "Obra_pot,"
		End If

		If objParametroCobrancaObraTipoParcInfo.UsrCad_pot Is Nothing Then
			strCampo = strCampo & "UsrCad_pot,"
		End If

		' The date is compared by value with what CDate builds from this literal, instead of being
		' tested for Nothing like the string fields.
		If objParametroCobrancaObraTipoParcInfo.DataCad_pot = CDate("#12:00:00 AM#") Then
			strCampo = strCampo & "DataCad_pot,"
		End If

		If strCampo <> "" Then
			' The first argument is empty, and the second carries the collected field list with
			' its trailing comma.
			Throw New ExceptionValoresInvalidos("", strCampo)
		End If

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validation runs before the recordset is touched, so a rejected object leaves the cursor and rows
''' as they were.
''' </summary>
Public Overloads Sub AddNew(objParametroCobrancaObraTipoParcInfo as ParametroCobrancaObraTipoParcInfo)
	Try

		ValidaDados(objParametroCobrancaObraTipoParcInfo)
		
		
		If Me.RowCount <> 0  Then
			
			' When rows are loaded, FindByPrimaryKey runs first. A new row is added only if it
			' leaves DefaultView at EOF; otherwise the row it left current receives the values
			' below.
			Me.FindByPrimaryKey(objParametroCobrancaObraTipoParcInfo)

			If Me.DefaultView.EOF = True Then
				MyBase.AddNew()
			End If
		Else
			' With no rows loaded, a new row is always added.
			MyBase.AddNew()
		End If
		' All six fields are copied from the info object, whether the row is new or was found.
		Me.TipoParc_pot = objParametroCobrancaObraTipoParcInfo.TipoParc_pot 
		Me.Empresa_pot = objParametroCobrancaObraTipoParcInfo.Empresa_pot 
		Me.Obra_pot = objParametroCobrancaObraTipoParcInfo.Obra_pot 
		Me.NumPcb_pot = objParametroCobrancaObraTipoParcInfo.NumPcb_pot 
		Me.UsrCad_pot = objParametroCobrancaObraTipoParcInfo.UsrCad_pot 
		Me.DataCad_pot = objParametroCobrancaObraTipoParcInfo.DataCad_pot
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates first, so missing required fields raise before MyBase.Insert receives the object.
''' </summary>
Public Sub [Insert](objParametroCobrancaObraTipoParcInfo as ParametroCobrancaObraTipoParcInfo)
	Try

		ValidaDados(objParametroCobrancaObraTipoParcInfo)

		MyBase.Insert(objParametroCobrancaObraTipoParcInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates first, so missing required fields raise before MyBase.Alter receives the object.
''' </summary>
Public Sub Alter(objParametroCobrancaObraTipoParcInfo as ParametroCobrancaObraTipoParcInfo)
	Try

		ValidaDados(objParametroCobrancaObraTipoParcInfo)

		MyBase.Alter(objParametroCobrancaObraTipoParcInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub

Public Sub Delete(Empresa_pot As Int16,Obra_pot As String,TipoParc_pot As String)
	Dim objParametroCobrancaObraTipoParcInfo as ParametroCobrancaObraTipoParcInfo
	Try
		ValidaDELETE(Empresa_pot,Obra_pot,TipoParc_pot)

		' Only the three key values are set; every other field keeps the default of a new info
		' object before the object is handed to the other overload.
		objParametroCobrancaObraTipoParcInfo = New ParametroCobrancaObraTipoParcInfo
								 
		objParametroCobrancaObraTipoParcInfo.TipoParc_pot = TipoParc_pot 
		objParametroCobrancaObraTipoParcInfo.Empresa_pot = Empresa_pot 
		objParametroCobrancaObraTipoParcInfo.Obra_pot = Obra_pot 
								 
		Delete(objParametroCobrancaObraTipoParcInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub 

Public Sub Delete(objParametroCobrancaObraTipoParcInfo as ParametroCobrancaObraTipoParcInfo)
	Dim oAux as New ParametroCobrancaObraTipoParc
	Try
		ValidaDELETE(objParametroCobrancaObraTipoParcInfo.Empresa_pot,objParametroCobrancaObraTipoParcInfo.Obra_pot,objParametroCobrancaObraTipoParcInfo.TipoParc_pot)
		' The base class deletes first. The steps after it keep the loaded recordset in step with
		' that delete.
		MyBase.Delete(objParametroCobrancaObraTipoParcInfo)
		
		' Runs only when rows are loaded. The current position and filter are saved, the same key
		' is searched, and if FindByPrimaryKey lands on a row, that row is removed. Restoring
		' afterwards means the caller's cursor is not left on the search result.
		If Me.RowCount <> 0 Then
			Me.ArmazenarPosicaoEFiltro()
		
			' A separate info object carrying only the key is used for the search.
			Dim objParametroCobrancaObraTipoParcFind as New ParametroCobrancaObraTipoParcInfo 
								
			objParametroCobrancaObraTipoParcFind.TipoParc_pot = objParametroCobrancaObraTipoParcInfo.TipoParc_pot
			objParametroCobrancaObraTipoParcFind.Empresa_pot = objParametroCobrancaObraTipoParcInfo.Empresa_pot
			objParametroCobrancaObraTipoParcFind.Obra_pot = objParametroCobrancaObraTipoParcInfo.Obra_pot
			
			Me.FindByPrimaryKey(objParametroCobrancaObraTipoParcFind)

			If Me.DefaultView.EOF = False Then
				' adAffectCurrent limits both the delete and the AcceptChanges to the single row
				' the search left current.
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			Me.RestaurarPosicaoFiltro()
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Snapshot of the current row. When the view is at BOF or EOF, including an empty recordset, no
''' field is copied and the caller gets a fresh info object holding its defaults.
''' </summary>
Public Function GetInfoData() As ParametroCobrancaObraTipoParcInfo
	Dim objParametroCobrancaObraTipoParcInfo as New ParametroCobrancaObraTipoParcInfo
			    
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF  Then
		objParametroCobrancaObraTipoParcInfo.TipoParc_pot = Me.TipoParc_pot 
		objParametroCobrancaObraTipoParcInfo.Empresa_pot = Me.Empresa_pot 
		objParametroCobrancaObraTipoParcInfo.Obra_pot = Me.Obra_pot 
		objParametroCobrancaObraTipoParcInfo.NumPcb_pot = Me.NumPcb_pot 
		objParametroCobrancaObraTipoParcInfo.UsrCad_pot = Me.UsrCad_pot 
		objParametroCobrancaObraTipoParcInfo.DataCad_pot = Me.DataCad_pot 
	End If	

	Return objParametroCobrancaObraTipoParcInfo	
End Function


''' <summary>
''' Factory for each column's ADODB parameter. Every read calls CriaADODBAParameter with an
''' @-prefixed name, the SQL type and a size. The insert and join code strip the @ to recover the
''' column name.
''' </summary>
<ComVisible(False)>Public Class Parameters 
	
	Public Shared ReadOnly Property TipoParc_pot As UAUADODB.Parameter
		Get
			' Size 3 for this varchar key. Obra_pot uses 5 and UsrCad_pot uses 8, while the
			' smallint, int and datetime columns pass 0.
			Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_pot", System.Data.SqlDbType.VarChar, 3)
		End Get
	End Property

	Public Shared ReadOnly Property Empresa_pot As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pot", System.Data.SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Obra_pot As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Obra_pot", System.Data.SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property NumPcb_pot As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_pot", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property UsrCad_pot As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pot", System.Data.SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property DataCad_pot As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pot", System.Data.SqlDbType.DateTime, 0)
		End Get
	End Property

End Class

	''' <summary>
	''' ColumnNames is hidden from COM, so this class returns each of its constants through a
	''' property that COM callers can read.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ParametroCobrancaObraTipoParcColumnNames

		Public ReadOnly Property TipoParc_pot As String
			Get
				Return ColumnNames.TipoParc_pot
			End Get
		End Property

		Public ReadOnly Property Empresa_pot As String
			Get
				Return ColumnNames.Empresa_pot
			End Get
		End Property

		Public ReadOnly Property Obra_pot As String
			Get
				Return ColumnNames.Obra_pot
			End Get
		End Property

		Public ReadOnly Property NumPcb_pot As String
			Get
				Return ColumnNames.NumPcb_pot
			End Get
		End Property

		Public ReadOnly Property UsrCad_pot As String
			Get
				Return ColumnNames.UsrCad_pot
			End Get
		End Property

		Public ReadOnly Property DataCad_pot As String
			Get
				Return ColumnNames.DataCad_pot
			End Get
		End Property

	End Class
''' <summary>
''' Column names as constants, shared by the typed properties and by the where, aggregate and join
''' builders. Each one matches its parameter name without the @.
''' </summary>
<ComVisible(false)> _
Public Class ColumnNames
	
	Public Const TipoParc_pot As String = "TipoParc_pot"
	Public Const Empresa_pot As String = "Empresa_pot"
	Public Const Obra_pot As String = "Obra_pot"
	Public Const NumPcb_pot As String = "NumPcb_pot"
	Public Const UsrCad_pot As String = "UsrCad_pot"
	Public Const DataCad_pot As String = "DataCad_pot"
End Class

Private Class MyFields
	
	Public Property TipoParc_pot As UAUADODB.Field		
	Public Property Empresa_pot As UAUADODB.Field		
	Public Property Obra_pot As UAUADODB.Field		
	Public Property NumPcb_pot As UAUADODB.Field		
	Public Property UsrCad_pot As UAUADODB.Field		
	Public Property DataCad_pot As UAUADODB.Field		
End Class

''' <summary>
''' Per-entity builder of equality conditions on this table.
''' </summary>
<ComVisible(false)> _
Public Class WhereClause

	Public Sub New(entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffWhereParameter
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Clears the cached parameters and flushes all where parameters on the entity's Query. The
	''' next property read then registers a new condition instead of returning the old one.
	''' </summary>
	Public Sub WhereClauseReset()
	
		_TipoParc_pot_W = Nothing		
		_Empresa_pot_W = Nothing		
		_Obra_pot_W = Nothing		
		_NumPcb_pot_W = Nothing		
		_UsrCad_pot_W = Nothing		
		_DataCad_pot_W = Nothing		
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _TipoParc_pot_W As WhereParameter = Nothing
	''' <summary>
	''' The first read takes a parameter from TearOff, which registers it with the query. Later
	''' reads return that same parameter, so reading Where.TipoParc_pot twice adds one condition,
	''' not two.
	''' </summary>
	Public ReadOnly Property TipoParc_pot() As WhereParameter 
		Get
			If _TipoParc_pot_W Is Nothing Then
				_TipoParc_pot_W = TearOff.TipoParc_pot
			End If
			Return _TipoParc_pot_W
		End Get
	End Property

	Private _Empresa_pot_W As WhereParameter = Nothing
	Public ReadOnly Property Empresa_pot() As WhereParameter 
		Get
			If _Empresa_pot_W Is Nothing Then
				_Empresa_pot_W = TearOff.Empresa_pot
			End If
			Return _Empresa_pot_W
		End Get
	End Property

	Private _Obra_pot_W As WhereParameter = Nothing
	Public ReadOnly Property Obra_pot() As WhereParameter 
		Get
			If _Obra_pot_W Is Nothing Then
				_Obra_pot_W = TearOff.Obra_pot
			End If
			Return _Obra_pot_W
		End Get
	End Property

	Private _NumPcb_pot_W As WhereParameter = Nothing
	Public ReadOnly Property NumPcb_pot() As WhereParameter 
		Get
			If _NumPcb_pot_W Is Nothing Then
				_NumPcb_pot_W = TearOff.NumPcb_pot
			End If
			Return _NumPcb_pot_W
		End Get
	End Property

	Private _UsrCad_pot_W As WhereParameter = Nothing
	Public ReadOnly Property UsrCad_pot() As WhereParameter 
		Get
			If _UsrCad_pot_W Is Nothing Then
				_UsrCad_pot_W = TearOff.UsrCad_pot
			End If
			Return _UsrCad_pot_W
		End Get
	End Property

	Private _DataCad_pot_W As WhereParameter = Nothing
	Public ReadOnly Property DataCad_pot() As WhereParameter 
		Get
			If _DataCad_pot_W Is Nothing Then
				_DataCad_pot_W = TearOff.DataCad_pot
			End If
			Return _DataCad_pot_W
		End Get
	End Property

	Private _entity As BusinessEntity

	''' <summary>
	''' Every property read here creates a new WhereParameter with Operand.Equal and registers it
	''' under QuerySource. Reading these properties directly therefore adds a condition each time,
	''' which allows a second condition on the same column.
	''' </summary>
	<ComVisible(false)>Public Class TearOffWhereParameter

		Public Sub New(clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property TipoParc_pot() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_pot, Parameters.TipoParc_pot, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_pot() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pot, Parameters.Empresa_pot, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_pot() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pot, Parameters.Obra_pot, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPcb_pot() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcb_pot, Parameters.NumPcb_pot, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_pot() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pot, Parameters.UsrCad_pot, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_pot() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pot, Parameters.DataCad_pot, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
End Class

''' <summary>
''' Per-entity builder of aggregate parameters, organised like WhereClause.
''' </summary>
<ComVisible(false)> _
Public Class AggregateClause

	Public Sub New(entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffAggregateParameter
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Mirrors WhereClauseReset: the cached parameters are cleared and all aggregate parameters on
	''' the Query are flushed.
	''' </summary>
	Public Sub AggregateClauseReset()
	
	_TipoParc_pot_W = Nothing
	_Empresa_pot_W = Nothing
	_Obra_pot_W = Nothing
	_NumPcb_pot_W = Nothing
	_UsrCad_pot_W = Nothing
	_DataCad_pot_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _TipoParc_pot_W As AggregateParameter = Nothing
	''' <summary>
	''' Cached after the first read, so repeated reads of the same column register one aggregate
	''' parameter.
	''' </summary>
	Public ReadOnly Property TipoParc_pot() As AggregateParameter
		Get
			If _TipoParc_pot_W Is Nothing Then
				_TipoParc_pot_W = TearOff.TipoParc_pot
			End If
			Return _TipoParc_pot_W
		End Get
	End Property

	Private _Empresa_pot_W As AggregateParameter = Nothing
	Public ReadOnly Property Empresa_pot() As AggregateParameter
		Get
			If _Empresa_pot_W Is Nothing Then
				_Empresa_pot_W = TearOff.Empresa_pot
			End If
			Return _Empresa_pot_W
		End Get
	End Property

	Private _Obra_pot_W As AggregateParameter = Nothing
	Public ReadOnly Property Obra_pot() As AggregateParameter
		Get
			If _Obra_pot_W Is Nothing Then
				_Obra_pot_W = TearOff.Obra_pot
			End If
			Return _Obra_pot_W
		End Get
	End Property

	Private _NumPcb_pot_W As AggregateParameter = Nothing
	Public ReadOnly Property NumPcb_pot() As AggregateParameter
		Get
			If _NumPcb_pot_W Is Nothing Then
				_NumPcb_pot_W = TearOff.NumPcb_pot
			End If
			Return _NumPcb_pot_W
		End Get
	End Property

	Private _UsrCad_pot_W As AggregateParameter = Nothing
	Public ReadOnly Property UsrCad_pot() As AggregateParameter
		Get
			If _UsrCad_pot_W Is Nothing Then
				_UsrCad_pot_W = TearOff.UsrCad_pot
			End If
			Return _UsrCad_pot_W
		End Get
	End Property

	Private _DataCad_pot_W As AggregateParameter = Nothing
	Public ReadOnly Property DataCad_pot() As AggregateParameter
		Get
			If _DataCad_pot_W Is Nothing Then
				_DataCad_pot_W = TearOff.DataCad_pot
			End If
			Return _DataCad_pot_W
		End Get
	End Property

	Private _entity As BusinessEntity

	<ComVisible(false)> _
	Public Class TearOffAggregateParameter

		Public Sub New(clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property TipoParc_pot() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_pot, Parameters.TipoParc_pot)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where					
			End Get
		End Property

		Public ReadOnly Property Empresa_pot() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pot, Parameters.Empresa_pot)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where					
			End Get
		End Property

		Public ReadOnly Property Obra_pot() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pot, Parameters.Obra_pot)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where					
			End Get
		End Property

		Public ReadOnly Property NumPcb_pot() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcb_pot, Parameters.NumPcb_pot)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where					
			End Get
		End Property

		Public ReadOnly Property UsrCad_pot() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pot, Parameters.UsrCad_pot)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where					
			End Get
		End Property

		Public ReadOnly Property DataCad_pot() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pot, Parameters.DataCad_pot)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where					
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
End Class	

''' <summary>
''' Column-wise view over one JoinParameter, handed out by JoinsProxy. Conditions and result columns
''' live in that JoinParameter, not in this wrapper.
''' </summary>
<ComVisible(false)>Public Class JoinClause

	Public Sub New(JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub
	
	Private _tearOff As TearOffJoinParameter
	Public ReadOnly Property TearOff As TearOffJoinParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = New TearOffJoinParameter(_joinparameter)
		End If

		Return _tearOff
	End Get
	End Property

	Public Sub AddResultColumn(ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clearing the conditions also resets the cached properties on this clause, so
	''' their next read registers a new condition.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_TipoParc_pot_J = Nothing
		_Empresa_pot_J = Nothing
		_Obra_pot_J = Nothing
		_NumPcb_pot_J = Nothing
		_UsrCad_pot_J = Nothing
		_DataCad_pot_J = Nothing
	End Sub

	''' <summary>
	''' Returns the condition stored under the computed column name, creating and adding one only
	''' when absent. A repeated call for the same column gets the existing condition, and its
	''' Operand argument is then not applied.
	''' </summary>
	Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim condition As JoinCondition
		Dim ColumnName As String

		' Without a source clause the bare name is used. With one, the name is qualified by that
		' clause's alias, so alias P and parameter @Obra_pot give [P].[Obra_pot].
		If FromJoinClause Is Nothing Then
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If
		
		If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			condition = _joinparameter.JoinConditions(ColumnName)  			
		Else
			condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
		
			_joinparameter.AddJoinCondition(condition) 	
		End If
		
		Return condition			
	End Function
	
	''' <summary>
	''' Cached per JoinClause. The TearOff lookup is itself keyed in JoinConditions, so a new
	''' JoinClause over the same JoinParameter still returns the same condition.
	''' </summary>
	Public ReadOnly Property TipoParc_pot() As JoinCondition
		Get
			If _TipoParc_pot_J Is Nothing Then
				_TipoParc_pot_J = TearOff.TipoParc_pot
			End If
			Return _TipoParc_pot_J
		End Get
	End Property

	Public ReadOnly Property Empresa_pot() As JoinCondition
		Get
			If _Empresa_pot_J Is Nothing Then
				_Empresa_pot_J = TearOff.Empresa_pot
			End If
			Return _Empresa_pot_J
		End Get
	End Property

	Public ReadOnly Property Obra_pot() As JoinCondition
		Get
			If _Obra_pot_J Is Nothing Then
				_Obra_pot_J = TearOff.Obra_pot
			End If
			Return _Obra_pot_J
		End Get
	End Property

	Public ReadOnly Property NumPcb_pot() As JoinCondition
		Get
			If _NumPcb_pot_J Is Nothing Then
				_NumPcb_pot_J = TearOff.NumPcb_pot
			End If
			Return _NumPcb_pot_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_pot() As JoinCondition
		Get
			If _UsrCad_pot_J Is Nothing Then
				_UsrCad_pot_J = TearOff.UsrCad_pot
			End If
			Return _UsrCad_pot_J
		End Get
	End Property

	Public ReadOnly Property DataCad_pot() As JoinCondition
		Get
			If _DataCad_pot_J Is Nothing Then
				_DataCad_pot_J = TearOff.DataCad_pot
			End If
			Return _DataCad_pot_J
		End Get
	End Property


	Private _TipoParc_pot_J As JoinCondition = Nothing
	Private _Empresa_pot_J As JoinCondition = Nothing
	Private _Obra_pot_J As JoinCondition = Nothing
	Private _NumPcb_pot_J As JoinCondition = Nothing
	Private _UsrCad_pot_J As JoinCondition = Nothing
	Private _DataCad_pot_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter

	''' <summary>
	''' Each property looks up the condition by bare column name and creates one only if missing,
	''' with Operand.Equal and the table name ParametroCobrancaObraTipoParc.
	''' </summary>
	<ComVisible(false)> _
	Public Class TearOffJoinParameter

		Public Sub New(clause As JoinParameter)
			Me._clause = clause
		End Sub
	

	Public ReadOnly Property TipoParc_pot() As JoinCondition
		Get
		Dim where As JoinCondition
			
		If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_pot) Then
			where = _clause.JoinConditions(ColumnNames.TipoParc_pot)  			
		Else
			where = New JoinCondition(ColumnNames.TipoParc_pot, Parameters.TipoParc_pot, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobrancaObraTipoParc")
			
			_clause.AddJoinCondition(where) 	
		End If
			
		Return where			
		End Get
	End Property

	Public ReadOnly Property Empresa_pot() As JoinCondition
		Get
		Dim where As JoinCondition
			
		If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pot) Then
			where = _clause.JoinConditions(ColumnNames.Empresa_pot)  			
		Else
			where = New JoinCondition(ColumnNames.Empresa_pot, Parameters.Empresa_pot, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobrancaObraTipoParc")
			
			_clause.AddJoinCondition(where) 	
		End If
			
		Return where			
		End Get
	End Property

	Public ReadOnly Property Obra_pot() As JoinCondition
		Get
		Dim where As JoinCondition
			
		If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pot) Then
			where = _clause.JoinConditions(ColumnNames.Obra_pot)  			
		Else
			where = New JoinCondition(ColumnNames.Obra_pot, Parameters.Obra_pot, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobrancaObraTipoParc")
			
			_clause.AddJoinCondition(where) 	
		End If
			
		Return where			
		End Get
	End Property

	Public ReadOnly Property NumPcb_pot() As JoinCondition
		Get
		Dim where As JoinCondition
			
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumPcb_pot) Then
			where = _clause.JoinConditions(ColumnNames.NumPcb_pot)  			
		Else
			where = New JoinCondition(ColumnNames.NumPcb_pot, Parameters.NumPcb_pot, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobrancaObraTipoParc")
			
			_clause.AddJoinCondition(where) 	
		End If
			
		Return where			
		End Get
	End Property

	Public ReadOnly Property UsrCad_pot() As JoinCondition
		Get
		Dim where As JoinCondition
			
		If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pot) Then
			where = _clause.JoinConditions(ColumnNames.UsrCad_pot)  			
		Else
			where = New JoinCondition(ColumnNames.UsrCad_pot, Parameters.UsrCad_pot, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobrancaObraTipoParc")
			
			_clause.AddJoinCondition(where) 	
		End If
			
		Return where			
		End Get
	End Property

	Public ReadOnly Property DataCad_pot() As JoinCondition
		Get
		Dim where As JoinCondition
			
		If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pot) Then
			where = _clause.JoinConditions(ColumnNames.DataCad_pot)  			
		Else
			where = New JoinCondition(ColumnNames.DataCad_pot, Parameters.DataCad_pot, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobrancaObraTipoParc")
			
			_clause.AddJoinCondition(where) 	
		End If
			
		Return where			
		End Get
	End Property

		Private _clause as Talledex.UAU.DAL.JoinParameter
	End Class
End Class

''' <summary>
''' Join list exposed through the entity's Joins property; it adds an alias indexer that returns
''' typed JoinClause wrappers.
''' </summary>
<ComVisible(false)> _
Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	Public Sub New()
	End Sub

	''' <summary>
	''' Builds a new JoinClause around the stored JoinParameter on every read, or returns Nothing
	''' for an unknown alias, so callers must check for Nothing. A wrapper's cached properties do
	''' not carry over between reads, but its conditions do, because they live in the JoinParameter.
	''' </summary>
	Public Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
		Get
			Dim join1 As JoinClause
			If MyBase.Contains(JoinedAlias) = True Then
				join1 = New JoinClause(MyBase.Item(JoinedAlias))
			Else
				join1 = Nothing
			End If
			Return join1
		End Get
	End Property
End Class

End Class
