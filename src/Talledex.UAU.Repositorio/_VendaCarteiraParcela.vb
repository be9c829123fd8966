' Maps rows of the VendaCarteiraParcela source, held in the base entity's ADODB recordset, to
' typed and string properties, and supplies the base class with the insert, update and delete
' commands and key names it needs to write rows back. Property reads and writes go through the
' base's GetField with a per-entity MyFields slot and the column name. AddNew, Insert and Alter
' run ValidaDadosNotNull before touching the row or the database. Delete removes the row in the
' database and then the matching row in the loaded recordset. The nested Where, Aggregate and Join
' clause classes register parameters and conditions on the entity's Query object, which
' accumulates them until their reset or clear members are called.
#Region "Using directives"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices


Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports Microsoft.VisualBasic
#End Region

   
Partial Public MustInherit Class _VendaCarteiraParcela
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity, so each entity object holds its own Field slot per column
	''' for the property accessors below.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Lazily created by the Where property and then reused, so where parameters cached inside it
	''' persist between queries until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Lazily created by the Aggregate property and reused in the same way as the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New()
		' QuerySource is the table name used by every SQL statement and query registration in this
		' class.
		Me.QuerySource = "VendaCarteiraParcela"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' Passing Nothing as the parameter list runs the plain SELECT with no bound values; all
		' rows of the source are loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_vcp As Integer) As Boolean
		Dim parametros As New ListDictionary()
		Dim sWhere As String = ""
		parametros.Add(Parameters.Id_vcp, Id_vcp)
		' The text CriaDeclaracaoParametros returns for the single Id_vcp parameter is placed in
		' front of the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sWhere is still empty here, so this only ends the text with "WHERE "; the key condition
		' is joined on when the statement is run.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' The primary-key condition comes from the base, which knows the key columns through
		' GetPrimaryKeyFields.
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As VendaCarteiraParcelaColumnNames
		' A Static local in an instance method lives per object, so each entity creates the
		' column-name object once and then returns the same one.
		Static columnNamesObj As VendaCarteiraParcelaColumnNames
		If columnNamesObj Is Nothing Then
			columnNamesObj = New VendaCarteiraParcelaColumnNames()
		End If
		Return columnNamesObj
	End Function

#Region "Properties"
	Public Overridable Property Id_vcp() As Integer
		Get
			' The typed accessors pass both the MyFields slot and the column name to the base's
			' GetField, so a column missing from the slot can still be resolved by name.
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_vcp, "Id_vcp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Id_vcp, "Id_vcp"), Value)
		End Set
	End Property

	Public Overridable Property Idvc_vcp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Idvc_vcp, "Idvc_vcp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Idvc_vcp, "Idvc_vcp"), Value)
		End Set
	End Property

	Public Overridable Property Parcela_vcp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Parcela_vcp, "Parcela_vcp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Parcela_vcp, "Parcela_vcp"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_vcp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vcp, "UsrCad_vcp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_vcp, "UsrCad_vcp"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_vcp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vcp, "DataCad_vcp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vcp, "DataCad_vcp"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	Public Overridable Property s_Id_vcp() As String
		Get
			' The string accessors turn a null column into String.Empty instead of passing it to
			' the typed getter.
			Dim valor As String
			If MyBase.IsColumnNull("Id_vcp") Then
				valor = String.Empty
			Else
				valor = MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_vcp, "Id_vcp"))
			End If
			Return valor
		End Get
		Set(ByVal Value As String)
			' With VB string comparison, Nothing equals String.Empty, so both "" and Nothing set
			' the column to null; any other text is converted and written through the typed
			' property.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Id_vcp")
			Else
				' Example: "42" is converted by SetIntegerAsString and stored through Id_vcp; how
				' non-numeric text is handled is left to the base conversion.
				Me.Id_vcp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Idvc_vcp() As String
		Get
			Dim valor As String
			If MyBase.IsColumnNull("Idvc_vcp") Then
				valor = String.Empty
			Else
				valor = MyBase.GetIntegerAsString(MyBase.GetField(fields.Idvc_vcp, "Idvc_vcp"))
			End If
			Return valor
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Idvc_vcp")
			Else
				Me.Idvc_vcp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Parcela_vcp() As String
		Get
			Dim valor As String
			If MyBase.IsColumnNull("Parcela_vcp") Then
				valor = String.Empty
			Else
				valor = MyBase.GetStringAsString(MyBase.GetField(fields.Parcela_vcp, "Parcela_vcp"))
			End If
			Return valor
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Parcela_vcp")
			Else
				Me.Parcela_vcp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vcp() As String
		Get
			Dim valor As String
			If MyBase.IsColumnNull("UsrCad_vcp") Then
				valor = String.Empty
			Else
				valor = MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vcp, "UsrCad_vcp"))
			End If
			Return valor
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_vcp")
			Else
				Me.UsrCad_vcp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_vcp() As String
		Get
			Dim valor As String
			If MyBase.IsColumnNull("DataCad_vcp") Then
				valor = String.Empty
			Else
				valor = MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vcp, "DataCad_vcp"))
			End If
			Return valor
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_vcp")
			Else
				Me.DataCad_vcp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
#End Region

	Public ReadOnly Property Where() As WhereClause
		Get
			' Creating the clause on first access ties it to this entity so that its parameters
			' reach this entity's Query.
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

#Region "Commands"
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command is built on each call, so parameter values set on an earlier command are
		' not carried over.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColunas As New StringBuilder()
		Dim sbValores As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The column list is derived from parameter names with "@" stripped, so the names in
		' Parameters must match the table columns exactly.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Id_vcp is left out of the column and value lists because it is the identity column
			' and the database assigns it.
			If param.Name <> Parameters.Id_vcp.Name Then
				sbColunas.Append("[")
				sbColunas.Append(param.Name.Replace("@", ""))
				sbColunas.Append("],")
				sbValores.Append("?,")
			End If
		Next
		' Id_vcp is appended last in CreateParameters, so it binds to the final "?" in the
		' statement and receives SCOPE_IDENTITY() as output.
		cmd.Parameters(Parameters.Id_vcp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString with Length - 1 drops the trailing comma; the text becomes INSERT INTO
		' [VendaCarteiraParcela] ([Idvc_vcp],[Parcela_vcp],[UsrCad_vcp],[DataCad_vcp]) VALUES
		' (?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY(), and the five "?" bind in parameter
		' order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1), "?")
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base builds the UPDATE text from the same parameter collection, so it sees the
		' identity parameter as well as the data columns.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' A delete only needs the key, so Id_vcp is the one parameter bound to the condition from
		' GetWherePrimaryKey.
		cmd.Parameters.Append(Parameters.Id_vcp)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order is significant: the ADO "?" placeholders are positional, and GetInsertCommand
	''' relies on Id_vcp coming last to line up with the SCOPE_IDENTITY select.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Idvc_vcp)
		cmd.Parameters.Append(Parameters.Parcela_vcp)
		cmd.Parameters.Append(Parameters.UsrCad_vcp)
		cmd.Parameters.Append(Parameters.DataCad_vcp)
		cmd.Parameters.Append(Parameters.Id_vcp)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Id_vcp is both the only key column and the identity, which matches its exclusion from
		' the insert column list.
		Return New String() {"Id_vcp"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Id_vcp"
	End Function
#End Region

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
	''' Index 3 takes three MoveNext calls and lands on the fourth row. Index 0 or below stays
	''' on the first row. Index equal to or above RowCount steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 5 the loop runs for i = 0 to 3, four MoveNext calls, ending on the
			' fifth row; with RowCount 0 the loop runs zero times after Rewind.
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

#Region "Validação e Manutenção"
	Private Sub ValidaDados(ByVal objVendaCarteiraParcelaInfo As VendaCarteiraParcelaInfo)
		Try
			' The Catch blocks in this region rethrow with Throw alone, so callers see the
			' original exception and stack trace unchanged.
			ValidaDadosNotNull(objVendaCarteiraParcelaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Id_vcp As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraParcelaInfo As VendaCarteiraParcelaInfo)
		' Names of failing fields are gathered into one comma-terminated list so that a single
		' exception reports all of them together.
		Dim camposInvalidos As String = ""
		Try
			' Only Nothing fails this check; an empty string passes, and Idvc_vcp is not checked
			' at all.
			If objVendaCarteiraParcelaInfo.Parcela_vcp Is Nothing Then
				camposInvalidos &= "Parcela_vcp,"
			End If
			If objVendaCarteiraParcelaInfo.UsrCad_vcp Is Nothing Then
				camposInvalidos &= "UsrCad_vcp,"
			End If
			' A DataCad_vcp equal to the value CDate produces from this text is treated as
			' missing.
			If objVendaCarteiraParcelaInfo.DataCad_vcp = CDate("#12:00:00 AM#") Then
				camposInvalidos &= "DataCad_vcp,"
			End If
			If camposInvalidos <> "" Then
				' Example: with Parcela_vcp and UsrCad_vcp both Nothing, the list passed on is
				' "Parcela_vcp,UsrCad_vcp,", trailing comma included.
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub AddNew(ByVal objVendaCarteiraParcelaInfo As VendaCarteiraParcelaInfo)
		Try
			ValidaDados(objVendaCarteiraParcelaInfo)
			' On an empty recordset there is nothing to search, so a new row is always added.
			If MyBase.RowCount <> 0 Then
				' The search uses the Info object's key; when a row matches, the recordset is not
				' at EOF, no row is added, and the assignments below overwrite that existing row.
				MyBase.FindByPrimaryKey(objVendaCarteiraParcelaInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Id_vcp is not copied, so a newly added row gets its identity only when it is saved.
			Idvc_vcp = objVendaCarteiraParcelaInfo.Idvc_vcp
			Parcela_vcp = objVendaCarteiraParcelaInfo.Parcela_vcp
			UsrCad_vcp = objVendaCarteiraParcelaInfo.UsrCad_vcp
			DataCad_vcp = objVendaCarteiraParcelaInfo.DataCad_vcp
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Function Insert(ByVal objVendaCarteiraParcelaInfo As VendaCarteiraParcelaInfo) As Integer
		Try
			ValidaDados(objVendaCarteiraParcelaInfo)
			' Validation failures throw before the base Insert is reached, so nothing is sent to
			' the database for invalid data.
			MyBase.Insert(objVendaCarteiraParcelaInfo)
			' The value returned is whatever Id_vcp holds on the Info object after the base
			' Insert, the only call between validation and this return.
			Return objVendaCarteiraParcelaInfo.Id_vcp
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overloads Sub Alter(ByVal objVendaCarteiraParcelaInfo As VendaCarteiraParcelaInfo)
		Try
			ValidaDados(objVendaCarteiraParcelaInfo)
			MyBase.Alter(objVendaCarteiraParcelaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Id_vcp As Integer)
		Try
			ValidaDELETE(Id_vcp)
			' Only the key is filled in, and that is all the Info overload uses to locate the row.
			Dim objInfo As New VendaCarteiraParcelaInfo()
			objInfo.Id_vcp = Id_vcp
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objVendaCarteiraParcelaInfo As VendaCarteiraParcelaInfo)
		Try
			ValidaDELETE(objVendaCarteiraParcelaInfo.Id_vcp)
			MyBase.Delete(objVendaCarteiraParcelaInfo)
			' After the database delete, the same row is removed from the loaded recordset when
			' there are rows, so the entity does not go on showing it.
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved first because FindByPrimaryKey moves the
				' cursor, and they are restored after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info object with only the key is built, so the search matches on Id_vcp
				' alone.
				Dim objInfo As New VendaCarteiraParcelaInfo()
				objInfo.Id_vcp = objVendaCarteiraParcelaInfo.Id_vcp
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change on the current row only applies the local removal to
					' that row.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As VendaCarteiraParcelaInfo
		Dim objInfo As New VendaCarteiraParcelaInfo()
		' A recordset with EOF or BOF set, which has no current row, returns an Info object
		' holding only default values.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' Unlike AddNew, which does not copy Id_vcp, this copy includes the identity.
			objInfo.Id_vcp = Id_vcp
			objInfo.Idvc_vcp = Idvc_vcp
			objInfo.Parcela_vcp = Parcela_vcp
			objInfo.UsrCad_vcp = UsrCad_vcp
			objInfo.DataCad_vcp = DataCad_vcp
		End If
		Return objInfo
	End Function
#End Region

#Region "Where Clause"
   <ComVisible(False)> _
   Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' The tear-off object is created once per clause and shared by all cached where properties.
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
	<ComVisible(False)> _
	Public class TearOffWhereParameter
	
		 Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
			Public ReadOnly Property Id_vcp() As WhereParameter
			Get
				' Each call builds a new equality parameter and registers it on the Query, so
				' reading a tear-off property twice adds two conditions.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vcp, Parameters.Id_vcp, WhereParameter.Operand.Equal)
				' The where parameter is registered under the entity's QuerySource.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Idvc_vcp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vcp, Parameters.Idvc_vcp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Parcela_vcp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_vcp, Parameters.Parcela_vcp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vcp, Parameters.UsrCad_vcp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_vcp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vcp, Parameters.DataCad_vcp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

	Public ReadOnly Property Id_vcp() As WhereParameter 
		Get
			' Caching the tear-off result means repeated reads of this property register the
			' condition only once, until WhereClauseReset clears it.
			If _Id_vcp_W Is Nothing Then
				_Id_vcp_W = TearOff.Id_vcp
			End If
			Return _Id_vcp_W
		End Get
	End Property

	Public ReadOnly Property Idvc_vcp() As WhereParameter 
		Get
			If _Idvc_vcp_W Is Nothing Then
				_Idvc_vcp_W = TearOff.Idvc_vcp
			End If
			Return _Idvc_vcp_W
		End Get
	End Property

	Public ReadOnly Property Parcela_vcp() As WhereParameter 
		Get
			If _Parcela_vcp_W Is Nothing Then
				_Parcela_vcp_W = TearOff.Parcela_vcp
			End If
			Return _Parcela_vcp_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_vcp() As WhereParameter 
		Get
			If _UsrCad_vcp_W Is Nothing Then
				_UsrCad_vcp_W = TearOff.UsrCad_vcp
			End If
			Return _UsrCad_vcp_W
		End Get
	End Property

	Public ReadOnly Property DataCad_vcp() As WhereParameter 
		Get
			If _DataCad_vcp_W Is Nothing Then
				_DataCad_vcp_W = TearOff.DataCad_vcp
			End If
			Return _DataCad_vcp_W
		End Get
	End Property

	Private _Id_vcp_W As WhereParameter = Nothing
	Private _Idvc_vcp_W As WhereParameter = Nothing
	Private _Parcela_vcp_W As WhereParameter = Nothing
	Private _UsrCad_vcp_W As WhereParameter = Nothing
	Private _DataCad_vcp_W As WhereParameter = Nothing

		''' <summary>
    ''' Use esta propriedade para resetar os paramêtros para next query.
    ''' </summary>
	Public Sub WhereClauseReset()
	
			_Id_vcp_W = Nothing
			_Idvc_vcp_W = Nothing
			_Parcela_vcp_W = Nothing
			_UsrCad_vcp_W = Nothing
			_DataCad_vcp_W = Nothing
		' The cache is cleared together with the Query's registered parameters; clearing only one
		' of them would let old conditions come back on the next query.
		Me._entity.Query.FlushWhereParameters()
	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class

#End Region	

#Region "Aggregate Clause"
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

	#Region "AggregateParameter TearOff's"
	<ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property Id_vcp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vcp, Parameters.Id_vcp)
			' As with the where tear-offs, each call adds a new aggregate parameter to the Query;
			' unlike them, no QuerySource is passed.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Idvc_vcp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vcp, Parameters.Idvc_vcp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Parcela_vcp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_vcp, Parameters.Parcela_vcp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_vcp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vcp, Parameters.UsrCad_vcp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_vcp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vcp, Parameters.DataCad_vcp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	Public ReadOnly Property Id_vcp() As AggregateParameter 
		Get
			' The cached field makes repeated reads add the aggregate once, until
			' AggregateClauseReset.
			If _Id_vcp_W Is Nothing Then
				_Id_vcp_W = TearOff.Id_vcp
			End If
			Return _Id_vcp_W
		End Get
	End Property

	Public ReadOnly Property Idvc_vcp() As AggregateParameter 
		Get
			If _Idvc_vcp_W Is Nothing Then
				_Idvc_vcp_W = TearOff.Idvc_vcp
			End If
			Return _Idvc_vcp_W
		End Get
	End Property

	Public ReadOnly Property Parcela_vcp() As AggregateParameter 
		Get
			If _Parcela_vcp_W Is Nothing Then
				_Parcela_vcp_W = TearOff.Parcela_vcp
			End If
			Return _Parcela_vcp_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_vcp() As AggregateParameter 
		Get
			If _UsrCad_vcp_W Is Nothing Then
				_UsrCad_vcp_W = TearOff.UsrCad_vcp
			End If
			Return _UsrCad_vcp_W
		End Get
	End Property

	Public ReadOnly Property DataCad_vcp() As AggregateParameter 
		Get
			If _DataCad_vcp_W Is Nothing Then
				_DataCad_vcp_W = TearOff.DataCad_vcp
			End If
			Return _DataCad_vcp_W
		End Get
	End Property

	Private _Id_vcp_W As AggregateParameter = Nothing
	Private _Idvc_vcp_W As AggregateParameter = Nothing
	Private _Parcela_vcp_W As AggregateParameter = Nothing
	Private _UsrCad_vcp_W As AggregateParameter = Nothing
	Private _DataCad_vcp_W As AggregateParameter = Nothing

		''' <summary>
    ''' Use esta propriedade para resetar os paramêtros para next query.
    ''' </summary>
	Public Sub AggregateClauseReset()
	
			_Id_vcp_W = Nothing
			_Idvc_vcp_W = Nothing
			_Parcela_vcp_W = Nothing
			_UsrCad_vcp_W = Nothing
			_DataCad_vcp_W = Nothing
		' The Query's aggregate list is flushed together with the cache, so both start the next
		' query empty.
		Me._entity.Query.FlushAggregateParameters()
	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
End Class

#End Region	
   
#Region "Join Clause"
   <ComVisible(False)> _
   Public Class JoinClause
				Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
   
   Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off wraps the same JoinParameter as this clause, so conditions added
				' through either are stored together.
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
   end property

   #Region "TearOff's"
<ComVisible(False)> _
Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

   	Public ReadOnly Property Id_vcp() As JoinCondition
		Get
               ' Conditions are keyed by column name in the shared JoinConditions, so repeated
               ' reads return the existing condition instead of adding a duplicate.
               If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_vcp)) Then 
                   Return Me._clause.JoinConditions(ColumnNames.Id_vcp)
               Else                    
                   ' New conditions are equality conditions tagged with this table's name, with an
                   ' empty value text and Nothing in the slot before it.
                   Dim where As JoinCondition = New JoinCondition(ColumnNames.Id_vcp, Parameters.Id_vcp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraParcela")
                   Me._clause.AddJoinCondition(where)
                   Return where
               End If
		End Get
	End Property

	Public ReadOnly Property Idvc_vcp() As JoinCondition
		Get
               If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Idvc_vcp)) Then 
                   Return Me._clause.JoinConditions(ColumnNames.Idvc_vcp)
               Else                    
                   Dim where As JoinCondition = New JoinCondition(ColumnNames.Idvc_vcp, Parameters.Idvc_vcp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraParcela")
                   Me._clause.AddJoinCondition(where)
                   Return where
               End If
		End Get
	End Property

	Public ReadOnly Property Parcela_vcp() As JoinCondition
		Get
               If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Parcela_vcp)) Then 
                   Return Me._clause.JoinConditions(ColumnNames.Parcela_vcp)
               Else                    
                   Dim where As JoinCondition = New JoinCondition(ColumnNames.Parcela_vcp, Parameters.Parcela_vcp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraParcela")
                   Me._clause.AddJoinCondition(where)
                   Return where
               End If
		End Get
	End Property

	Public ReadOnly Property UsrCad_vcp() As JoinCondition
		Get
               If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vcp)) Then 
                   Return Me._clause.JoinConditions(ColumnNames.UsrCad_vcp)
               Else                    
                   Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_vcp, Parameters.UsrCad_vcp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraParcela")
                   Me._clause.AddJoinCondition(where)
                   Return where
               End If
		End Get
	End Property

	Public ReadOnly Property DataCad_vcp() As JoinCondition
		Get
               If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vcp)) Then 
                   Return Me._clause.JoinConditions(ColumnNames.DataCad_vcp)
               Else                    
                   Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_vcp, Parameters.DataCad_vcp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraParcela")
                   Me._clause.AddJoinCondition(where)
                   Return where
               End If
		End Get
	End Property


	Private _clause as JoinParameter
End Class
#End Region	

   	Public ReadOnly Property Id_vcp() As JoinCondition
		Get
               ' JoinsProxy hands out a new JoinClause on every lookup, so this cache lasts only
               ' as long as one clause object; the conditions themselves persist in the shared
               ' JoinParameter.
               If (_Id_vcp_J is nothing) Then 
                   _Id_vcp_J = TearOff.Id_vcp
               End If

               Return _Id_vcp_J
		End Get
	End Property

	Public ReadOnly Property Idvc_vcp() As JoinCondition
		Get
               If (_Idvc_vcp_J is nothing) Then 
                   _Idvc_vcp_J = TearOff.Idvc_vcp
               End If

               Return _Idvc_vcp_J
		End Get
	End Property

	Public ReadOnly Property Parcela_vcp() As JoinCondition
		Get
               If (_Parcela_vcp_J is nothing) Then 
                   _Parcela_vcp_J = TearOff.Parcela_vcp
               End If

               Return _Parcela_vcp_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_vcp() As JoinCondition
		Get
               If (_UsrCad_vcp_J is nothing) Then 
                   _UsrCad_vcp_J = TearOff.UsrCad_vcp
               End If

               Return _UsrCad_vcp_J
		End Get
	End Property

	Public ReadOnly Property DataCad_vcp() As JoinCondition
		Get
               If (_DataCad_vcp_J is nothing) Then 
                   _DataCad_vcp_J = TearOff.DataCad_vcp
               End If

               Return _DataCad_vcp_J
		End Get
	End Property


	#Region "Default members"

	Public Sub AddResultColumn(ByVal ColumnName As String)
       	' Result columns are kept on the JoinParameter and not on this clause object.
       	Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
   	End Sub

   	Public Sub ClearResultColumn()
   		Me._joinparameter.ClearResultColumnFromJoinedTable()
   	End Sub

       ''' <summary>
       ''' Clears the shared JoinParameter's conditions. The cached _..._J fields of this object
       ''' are set back to Nothing as well.
       ''' </summary>
       Protected Sub ClearJoinConditions()
   		Me._joinparameter.JoinConditions.Clear()
   		Me._Id_vcp_J = Nothing
   		Me._Idvc_vcp_J = Nothing
   		Me._Parcela_vcp_J = Nothing
   		Me._UsrCad_vcp_J = Nothing
   		Me._DataCad_vcp_J = Nothing
  		End Sub

   	Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           
           Dim key As String

           ' Without a source clause the key is the bare column name, e.g. "@Idvc_vcp" becomes
           ' "Idvc_vcp"; with a joined alias "vc" it becomes "[vc].[Idvc_vcp]".
           If (FromJoinClause Is Nothing) Then
               key = ColumnParameter.Name.Replace("@", "")
           Else
               key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
           End If

           ' When a condition already exists under the key, it is returned as is and the Operand
           ' argument is not applied.
           If (Me._joinparameter.JoinConditions.ContainsKey(key)) Then
               Return Me._joinparameter.JoinConditions(key)
           Else                    
               ' The last argument is Nothing here, while the tear-off conditions pass this
               ' table's name.
               Dim where As JoinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
               Me._joinparameter.AddJoinCondition(where)
               Return where
           End If
 		End Function

	#End Region

	Private _Id_vcp_J As JoinCondition = Nothing
	Private _Idvc_vcp_J As JoinCondition = Nothing
	Private _Parcela_vcp_J As JoinCondition = Nothing
	Private _UsrCad_vcp_J As JoinCondition = Nothing
	Private _DataCad_vcp_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
End Class

<ComVisible(False)> _	
Public Class JoinsProxy
	Inherits ListJoinsParameter
	
	Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	    Get
	        ' An alias that is not in the list yields Nothing instead of raising an error, so
	        ' callers must check the result.
	        If (Me.Contains(JoinedAlias)) Then
	            ' Each successful lookup wraps the stored JoinParameter in a new JoinClause.
	            Return New JoinClause(MyBase.Item(JoinedAlias))
	        Else
	            Return Nothing
	        End If
	    end Get
	End Property
	
End Class

Public ReadOnly Property Joins() As JoinsProxy
   	Get
		' The proxy is registered with the Query only on first access; later calls return the same
		' list the Query already holds.
		If _joins Is Nothing Then
			_joins = new JoinsProxy()				
			Me.Query.SetJoins(_joins)
		End If
	
   		Return _joins
	End Get
End Property

   Private _joins As JoinsProxy = Nothing

#End Region    
   
   
#Region "Parameters"
<ComVisible(FALSE)>
Public class Parameters
	
       Public Shared ReadOnly Property Id_vcp As UAUADODB.Parameter
           Get
               ' Each Get calls CriaADODBAParameter again instead of returning a cached object, so
               ' every command gets its own parameter from a new call.
               Return UAUADODBUtil.CriaADODBAParameter("@Id_vcp", SqlDbType.Int, 0)
           End Get
       End Property

	Public Shared ReadOnly Property Idvc_vcp As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Idvc_vcp", SqlDbType.Int, 0)
           End Get
       End Property

	Public Shared ReadOnly Property Parcela_vcp As UAUADODB.Parameter
           Get
               ' Sizes are given for the VarChar columns (3 and 8); the fixed-size Int and
               ' DateTime parameters pass 0.
               Return UAUADODBUtil.CriaADODBAParameter("@Parcela_vcp", SqlDbType.VarChar, 3)
           End Get
       End Property

	Public Shared ReadOnly Property UsrCad_vcp As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vcp", SqlDbType.VarChar, 8)
           End Get
       End Property

	Public Shared ReadOnly Property DataCad_vcp As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vcp", SqlDbType.DateTime, 0)
           End Get
       End Property


End Class
#End Region	

#Region "ColumnNames COM"
''' <summary>
''' A COM-visible copy of the column names, handed out once per entity by ColumnNamesCOM; its
''' strings must stay equal to the ColumnNames constants.
''' </summary>
<ComClass()> _
Public Class VendaCarteiraParcelaColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	Public ReadOnly Property Id_vcp() As String
		Get
			Return "Id_vcp"
		End Get
	End Property

	Public ReadOnly Property Idvc_vcp() As String
		Get
			Return "Idvc_vcp"
		End Get
	End Property

	Public ReadOnly Property Parcela_vcp() As String
		Get
			Return "Parcela_vcp"
		End Get
	End Property

	Public ReadOnly Property UsrCad_vcp() As String
		Get
			Return "UsrCad_vcp"
		End Get
	End Property

	Public ReadOnly Property DataCad_vcp() As String
		Get
			Return "DataCad_vcp"
		End Get
	End Property

End Class
#End Region

#Region "ColumnNames"
<ComVisible(False)> _
Public class ColumnNames
	
       ''' <summary>
       ''' These constants key the join conditions and name the where and aggregate columns; the
       ''' insert column list does not use them and comes from the Parameters names.
       ''' </summary>
       Public Const Id_vcp As String = "Id_vcp"
       Public Const Idvc_vcp As String = "Idvc_vcp"
       Public Const Parcela_vcp As String = "Parcela_vcp"
       Public Const UsrCad_vcp As String = "UsrCad_vcp"
       Public Const DataCad_vcp As String = "DataCad_vcp"


End Class
#End Region	

#Region "MyFields"
''' <summary>
''' One slot per column, passed with its column name to the base's GetField by each typed property.
''' </summary>
Private Class MyFields

	Private _Id_vcp As UAUADODB.Field
	Private _Idvc_vcp As UAUADODB.Field
	Private _Parcela_vcp As UAUADODB.Field
	Private _UsrCad_vcp As UAUADODB.Field
	Private _DataCad_vcp As UAUADODB.Field

	Public Property Id_vcp() As UAUADODB.Field
		Get
			Return _Id_vcp
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Id_vcp = Value
		End Set
	End Property

	Public Property Idvc_vcp() As UAUADODB.Field
		Get
			Return _Idvc_vcp
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Idvc_vcp = Value
		End Set
	End Property

	Public Property Parcela_vcp() As UAUADODB.Field
		Get
			Return _Parcela_vcp
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Parcela_vcp = Value
		End Set
	End Property

	Public Property UsrCad_vcp() As UAUADODB.Field
		Get
			Return _UsrCad_vcp
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_UsrCad_vcp = Value
		End Set
	End Property

	Public Property DataCad_vcp() As UAUADODB.Field
		Get
			Return _DataCad_vcp
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_DataCad_vcp = Value
		End Set
	End Property

End Class
#End Region

End Class
