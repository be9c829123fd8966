' Maps the VendaCarteiraCap table onto a recordset-backed entity built on SqlClientEntity. The
' typed and string properties read and write the current row. LoadAll and LoadByPrimaryKey fill
' the recordset, and the Get*Command overrides supply the INSERT, UPDATE and DELETE commands that
' the base class runs. The Info-based AddNew, Insert, Alter and Delete overloads null-check the
' required values first, then copy data between a VendaCarteiraCapInfo and the row or hand it to
' the base class. Where, Aggregate and Joins are lazily created builders that register conditions
' in the base Query object, which they all share; their reset methods clear both their own caches
' and that Query. Parameters and the two column-name classes hold the names and ADO parameter
' shapes that the SQL builders and all condition builders key on.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Text

''' <summary>
''' Abstract entity whose single primary key, Id_vcc, is also its identity column, as
''' GetPrimaryKeyFields and GetIdentityField declare.
''' </summary>
Public MustInherit Class _VendaCarteiraCap
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name by every typed
	''' and string property.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Where, Aggregate and Joins stay Nothing until their property is first read, and each is then
	''' kept for this instance's lifetime.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' QuerySource is the table name that every SQL string and every where parameter in this
		' class is built from, so the load and save methods depend on it being set here.
		Me.QuerySource = "VendaCarteiraCap"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim param As ListDictionary = Nothing
		' No parameters are passed, and the table name is not bracketed here, unlike the other
		' statements in this class.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, param, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_vcc As Integer) As Boolean
		Dim param As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		param.Add(Parameters.Id_vcc, Id_vcc)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(param)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		' sqlWhere was still empty when the SELECT text was built, so the key condition joins the
		' statement only through the concatenation in the Return below.
		sqlWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sqlWhere, param, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As VendaCarteiraCapColumnNames
		' A Static local in an instance method lives per instance, so each entity builds one
		' VendaCarteiraCapColumnNames on its first call and returns that same object on later
		' calls.
		Static objColumnNames As VendaCarteiraCapColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New VendaCarteiraCapColumnNames()
		End If
		Return objColumnNames
	End Function

#Region "Properties"

	''' <summary>
	''' Typed accessors work on the recordset's current row, so they need a positioned cursor from a
	''' load, AddNew or Item.
	''' </summary>
	Public Overridable Property Id_vcc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_vcc, "Id_vcc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Id_vcc, "Id_vcc"), Value)
		End Set
	End Property

	Public Overridable Property Idvc_vcc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Idvc_vcc, "Idvc_vcc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Idvc_vcc, "Idvc_vcc"), Value)
		End Set
	End Property

	Public Overridable Property Cap_vcc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_vcc, "Cap_vcc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_vcc, "Cap_vcc"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_vcc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vcc, "UsrCad_vcc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_vcc, "UsrCad_vcc"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_vcc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vcc, "DataCad_vcc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vcc, "DataCad_vcc"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String form of the column: a null column reads as "", and assigning "" writes a null. For
	''' example, "42" goes through SetIntegerAsString and then the typed Id_vcc setter, so ""
	''' round-trips as a null rather than a 0.
	''' </summary>
	Public Overridable Property s_Id_vcc() As String
		Get
			If MyBase.IsColumnNull("Id_vcc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_vcc, "Id_vcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Id_vcc")
			Else
				Me.Id_vcc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Idvc_vcc() As String
		Get
			If MyBase.IsColumnNull("Idvc_vcc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Idvc_vcc, "Idvc_vcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Idvc_vcc")
			Else
				Me.Idvc_vcc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cap_vcc() As String
		Get
			If MyBase.IsColumnNull("Cap_vcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_vcc, "Cap_vcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Cap_vcc")
			Else
				Me.Cap_vcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vcc() As String
		Get
			If MyBase.IsColumnNull("UsrCad_vcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vcc, "UsrCad_vcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_vcc")
			Else
				Me.UsrCad_vcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_vcc() As String
		Get
			If MyBase.IsColumnNull("DataCad_vcc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vcc, "DataCad_vcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_vcc")
			Else
				Me.DataCad_vcc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Created on first read, so every Where call on one entity adds to the same base Query.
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
	''' Lazily created like Where; aggregate parameters go into the same base Query.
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
	''' Builds a positional INSERT followed by a SELECT that writes SCOPE_IDENTITY() into the Id_vcc
	''' parameter, so the new identity value comes back through that output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColumns As New StringBuilder()
		Dim sbValues As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Id_vcc is left out of the column list because the database assigns it. The other four
		' parameters give, in append order, "[Idvc_vcc],[Cap_vcc],[UsrCad_vcc],[DataCad_vcc]" and
		' "?,?,?,?".
		For Each prm As UAUADODB.Parameter In cmd.Parameters
			If prm.Name <> Parameters.Id_vcc.Name Then
				sbColumns.Append("[")
				sbColumns.Append(prm.Name.Replace("@", ""))
				sbColumns.Append("],")
				sbValues.Append("?,")
			End If
		Next

		' Id_vcc is output-only, so it receives the identity rather than supplying a value.
		cmd.Parameters(Parameters.Id_vcc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma, for example turning "?,?,?,?," into
		' "?,?,?,?". The final "?" is the fifth marker and lines up with Id_vcc, which
		' CreateParameters appends last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1), "?")
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' GetSQLUpdate builds the statement from the same five parameters, in the order
		' CreateParameters gives them.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is needed, because the DELETE filters on the primary key alone.
		cmd.Parameters.Append(Parameters.Id_vcc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The statement is CriaDeclaracaoParametros' text for that one parameter, followed by a
		' DELETE limited by GetWherePrimaryKey.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The append order is part of the INSERT contract: "?" markers bind by position, and Id_vcc
	''' must come last to match the trailing SELECT marker. Reordering these lines would misbind
	''' values.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Idvc_vcc)
		cmd.Parameters.Append(Parameters.Cap_vcc)
		cmd.Parameters.Append(Parameters.UsrCad_vcc)
		cmd.Parameters.Append(Parameters.DataCad_vcc)
		cmd.Parameters.Append(Parameters.Id_vcc)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_vcc"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Id_vcc"
	End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index. For example, Index 2 rewinds and then
	''' moves twice, landing on the third row. Index 0 or below stays on the first row. Index equal
	''' to or above RowCount moves RowCount - 1 times, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 0, an Index of 0 or above takes this branch and the loop from 0 to -2
			' runs no times, so the cursor is only rewound.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' The first read creates the proxy and registers it with Query.SetJoins; later reads return
	''' that same list, so joins accumulate on one query.
	''' </summary>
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
	''' The only check here is the not-null check; any exception it raises passes to the caller
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendaCarteiraCapInfo As VendaCarteiraCapInfo)
		Try
			ValidaDadosNotNull(objVendaCarteiraCapInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Id_vcc As Integer)
	End Sub

	''' <summary>
	''' Collects the name of every missing required column before throwing, so a single exception
	''' reports them all.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraCapInfo As VendaCarteiraCapInfo)
		Dim campos As String = ""
		Try
			' Only Nothing counts as missing; an empty string passes this check.
			If objVendaCarteiraCapInfo.Cap_vcc Is Nothing Then
				campos &= "Cap_vcc,"
			End If
			If objVendaCarteiraCapInfo.UsrCad_vcc Is Nothing Then
				campos &= "UsrCad_vcc,"
			End If
			' A DataCad_vcc equal to the midnight value parsed from this literal counts as unset.
			If objVendaCarteiraCapInfo.DataCad_vcc = CDate("#12:00:00 AM#") Then
				campos &= "DataCad_vcc,"
			End If
			If campos <> "" Then
				' The list ends with a comma; for example, a missing Cap_vcc and UsrCad_vcc gives
				' "Cap_vcc,UsrCad_vcc,".
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Upserts into the loaded recordset only: it reuses the row matching the info's key if one is
	''' loaded, otherwise it appends a new row. The values are then copied into whichever row is
	''' current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVendaCarteiraCapInfo As VendaCarteiraCapInfo)
		Try
			ValidaDados(objVendaCarteiraCapInfo)
			' With an empty recordset there is nothing to search, so a new row is added straight
			' away.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objVendaCarteiraCapInfo)
				' EOF after FindByPrimaryKey means no loaded row has this key; otherwise the found
				' row is overwritten in place.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Id_vcc is never written here: a reused row keeps its key, and a new row's key is
			' left to the identity column.
			Me.Idvc_vcc = objVendaCarteiraCapInfo.Idvc_vcc
			Me.Cap_vcc = objVendaCarteiraCapInfo.Cap_vcc
			Me.UsrCad_vcc = objVendaCarteiraCapInfo.UsrCad_vcc
			Me.DataCad_vcc = objVendaCarteiraCapInfo.DataCad_vcc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then inserts through the base class. The returned key is whatever Id_vcc holds
	''' on the info object after MyBase.Insert.
	''' </summary>
	Public Overloads Function Insert(ByVal objVendaCarteiraCapInfo As VendaCarteiraCapInfo) As Integer
		Try
			ValidaDados(objVendaCarteiraCapInfo)
			MyBase.Insert(objVendaCarteiraCapInfo)
			Return objVendaCarteiraCapInfo.Id_vcc
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overloads Sub Alter(ByVal objVendaCarteiraCapInfo As VendaCarteiraCapInfo)
		Try
			ValidaDados(objVendaCarteiraCapInfo)
			' Validation runs first, so a missing required value stops the update before the base
			' class sees it.
			MyBase.Alter(objVendaCarteiraCapInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise default info object, because the delete path below reads only
	''' Id_vcc.
	''' </summary>
	Public Overloads Sub Delete(ByVal Id_vcc As Integer)
		Try
			ValidaDELETE(Id_vcc)
			Dim objInfo As New VendaCarteiraCapInfo()
			objInfo.Id_vcc = Id_vcc
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objVendaCarteiraCapInfo As VendaCarteiraCapInfo)
		Try
			ValidaDELETE(objVendaCarteiraCapInfo.Id_vcc)
			MyBase.Delete(objVendaCarteiraCapInfo)
			' After the database delete, the matching loaded row is also removed, so the in-memory
			' recordset stays in step. An empty recordset skips this step.
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards, so the caller's view is unchanged apart from the removed
				' row.
				MyBase.ArmazenarPosicaoEFiltro()
				' The lookup uses a fresh info object holding only the key, so the other values on
				' the caller's object play no part in the search.
				Dim objInfo As New VendaCarteiraCapInfo()
				objInfo.Id_vcc = objVendaCarteiraCapInfo.Id_vcc
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Removes just the current row and accepts that change, so the removal is not
					' queued as another pending delete.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Snapshots the current row into a new info object. Unlike AddNew(info), this copies Id_vcc
	''' too.
	''' </summary>
	Public Function GetInfoData() As VendaCarteiraCapInfo
		Dim objInfo As New VendaCarteiraCapInfo()
		' The fields stay at their defaults when the cursor is at EOF or BOF, that is, when there
		' is no current row, as for an empty recordset.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objInfo.Id_vcc = Me.Id_vcc
			objInfo.Idvc_vcc = Me.Idvc_vcc
			objInfo.Cap_vcc = Me.Cap_vcc
			objInfo.UsrCad_vcc = Me.UsrCad_vcc
			objInfo.DataCad_vcc = Me.DataCad_vcc
		End If
		Return objInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of caching the result. The
	''' names with "@" are what GetInsertCommand strips to get column names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Id_vcc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_vcc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Idvc_vcc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Idvc_vcc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_vcc() As UAUADODB.Parameter
			Get
				' VarChar columns carry their sizes, 30 here and 8 for UsrCad_vcc; the Int and
				' DateTime parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_vcc", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_vcc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vcc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_vcc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vcc", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' COM-visible form of the column names, returned through ColumnNamesCOM; it holds the same
	''' strings as the ColumnNames constants.
	''' </summary>
	<ComClass()> _
	Public Class VendaCarteiraCapColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Id_vcc() As String
			Get
				Return "Id_vcc"
			End Get
		End Property

		Public ReadOnly Property Idvc_vcc() As String
			Get
				Return "Idvc_vcc"
			End Get
		End Property

		Public ReadOnly Property Cap_vcc() As String
			Get
				Return "Cap_vcc"
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcc() As String
			Get
				Return "UsrCad_vcc"
			End Get
		End Property

		Public ReadOnly Property DataCad_vcc() As String
			Get
				Return "DataCad_vcc"
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the column keys used by every where, aggregate and join condition in
	''' this file.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Id_vcc As String = "Id_vcc"
		Public Const Idvc_vcc As String = "Idvc_vcc"
		Public Const Cap_vcc As String = "Cap_vcc"
		Public Const UsrCad_vcc As String = "UsrCad_vcc"
		Public Const DataCad_vcc As String = "DataCad_vcc"
	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Plain holder with no logic; the entity properties pass these slots to GetField.
	''' </summary>
	Private Class MyFields
		Private _Id_vcc As UAUADODB.Field
		Private _Idvc_vcc As UAUADODB.Field
		Private _Cap_vcc As UAUADODB.Field
		Private _UsrCad_vcc As UAUADODB.Field
		Private _DataCad_vcc As UAUADODB.Field

		Public Property Id_vcc() As UAUADODB.Field
			Get
				Return _Id_vcc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Id_vcc = Value
			End Set
		End Property

		Public Property Idvc_vcc() As UAUADODB.Field
			Get
				Return _Idvc_vcc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Idvc_vcc = Value
			End Set
		End Property

		Public Property Cap_vcc() As UAUADODB.Field
			Get
				Return _Cap_vcc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Cap_vcc = Value
			End Set
		End Property

		Public Property UsrCad_vcc() As UAUADODB.Field
			Get
				Return _UsrCad_vcc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_vcc = Value
			End Set
		End Property

		Public Property DataCad_vcc() As UAUADODB.Field
			Get
				Return _DataCad_vcc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_vcc = Value
			End Set
		End Property
	End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Per-entity where builder. The named properties cache one WhereParameter per column; the
    ''' tear-off creates and registers a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

	
			''' <summary>
			''' Each read builds an Equal condition and adds it to the entity's Query under
			''' QuerySource, so reading twice registers two conditions.
			''' </summary>
			Public ReadOnly Property Id_vcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vcc, Parameters.Id_vcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Idvc_vcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vcc, Parameters.Idvc_vcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_vcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_vcc, Parameters.Cap_vcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vcc, Parameters.UsrCad_vcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vcc, Parameters.DataCad_vcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers a condition through the tear-off. Later reads return that same
		''' object, so values set on it apply to the one registered condition.
		''' </summary>
		Public ReadOnly Property Id_vcc() As WhereParameter 
			Get
				If _Id_vcc_W Is Nothing Then
					_Id_vcc_W = TearOff.Id_vcc
				End If
				Return _Id_vcc_W
			End Get
		End Property

		Public ReadOnly Property Idvc_vcc() As WhereParameter 
			Get
				If _Idvc_vcc_W Is Nothing Then
					_Idvc_vcc_W = TearOff.Idvc_vcc
				End If
				Return _Idvc_vcc_W
			End Get
		End Property

		Public ReadOnly Property Cap_vcc() As WhereParameter 
			Get
				If _Cap_vcc_W Is Nothing Then
					_Cap_vcc_W = TearOff.Cap_vcc
				End If
				Return _Cap_vcc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcc() As WhereParameter 
			Get
				If _UsrCad_vcc_W Is Nothing Then
					_UsrCad_vcc_W = TearOff.UsrCad_vcc
				End If
				Return _UsrCad_vcc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vcc() As WhereParameter 
			Get
				If _DataCad_vcc_W Is Nothing Then
					_DataCad_vcc_W = TearOff.DataCad_vcc
				End If
				Return _DataCad_vcc_W
			End Get
		End Property

		''' <summary>
		''' Clears both the cached parameters and the Query's where list. Clearing only one would
		''' leave them out of step, with cached objects that the query no longer uses, or a query
		''' that keeps old conditions.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Id_vcc_W = Nothing
		Me._Idvc_vcc_W = Nothing
		Me._Cap_vcc_W = Nothing
		Me._UsrCad_vcc_W = Nothing
		Me._DataCad_vcc_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub
	
		Private _entity As BusinessEntity


		Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' One tear-off per clause; it reaches the entity through the clause's private _entity
		''' field.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return CType(_tearOff, TearOffWhereParameter)
			End Get
		End Property

		Private _Id_vcc_W As WhereParameter = Nothing
		Private _Idvc_vcc_W As WhereParameter = Nothing
		Private _Cap_vcc_W As WhereParameter = Nothing
		Private _UsrCad_vcc_W As WhereParameter = Nothing
		Private _DataCad_vcc_W As WhereParameter = Nothing
	End Class


    ''' <summary>
    ''' Aggregate builder with the same caching rules as WhereClause, but its parameters go to
    ''' AddAggregateParameter with no table name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

	
			''' <summary>
			''' Every read adds a new aggregate parameter; only the cached properties below avoid
			''' duplicates.
			''' </summary>
			Public ReadOnly Property Id_vcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vcc, Parameters.Id_vcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Idvc_vcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vcc, Parameters.Idvc_vcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_vcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_vcc, Parameters.Cap_vcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vcc, Parameters.UsrCad_vcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vcc, Parameters.DataCad_vcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers the parameter and later reads reuse it, until
		''' AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property Id_vcc() As AggregateParameter 
			Get
				If _Id_vcc_W Is Nothing Then
					_Id_vcc_W = TearOff.Id_vcc
				End If
				Return _Id_vcc_W
			End Get
		End Property

		Public ReadOnly Property Idvc_vcc() As AggregateParameter 
			Get
				If _Idvc_vcc_W Is Nothing Then
					_Idvc_vcc_W = TearOff.Idvc_vcc
				End If
				Return _Idvc_vcc_W
			End Get
		End Property

		Public ReadOnly Property Cap_vcc() As AggregateParameter 
			Get
				If _Cap_vcc_W Is Nothing Then
					_Cap_vcc_W = TearOff.Cap_vcc
				End If
				Return _Cap_vcc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcc() As AggregateParameter 
			Get
				If _UsrCad_vcc_W Is Nothing Then
					_UsrCad_vcc_W = TearOff.UsrCad_vcc
				End If
				Return _UsrCad_vcc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vcc() As AggregateParameter 
			Get
				If _DataCad_vcc_W Is Nothing Then
					_DataCad_vcc_W = TearOff.DataCad_vcc
				End If
				Return _DataCad_vcc_W
			End Get
		End Property

		Private _entity As BusinessEntity


		Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return CType(_tearOff, TearOffAggregateParameter)
			End Get
		End Property

		Private _Id_vcc_W As AggregateParameter = Nothing
		Private _Idvc_vcc_W As AggregateParameter = Nothing
		Private _Cap_vcc_W As AggregateParameter = Nothing
		Private _UsrCad_vcc_W As AggregateParameter = Nothing
		Private _DataCad_vcc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list together, so the
		''' next read registers new ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Id_vcc_W = Nothing
		Me._Idvc_vcc_W = Nothing
		Me._Cap_vcc_W = Nothing
		Me._UsrCad_vcc_W = Nothing
		Me._DataCad_vcc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class	
#End Region		

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter and builds join conditions on VendaCarteiraCap columns. The
	''' conditions themselves live in that JoinParameter's JoinConditions, keyed by column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_vcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					' An existing condition for the column is reused, so repeated reads, even
					' through different JoinClause wrappers, never add a duplicate for the same
					' key.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_vcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Id_vcc)
					Else
						' New conditions use Equal, and they name the table by the literal
						' "VendaCarteiraCap" rather than by QuerySource.
						condition = New JoinCondition(ColumnNames.Id_vcc, Parameters.Id_vcc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraCap")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Idvc_vcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Idvc_vcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Idvc_vcc)
					Else
						condition = New JoinCondition(ColumnNames.Idvc_vcc, Parameters.Idvc_vcc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraCap")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Cap_vcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_vcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Cap_vcc)
					Else
						condition = New JoinCondition(ColumnNames.Cap_vcc, Parameters.Cap_vcc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraCap")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_vcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrCad_vcc)
					Else
						condition = New JoinCondition(ColumnNames.UsrCad_vcc, Parameters.UsrCad_vcc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraCap")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataCad_vcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataCad_vcc)
					Else
						condition = New JoinCondition(ColumnNames.DataCad_vcc, Parameters.DataCad_vcc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraCap")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region

		Private _Id_vcc_J As JoinCondition = Nothing
		Private _Idvc_vcc_J As JoinCondition = Nothing
		Private _Cap_vcc_J As JoinCondition = Nothing
		Private _UsrCad_vcc_J As JoinCondition = Nothing
		Private _DataCad_vcc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are forwarded to the JoinParameter; this class keeps no list of its
			' own.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared dictionary and this wrapper's cached conditions together, so no cached
		''' field still points at a removed condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_vcc_J = Nothing
			Me._Idvc_vcc_J = Nothing
			Me._Cap_vcc_J = Nothing
			Me._UsrCad_vcc_J = Nothing
			Me._DataCad_vcc_J = Nothing
		End Sub

		''' <summary>
		''' Adds or reuses a condition keyed by column name. Passing Nothing gives the bare column
		''' name; passing a clause gives a name qualified by that clause's joined alias.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnKey As String
			If FromJoinClause Is Nothing Then
				' Replace removes every "@", so "@Cap_vcc" becomes "Cap_vcc".
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				' For example, a clause aliased c and the parameter "@Cap_vcc" give
				' "[c].[Cap_vcc]".
				columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' When the key already exists, the stored condition is returned and the Operand passed
			' in is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
				condition = Me._joinparameter.JoinConditions(columnKey)
			Else
				condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Cached per JoinClause instance only; a new wrapper starts empty but finds the stored
		''' condition through the tear-off's dictionary lookup.
		''' </summary>
		Public ReadOnly Property Id_vcc() As JoinCondition
			Get
				If _Id_vcc_J Is Nothing Then
					_Id_vcc_J = TearOff.Id_vcc
				End If
				Return _Id_vcc_J
			End Get
		End Property

		Public ReadOnly Property Idvc_vcc() As JoinCondition
			Get
				If _Idvc_vcc_J Is Nothing Then
					_Idvc_vcc_J = TearOff.Idvc_vcc
				End If
				Return _Idvc_vcc_J
			End Get
		End Property

		Public ReadOnly Property Cap_vcc() As JoinCondition
			Get
				If _Cap_vcc_J Is Nothing Then
					_Cap_vcc_J = TearOff.Cap_vcc
				End If
				Return _Cap_vcc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcc() As JoinCondition
			Get
				If _UsrCad_vcc_J Is Nothing Then
					_UsrCad_vcc_J = TearOff.UsrCad_vcc
				End If
				Return _UsrCad_vcc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_vcc() As JoinCondition
			Get
				If _DataCad_vcc_J Is Nothing Then
					_DataCad_vcc_J = TearOff.DataCad_vcc
				End If
				Return _DataCad_vcc_J
			End Get
		End Property

	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Builds a new JoinClause around the stored JoinParameter on each read, so the per-wrapper
		''' caches do not carry over between reads. An unknown alias returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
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
