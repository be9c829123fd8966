' Maps the ManifestoEletronicoCIOT table onto an entity whose loaded rows sit in an ADO recordset
' held by SqlClientEntity, with typed and string properties that read and write the current row.
' Rows come in through LoadAll or LoadByPrimaryKey, and changes go out through GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand, all built from the Parameters factory and, for insert and
' update, from the fixed order set in CreateParameters. Methods that take a
' ManifestoEletronicoCIOTInfo validate it, then hand it to the base class; AddNew and Delete also
' keep the local recordset in step. Where, Aggregate and Joins lazily build condition objects,
' register them on the base Query, and cache one per column until reset.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers work through a derived type; the Delete overload that takes an
''' info object creates one named ManifestoEletronicoCIOT.
''' </summary>
Public MustInherit Class _ManifestoEletronicoCIOT
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property passes its slot together with the
	''' matching ColumnNames constant to GetField, so both must refer to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on first read of Where and reused afterwards, so its per-column caches persist until
	''' WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read of Aggregate and reused afterwards, so its per-column caches persist
	''' until AggregateClauseReset is called.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Filled on the first call to ColumnNamesCOM; every later call returns this same instance.
	''' </summary>
	Private _columnNamesCOM As ManifestoEletronicoCIOTColumnNames

	Public Sub New() 
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and by every where parameter registered through WhereClause.
		MyBase.QuerySource = "ManifestoEletronicoCIOT"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim CustomParams As ListDictionary = Nothing

		' No parameters are needed, so Nothing is passed and the whole table is read; the Boolean
		' result is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, CustomParams, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Builds a parameterised SELECT for a single key value and returns LoadFromSql's result, so
	''' the caller learns whether the load succeeded from that Boolean.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_meciot As Int32) As Boolean

		Dim CustomParams As ListDictionary = New ListDictionary()
		Dim sqlParams As String = ""

		' The dictionary key is the Parameter object from Parameters.Num_meciot; its getter calls
		' CriaADODBAParameter on every access rather than caching a value.
		CustomParams.Add(Parameters.Num_meciot, Num_meciot)

		' The text returned for the parameter dictionary is placed before the SELECT, so the
		' statement is built in that order: parameter text, then SELECT, then the key condition.
		sqlParams = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(CustomParams, IDictionary))
		sqlParams += "SELECT * FROM [" + Me.QuerySource + "] WHERE " 

		' The key condition comes from the base class, which works from GetPrimaryKeyFields, so
		' here it covers Num_meciot only.
		sqlParams += MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlParams, CustomParams, CommandTypeEnum.adCmdText)

	End Function


#Region "ColumnNames Method"
	''' <summary>
	''' Retorna o Class Column Name
	''' </summary>
	''' <returns>Retorna a classe ManifestoEletronicoCIOTColumnNames: classe com os nomes originais das colunas</returns>
	''' <remarks></remarks>
	Public Function ColumnNamesCOM() As ManifestoEletronicoCIOTColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ManifestoEletronicoCIOTColumnNames()
		End If

		Return _columnNamesCOM
	End Function
#End Region

#Region "Exposed Properties"
	''' <summary>
	''' Each typed property reads or writes the current row of the loaded recordset through
	''' GetField, so its value depends on where the cursor stands, for example after Item or
	''' FindByPrimaryKey.
	''' </summary>
	Public Overridable Property Num_meciot() As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_meciot, ColumnNames.Num_meciot))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_meciot, ColumnNames.Num_meciot), Value)
		End Set
	End Property

	Public Overridable Property EmpresaMe_meciot() As Int16 
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaMe_meciot, ColumnNames.EmpresaMe_meciot))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaMe_meciot, ColumnNames.EmpresaMe_meciot), Value)
		End Set
	End Property

	Public Overridable Property NumMe_meciot() As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMe_meciot, ColumnNames.NumMe_meciot))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMe_meciot, ColumnNames.NumMe_meciot), Value)
		End Set
	End Property

	Public Overridable Property CodigoCIOT_meciot() As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoCIOT_meciot, ColumnNames.CodigoCIOT_meciot))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodigoCIOT_meciot, ColumnNames.CodigoCIOT_meciot), Value)
		End Set
	End Property

	Public Overridable Property TipoDocumento_meciot() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoDocumento_meciot, ColumnNames.TipoDocumento_meciot))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoDocumento_meciot, ColumnNames.TipoDocumento_meciot), Value)
		End Set
	End Property

	Public Overridable Property Documento_meciot() As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Documento_meciot, ColumnNames.Documento_meciot))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Documento_meciot, ColumnNames.Documento_meciot), Value)
		End Set
	End Property


#Region "String Properties"
	''' <summary>
	''' The s_ properties map a null column to an empty string when read, and an empty string back
	''' to a null column when written. Other text is converted by the base SetXAsString helper and
	''' then stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_meciot() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_meciot) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_meciot, ColumnNames.Num_meciot))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as an empty string, so assigning Nothing here also
			' sets the column to null rather than converting it.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_meciot)
			Else
				Me.Num_meciot = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaMe_meciot() As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaMe_meciot) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaMe_meciot, ColumnNames.EmpresaMe_meciot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmpresaMe_meciot)
			Else
				Me.EmpresaMe_meciot = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMe_meciot() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumMe_meciot) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMe_meciot, ColumnNames.NumMe_meciot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumMe_meciot)
			Else
				Me.NumMe_meciot = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoCIOT_meciot() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodigoCIOT_meciot) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoCIOT_meciot, ColumnNames.CodigoCIOT_meciot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodigoCIOT_meciot)
			Else
				Me.CodigoCIOT_meciot = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoDocumento_meciot() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoDocumento_meciot) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoDocumento_meciot, ColumnNames.TipoDocumento_meciot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoDocumento_meciot)
			Else
				Me.TipoDocumento_meciot = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Documento_meciot() As String
		Get
			If Me.IsColumnNull(ColumnNames.Documento_meciot) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Documento_meciot, ColumnNames.Documento_meciot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Documento_meciot)
			Else
				Me.Documento_meciot = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region  
#End Region 	

	''' <summary>
	''' Lazily creates the clause bound to this entity, so the same WhereClause, with its cached
	''' per-column parameters, is returned on every read.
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
	''' Lazily creates the aggregate clause bound to this entity; the same instance is returned
	''' until the object is discarded.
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
	''' Lists every column except the identity Num_meciot in the INSERT and then reads the new key
	''' back through SCOPE_IDENTITY into an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass() 
		Dim sql_Fields As StringBuilder = New StringBuilder() 
		Dim sql_Params As StringBuilder = New StringBuilder() 

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' With the five non-key parameters this yields
		' "[EmpresaMe_meciot],[NumMe_meciot],[CodigoCIOT_meciot],[TipoDocumento_meciot],[Documento_meciot],"
		' and "?,?,?,?,?," before the last comma is trimmed.
		For Each p As Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_meciot.Name Then
				sql_Fields.Append("[") 
				' Column names are taken from parameter names by stripping "@", so each parameter
				' name must equal its column name after that prefix.
				sql_Fields.Append(p.Name.Replace("@", "") ) 
				sql_Fields.Append("],") 
				sql_Params.Append("?,")
			End If
		Next p

		Dim p_ As Parameter = New ParameterClass() 
		' Marked as output so the value selected from SCOPE_IDENTITY is returned through this
		' parameter.
		cmd.Parameters.Item(Parameters.Num_meciot.Name).Direction = ParameterDirectionEnum.adParamOutput 


		' Placeholders are positional: the five "?" in VALUES bind to the first five parameters,
		' and the final "?" binds to Num_meciot. That works only while CreateParameters appends
		' Num_meciot last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
			" SELECT {3} = SCOPE_IDENTITY()  ", (New Object() {Me.QuerySource, sql_Fields.ToString(0, sql_Fields.Length - 1 ), sql_Params.ToString(0, sql_Params.Length - 1 ), "?"}  ))

		Return cmd

	End Function	

	''' <summary>
	''' Uses the same parameter list as insert; the SQL text itself comes from the base
	''' GetSQLUpdate, built over those parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended, so the delete condition from GetWherePrimaryKey is the
	''' only thing this command binds.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sql_Fields As StringBuilder = New StringBuilder()

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_meciot)

		' Here the parameter text is built from the command's own parameters and becomes the start
		' of CommandText, with the DELETE appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		End With

		Return cmd

	End Function

	''' <summary>
	''' The order of appends matters: GetInsertCommand relies on Num_meciot being the last parameter
	''' so that it binds to the trailing "?" of the identity SELECT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.EmpresaMe_meciot)
		cmd.Parameters.Append(Parameters.NumMe_meciot)
		cmd.Parameters.Append(Parameters.CodigoCIOT_meciot)
		cmd.Parameters.Append(Parameters.TipoDocumento_meciot)
		cmd.Parameters.Append(Parameters.Documento_meciot)
		cmd.Parameters.Append(Parameters.Num_meciot)

	End Sub

	''' <summary>
	''' Num_meciot is both the only primary-key column and the identity column, so it is never
	''' written by insert and is the sole key in the update and delete conditions.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { ColumnNames.Num_meciot}  
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_meciot
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and then stepping forward, because the recordset is only
	''' walked with MoveNext here. For example, Index 3 with RowCount 5 rewinds and moves 3 times,
	''' landing on the fourth row; Index 0 or any negative value stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)

		If Index < Me.RowCount Then

			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For x As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		Else
			' If Index is RowCount or more, the cursor moves RowCount - 1 times, which reaches
			' the last row. With no rows loaded, it only rewinds.
			Me.Rewind()
			For x As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		End If

	End Sub

	''' <summary>
	''' Currently runs only the not-null check; the Catch rethrows with Throw, which keeps the
	''' original exception and stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objManifestoEletronicoCIOTInfo As ManifestoEletronicoCIOTInfo)
		Try
			ValidaDadosNotNull(objManifestoEletronicoCIOTInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_meciot As Int32)
	End Sub

	''' <summary>
	''' Collects the names of both required text fields before throwing, so one exception reports
	''' every missing value. With both missing, the list is "CodigoCIOT_meciot,Documento_meciot,"
	''' including the trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objManifestoEletronicoCIOTInfo As ManifestoEletronicoCIOTInfo)
		Dim camposInvalidos As String = ""
		Try
			' The check is Is Nothing, so an empty string passes validation; only a missing
			' reference is rejected.
			If objManifestoEletronicoCIOTInfo.CodigoCIOT_meciot Is Nothing Then
				camposInvalidos += "CodigoCIOT_meciot,"
			End If
			If objManifestoEletronicoCIOTInfo.Documento_meciot Is Nothing Then
				camposInvalidos += "Documento_meciot,"
			End If
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Either reuses the loaded row with the same key or appends a new row, then copies the five
	''' non-key values onto the current row. Num_meciot is not copied, since it is the identity
	''' column.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objManifestoEletronicoCIOTInfo As ManifestoEletronicoCIOTInfo)
		Try
			ValidaDados(objManifestoEletronicoCIOTInfo)
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objManifestoEletronicoCIOTInfo)
				' EOF after FindByPrimaryKey means no row has that key; otherwise the found row
				' stays current and is overwritten with the info values.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.EmpresaMe_meciot = objManifestoEletronicoCIOTInfo.EmpresaMe_meciot
			Me.NumMe_meciot = objManifestoEletronicoCIOTInfo.NumMe_meciot
			Me.CodigoCIOT_meciot = objManifestoEletronicoCIOTInfo.CodigoCIOT_meciot
			Me.TipoDocumento_meciot = objManifestoEletronicoCIOTInfo.TipoDocumento_meciot
			Me.Documento_meciot = objManifestoEletronicoCIOTInfo.Documento_meciot
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, lets the base class insert the info, and returns whatever Num_meciot the info
	''' object holds afterwards.
	''' </summary>
	Public Overloads Function Insert(ByVal objManifestoEletronicoCIOTInfo As ManifestoEletronicoCIOTInfo) As Int32
		Try
			ValidaDados(objManifestoEletronicoCIOTInfo)
			MyBase.Insert(objManifestoEletronicoCIOTInfo)
			Return objManifestoEletronicoCIOTInfo.Num_meciot
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Only null checks run before the base update; the key that selects the row is the info's
	''' Num_meciot.
	''' </summary>
	Public Overloads Sub Alter(ByVal objManifestoEletronicoCIOTInfo As ManifestoEletronicoCIOTInfo)
		Try
			ValidaDados(objManifestoEletronicoCIOTInfo)
			MyBase.Alter(objManifestoEletronicoCIOTInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an info object with only Num_meciot set, so the other overload's checks and
	''' base Delete see nothing but the key.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_meciot As Int32)
		Try
			ValidaDELETE(Num_meciot)
			Dim objInfo As ManifestoEletronicoCIOTInfo = New ManifestoEletronicoCIOTInfo()
			objInfo.Num_meciot = Num_meciot
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same row from the locally loaded
	''' recordset, so a loaded list stays in step without a reload.
	''' </summary>
	Public Overloads Sub Delete(ByVal objManifestoEletronicoCIOTInfo As ManifestoEletronicoCIOTInfo)
		Dim objManifestoEletronicoCIOT As ManifestoEletronicoCIOT = New ManifestoEletronicoCIOT()
		Try
			ValidaDELETE(objManifestoEletronicoCIOTInfo.Num_meciot)
			MyBase.Delete(objManifestoEletronicoCIOTInfo)
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so the caller's current row and filter are kept.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As ManifestoEletronicoCIOTInfo = New ManifestoEletronicoCIOTInfo()
				objInfo.Num_meciot = objManifestoEletronicoCIOTInfo.Num_meciot
				MyBase.FindByPrimaryKey(objInfo)
				' If the row is not in the loaded set, only the base delete happens; otherwise the
				' current row is deleted and the change accepted locally.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies all six columns of the current row into a new info object, including Num_meciot, so
	''' the result can be passed straight back to Alter or Delete.
	''' </summary>
	Public Function GetInfoData() As ManifestoEletronicoCIOTInfo
		Dim objInfo As ManifestoEletronicoCIOTInfo = New ManifestoEletronicoCIOTInfo()
		' The condition is False when the recordset is at BOF or at EOF, which means it has no
		' current row. In that case an info with default field values is returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Num_meciot = Me.Num_meciot
			objInfo.EmpresaMe_meciot = Me.EmpresaMe_meciot
			objInfo.NumMe_meciot = Me.NumMe_meciot
			objInfo.CodigoCIOT_meciot = Me.CodigoCIOT_meciot
			objInfo.TipoDocumento_meciot = Me.TipoDocumento_meciot
			objInfo.Documento_meciot = Me.Documento_meciot
		End If
		Return objInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Factory for ADO parameters; each getter calls CriaADODBAParameter with the column name
	''' prefixed by "@", its SqlDbType and a size. The size is 0 for the numeric columns, 12 for
	''' CodigoCIOT_meciot and 14 for Documento_meciot.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_meciot() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_meciot", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaMe_meciot() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_meciot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMe_meciot() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMe_meciot", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoCIOT_meciot() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoCIOT_meciot", SqlDbType.VarChar, 12)
			End Get
		End Property

		Public Shared ReadOnly Property TipoDocumento_meciot() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoDocumento_meciot", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Documento_meciot() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Documento_meciot", SqlDbType.VarChar, 14)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Exposes the same strings as ColumnNames through instance properties on a ComClass type,
	''' reached through ColumnNamesCOM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ManifestoEletronicoCIOTColumnNames

		Public ReadOnly Property Num_meciot() As String
			Get
				Return ColumnNames.Num_meciot
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_meciot() As String
			Get
				Return ColumnNames.EmpresaMe_meciot
			End Get
		End Property

		Public ReadOnly Property NumMe_meciot() As String
			Get
				Return ColumnNames.NumMe_meciot
			End Get
		End Property

		Public ReadOnly Property CodigoCIOT_meciot() As String
			Get
				Return ColumnNames.CodigoCIOT_meciot
			End Get
		End Property

		Public ReadOnly Property TipoDocumento_meciot() As String
			Get
				Return ColumnNames.TipoDocumento_meciot
			End Get
		End Property

		Public ReadOnly Property Documento_meciot() As String
			Get
				Return ColumnNames.Documento_meciot
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants name the columns for GetField, IsColumnNull, the key lists and the where,
	''' aggregate and join conditions; they must match the parameter names without "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_meciot As String = "Num_meciot"
		Public Const EmpresaMe_meciot As String = "EmpresaMe_meciot"
		Public Const NumMe_meciot As String = "NumMe_meciot"
		Public Const CodigoCIOT_meciot As String = "CodigoCIOT_meciot"
		Public Const TipoDocumento_meciot As String = "TipoDocumento_meciot"
		Public Const Documento_meciot As String = "Documento_meciot"
	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Each property only stores and returns a Field reference; the entity passes the current slot
	''' to GetField on every typed property access.
	''' </summary>
	Private Class MyFields

		Private _Num_meciot As Field
		Private _EmpresaMe_meciot As Field
		Private _NumMe_meciot As Field
		Private _CodigoCIOT_meciot As Field
		Private _TipoDocumento_meciot As Field
		Private _Documento_meciot As Field

		Public Property Num_meciot() As Field
			Get
				Return _Num_meciot
			End Get
			Set(ByVal Value As Field)
				_Num_meciot = Value
			End Set
		End Property

		Public Property EmpresaMe_meciot() As Field
			Get
				Return _EmpresaMe_meciot
			End Get
			Set(ByVal Value As Field)
				_EmpresaMe_meciot = Value
			End Set
		End Property

		Public Property NumMe_meciot() As Field
			Get
				Return _NumMe_meciot
			End Get
			Set(ByVal Value As Field)
				_NumMe_meciot = Value
			End Set
		End Property

		Public Property CodigoCIOT_meciot() As Field
			Get
				Return _CodigoCIOT_meciot
			End Get
			Set(ByVal Value As Field)
				_CodigoCIOT_meciot = Value
			End Set
		End Property

		Public Property TipoDocumento_meciot() As Field
			Get
				Return _TipoDocumento_meciot
			End Get
			Set(ByVal Value As Field)
				_TipoDocumento_meciot = Value
			End Set
		End Property

		Public Property Documento_meciot() As Field
			Get
				Return _Documento_meciot
			End Get
			Set(ByVal Value As Field)
				_Documento_meciot = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Each column property creates its WhereParameter once through TearOff, which registers it on
	''' the entity's Query, and then returns the cached one. Repeated reads therefore refer to the
	''' same condition until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_meciot() As WhereParameter
				Get
					' Every read of a TearOff property registers another equality parameter on the
					' Query under QuerySource, so reading it twice adds two conditions on that
					' column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_meciot, Parameters.Num_meciot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_meciot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_meciot, Parameters.EmpresaMe_meciot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMe_meciot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMe_meciot, Parameters.NumMe_meciot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCIOT_meciot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoCIOT_meciot, Parameters.CodigoCIOT_meciot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDocumento_meciot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDocumento_meciot, Parameters.TipoDocumento_meciot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Documento_meciot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Documento_meciot, Parameters.Documento_meciot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Num_meciot() As WhereParameter 
			Get
				If _Num_meciot_W Is Nothing Then
					_Num_meciot_W = TearOff.Num_meciot
				End If
				Return _Num_meciot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_meciot() As WhereParameter 
			Get
				If _EmpresaMe_meciot_W Is Nothing Then
					_EmpresaMe_meciot_W = TearOff.EmpresaMe_meciot
				End If
				Return _EmpresaMe_meciot_W
			End Get
		End Property

		Public ReadOnly Property NumMe_meciot() As WhereParameter 
			Get
				If _NumMe_meciot_W Is Nothing Then
					_NumMe_meciot_W = TearOff.NumMe_meciot
				End If
				Return _NumMe_meciot_W
			End Get
		End Property

		Public ReadOnly Property CodigoCIOT_meciot() As WhereParameter 
			Get
				If _CodigoCIOT_meciot_W Is Nothing Then
					_CodigoCIOT_meciot_W = TearOff.CodigoCIOT_meciot
				End If
				Return _CodigoCIOT_meciot_W
			End Get
		End Property

		Public ReadOnly Property TipoDocumento_meciot() As WhereParameter 
			Get
				If _TipoDocumento_meciot_W Is Nothing Then
					_TipoDocumento_meciot_W = TearOff.TipoDocumento_meciot
				End If
				Return _TipoDocumento_meciot_W
			End Get
		End Property

		Public ReadOnly Property Documento_meciot() As WhereParameter 
			Get
				If _Documento_meciot_W Is Nothing Then
					_Documento_meciot_W = TearOff.Documento_meciot
				End If
				Return _Documento_meciot_W
			End Get
		End Property

		Private _Num_meciot_W As WhereParameter = Nothing
		Private _EmpresaMe_meciot_W As WhereParameter = Nothing
		Private _NumMe_meciot_W As WhereParameter = Nothing
		Private _CodigoCIOT_meciot_W As WhereParameter = Nothing
		Private _TipoDocumento_meciot_W As WhereParameter = Nothing
		Private _Documento_meciot_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the per-column caches and flushes the Query's where parameters together, so the
		''' next read of a column property registers a fresh condition instead of reusing one that
		''' is no longer on the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_meciot_W = Nothing
			_EmpresaMe_meciot_W = Nothing
			_NumMe_meciot_W = Nothing
			_CodigoCIOT_meciot_W = Nothing
			_TipoDocumento_meciot_W = Nothing
			_Documento_meciot_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Same lazy pattern as WhereClause, but parameters are registered with AddAggregateParameter
	''' and without the QuerySource argument.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_meciot() As AggregateParameter
			Get
				If _Num_meciot_W Is Nothing Then
					_Num_meciot_W = TearOff.Num_meciot
				End If
				Return _Num_meciot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_meciot() As AggregateParameter
			Get
				If _EmpresaMe_meciot_W Is Nothing Then
					_EmpresaMe_meciot_W = TearOff.EmpresaMe_meciot
				End If
				Return _EmpresaMe_meciot_W
			End Get
		End Property

		Public ReadOnly Property NumMe_meciot() As AggregateParameter
			Get
				If _NumMe_meciot_W Is Nothing Then
					_NumMe_meciot_W = TearOff.NumMe_meciot
				End If
				Return _NumMe_meciot_W
			End Get
		End Property

		Public ReadOnly Property CodigoCIOT_meciot() As AggregateParameter
			Get
				If _CodigoCIOT_meciot_W Is Nothing Then
					_CodigoCIOT_meciot_W = TearOff.CodigoCIOT_meciot
				End If
				Return _CodigoCIOT_meciot_W
			End Get
		End Property

		Public ReadOnly Property TipoDocumento_meciot() As AggregateParameter
			Get
				If _TipoDocumento_meciot_W Is Nothing Then
					_TipoDocumento_meciot_W = TearOff.TipoDocumento_meciot
				End If
				Return _TipoDocumento_meciot_W
			End Get
		End Property

		Public ReadOnly Property Documento_meciot() As AggregateParameter
			Get
				If _Documento_meciot_W Is Nothing Then
					_Documento_meciot_W = TearOff.Documento_meciot
				End If
				Return _Documento_meciot_W
			End Get
		End Property

		Private _Num_meciot_W As AggregateParameter = Nothing
		Private _EmpresaMe_meciot_W As AggregateParameter = Nothing
		Private _NumMe_meciot_W As AggregateParameter = Nothing
		Private _CodigoCIOT_meciot_W As AggregateParameter = Nothing
		Private _TipoDocumento_meciot_W As AggregateParameter = Nothing
		Private _Documento_meciot_W As AggregateParameter = Nothing

		''' <summary>
		''' Clearing the caches together with FlushAggregateParameters keeps the cached objects and
		''' the Query's list in agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_meciot_W = Nothing
			_EmpresaMe_meciot_W = Nothing
			_NumMe_meciot_W = Nothing
			_CodigoCIOT_meciot_W = Nothing
			_TipoDocumento_meciot_W = Nothing
			_Documento_meciot_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter


#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Every read creates and registers another AggregateParameter; only the
			''' AggregateClause properties cache one per column.
			''' </summary>
			Public ReadOnly Property Num_meciot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_meciot, Parameters.Num_meciot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_meciot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_meciot, Parameters.EmpresaMe_meciot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMe_meciot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_meciot, Parameters.NumMe_meciot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCIOT_meciot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCIOT_meciot, Parameters.CodigoCIOT_meciot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDocumento_meciot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDocumento_meciot, Parameters.TipoDocumento_meciot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Documento_meciot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Documento_meciot, Parameters.Documento_meciot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

	End Class

#End Region

#Region "Joins"
    ''' <summary>
    ''' Created and handed to Query.SetJoins on the first read of Joins, so later reads reuse the
    ''' proxy already registered.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter 
        ''' <summary>
        ''' Shadows the base indexer to return a new JoinClause wrapper on each access, or Nothing
        ''' when the alias is unknown. Cached conditions in one wrapper are therefore not seen by
        ''' another.
        ''' </summary>
        Default Public Shadows ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join's conditions and the cached per-column fields together, so the next
        ''' column property read creates a new condition rather than returning a removed one.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_meciot_J = Nothing
            _EmpresaMe_meciot_J = Nothing
            _NumMe_meciot_J = Nothing
            _CodigoCIOT_meciot_J = Nothing
            _TipoDocumento_meciot_J = Nothing
            _Documento_meciot_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the existing condition when one already uses the same key, ignoring the Operand
        ''' passed, and otherwise adds a new one. Without a FromJoinClause the key is the bare name,
        ''' such as "Num_meciot"; with one whose alias is "M" it becomes "[M].[Num_meciot]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim returnCondition As JoinCondition
            Dim Key As String
            If FromJoinClause Is Nothing Then
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(Key) Then
                returnCondition = _joinparameter.JoinConditions(Key)
            Else
                returnCondition = New JoinCondition (Key, ColumnParameter , Nothing, Operand)
                _joinparameter.AddJoinCondition(returnCondition)
            End If
            Return returnCondition
        End Function



	    ''' <summary>
	    ''' Cached per wrapper. Because Joins(alias) builds a new JoinClause each time, a second
	    ''' wrapper goes through TearOff again, which then finds the existing condition by key.
	    ''' </summary>
	    Public ReadOnly Property Num_meciot() As JoinCondition
		    Get
			    If _Num_meciot_J Is Nothing Then
				    _Num_meciot_J = TearOff.Num_meciot
			    End If
			    Return _Num_meciot_J
		    End Get
		End Property

	    Public ReadOnly Property EmpresaMe_meciot() As JoinCondition
		    Get
			    If _EmpresaMe_meciot_J Is Nothing Then
				    _EmpresaMe_meciot_J = TearOff.EmpresaMe_meciot
			    End If
			    Return _EmpresaMe_meciot_J
		    End Get
		End Property

	    Public ReadOnly Property NumMe_meciot() As JoinCondition
		    Get
			    If _NumMe_meciot_J Is Nothing Then
				    _NumMe_meciot_J = TearOff.NumMe_meciot
			    End If
			    Return _NumMe_meciot_J
		    End Get
		End Property

	    Public ReadOnly Property CodigoCIOT_meciot() As JoinCondition
		    Get
			    If _CodigoCIOT_meciot_J Is Nothing Then
				    _CodigoCIOT_meciot_J = TearOff.CodigoCIOT_meciot
			    End If
			    Return _CodigoCIOT_meciot_J
		    End Get
		End Property

	    Public ReadOnly Property TipoDocumento_meciot() As JoinCondition
		    Get
			    If _TipoDocumento_meciot_J Is Nothing Then
				    _TipoDocumento_meciot_J = TearOff.TipoDocumento_meciot
			    End If
			    Return _TipoDocumento_meciot_J
		    End Get
		End Property

	    Public ReadOnly Property Documento_meciot() As JoinCondition
		    Get
			    If _Documento_meciot_J Is Nothing Then
				    _Documento_meciot_J = TearOff.Documento_meciot
			    End If
			    Return _Documento_meciot_J
		    End Get
		End Property


        Private _Num_meciot_J As JoinCondition = Nothing
	    Private _EmpresaMe_meciot_J As JoinCondition = Nothing
	    Private _NumMe_meciot_J As JoinCondition = Nothing
	    Private _CodigoCIOT_meciot_J As JoinCondition = Nothing
	    Private _TipoDocumento_meciot_J As JoinCondition = Nothing
	    Private _Documento_meciot_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Built over the same JoinParameter this clause wraps, so conditions it adds are visible
        ''' to AddJoinCondition and ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property


        <ComVisible(False)> _
		Public Class TearOffJoinParameter 
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


		''' <summary>
		''' Keys conditions by the bare column name, the same key AddJoinCondition uses with no
		''' FromJoinClause, so both paths share one entry. A new condition uses Equal and names the
		''' table ManifestoEletronicoCIOT.
		''' </summary>
		Public ReadOnly Property Num_meciot() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Num_meciot) Then 
					where = New JoinCondition(ColumnNames.Num_meciot, Parameters.Num_meciot, "", WhereParameter.Operand.Equal, False, Nothing ,"ManifestoEletronicoCIOT")
					_clause.AddJoinCondition(where)
				Else
					Return _clause.JoinConditions(ColumnNames.Num_meciot)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_meciot() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_meciot) Then 
					where = New JoinCondition(ColumnNames.EmpresaMe_meciot, Parameters.EmpresaMe_meciot, "", WhereParameter.Operand.Equal, False, Nothing ,"ManifestoEletronicoCIOT")
					_clause.AddJoinCondition(where)
				Else
					Return _clause.JoinConditions(ColumnNames.EmpresaMe_meciot)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMe_meciot() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumMe_meciot) Then 
					where = New JoinCondition(ColumnNames.NumMe_meciot, Parameters.NumMe_meciot, "", WhereParameter.Operand.Equal, False, Nothing ,"ManifestoEletronicoCIOT")
					_clause.AddJoinCondition(where)
				Else
					Return _clause.JoinConditions(ColumnNames.NumMe_meciot)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoCIOT_meciot() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.CodigoCIOT_meciot) Then 
					where = New JoinCondition(ColumnNames.CodigoCIOT_meciot, Parameters.CodigoCIOT_meciot, "", WhereParameter.Operand.Equal, False, Nothing ,"ManifestoEletronicoCIOT")
					_clause.AddJoinCondition(where)
				Else
					Return _clause.JoinConditions(ColumnNames.CodigoCIOT_meciot)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoDocumento_meciot() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.TipoDocumento_meciot) Then 
					where = New JoinCondition(ColumnNames.TipoDocumento_meciot, Parameters.TipoDocumento_meciot, "", WhereParameter.Operand.Equal, False, Nothing ,"ManifestoEletronicoCIOT")
					_clause.AddJoinCondition(where)
				Else
					Return _clause.JoinConditions(ColumnNames.TipoDocumento_meciot)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Documento_meciot() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Documento_meciot) Then 
					where = New JoinCondition(ColumnNames.Documento_meciot, Parameters.Documento_meciot, "", WhereParameter.Operand.Equal, False, Nothing ,"ManifestoEletronicoCIOT")
					_clause.AddJoinCondition(where)
				Else
					Return _clause.JoinConditions(ColumnNames.Documento_meciot)
				End If
				Return where
			End Get
		End Property


			Private _clause As JoinParameter
		End Class

	End Class


#End Region

End Class
