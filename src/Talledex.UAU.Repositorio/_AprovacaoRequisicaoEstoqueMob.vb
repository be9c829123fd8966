' Binds the AprovacaoRequisicaoEstoqueMob table to the SqlClientEntity base class. The constructor
' sets QuerySource, which the SQL text here uses as the table name. The Load methods build SELECT
' statements and hand them to LoadFromSql, and the overridden GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand supply ADO commands whose parameters come from the Parameters class. Typed
' properties read and write the current row through the base Get/Set helpers keyed by ColumnNames,
' and the s_ properties wrap them as strings, with the empty string standing for NULL.
' GetPrimaryKeyFields and GetIdentityField name NumAprovReqEst_apRest as both key and identity.
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob
	Inherits SqlClientEntity

	Public Sub New() 
		' Must match the database table name; it is bracketed into the SQL of LoadByPrimaryKey,
		' the insert and the delete.
		Me.QuerySource = "AprovacaoRequisicaoEstoqueMob"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' The statement has no placeholders, so no parameter list is built.
	''' </summary>
	Public Function LoadAll() As Boolean
    	
		Dim parameters As ListDictionary = Nothing
		
    	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

	End Function

	''' <summary>
	''' Builds a declaration block for the single key parameter with CriaDeclaracaoParametros, then
	''' a SELECT whose WHERE text comes from GetWherePrimaryKey, and runs both as one batch through
	''' LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumAprovReqEst_apRest As Long) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parameters.Add(_AprovacaoRequisicaoEstoqueMob.Parameters.NumAprovReqEst_apRest, NumAprovReqEst_apRest)

		
		Dim sqlBuilder As New StringBuilder
		
		sqlBuilder.Append( UAUADODBUtil.CriaDeclaracaoParametros( parameters ) )

		sqlBuilder.Append("SELECT * FROM [" + Me.QuerySource + "] WHERE ")
		wherePrimaryKey = Me.GetWherePrimaryKey

		sqlBuilder.Append(wherePrimaryKey)
		Return MyBase.LoadFromSql(sqlBuilder.ToString(), parameters)

	End Function

	''' <summary>
	''' Creates the COM-facing column-name object on first call and returns the same instance on
	''' every later call from this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As AprovacaoRequisicaoEstoqueMobColumnNames

		If (cc Is Nothing) Then

			cc = New AprovacaoRequisicaoEstoqueMobColumnNames()

		End If
		Return cc

	End Function
	''' <summary>
	''' Typed column access on the current row through base helpers keyed by the ColumnNames
	''' constant. The Long, Short, Boolean and DateTime properties return value types and cannot
	''' report NULL as such; the s_ properties below check IsColumnNull first.
	''' </summary>
	Public Overridable Property NumAprovReqEst_apRest() As Long
		Get
			Return MyBase.GetLong(ColumnNames.NumAprovReqEst_apRest)
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(ColumnNames.NumAprovReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property NumReqEst_apRest() As Long
		Get
			Return MyBase.GetLong(ColumnNames.NumReqEst_apRest)
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(ColumnNames.NumReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property EmpresaReqEst_apRest() As Short
		Get
			Return MyBase.GetShort(ColumnNames.EmpresaReqEst_apRest)
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(ColumnNames.EmpresaReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property ObraReqEst_apRest() As String
		Get
			Return MyBase.GetString(ColumnNames.ObraReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.ObraReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property ObservacaoReqEst_apRest() As String
		Get
			Return MyBase.GetString(ColumnNames.ObservacaoReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.ObservacaoReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property AprovadaReqEst_apRest() As Boolean
		Get
			Return MyBase.GetBoolean(ColumnNames.AprovadaReqEst_apRest)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(ColumnNames.AprovadaReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property QuemAprovouReqEst_apRest() As String
		Get
			Return MyBase.GetString(ColumnNames.QuemAprovouReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.QuemAprovouReqEst_apRest, value)
		End Set
	End Property
	Public Overridable Property DataAprovReqEst_apRest() As System.DateTime
		Get
			Return MyBase.GetDateTime(ColumnNames.DataAprovReqEst_apRest)
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(ColumnNames.DataAprovReqEst_apRest, value)
		End Set
	End Property


	''' <summary>
	''' String form of the column: a NULL reads as String.Empty, and assigning String.Empty stores
	''' NULL; any other text is converted by SetLongAsString and written through the typed property.
	''' For example, "" makes the column NULL, while "42" goes through SetLongAsString before
	''' NumAprovReqEst_apRest is set.
	''' </summary>
	Public Overridable Property s_NumAprovReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAprovReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(ColumnNames.NumAprovReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAprovReqEst_apRest)
			Else
				Me.NumAprovReqEst_apRest = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(ColumnNames.NumReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumReqEst_apRest)
			Else
				Me.NumReqEst_apRest = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_EmpresaReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(ColumnNames.EmpresaReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaReqEst_apRest)
			Else
				Me.EmpresaReqEst_apRest = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' For string columns this means an empty text cannot be stored through the s_ property,
	''' because it always becomes NULL.
	''' </summary>
	Public Overridable Property s_ObraReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(ColumnNames.ObraReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraReqEst_apRest)
			Else
				Me.ObraReqEst_apRest = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ObservacaoReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.ObservacaoReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(ColumnNames.ObservacaoReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObservacaoReqEst_apRest)
			Else
				Me.ObservacaoReqEst_apRest = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_AprovadaReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.AprovadaReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(ColumnNames.AprovadaReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.AprovadaReqEst_apRest)
			Else
				Me.AprovadaReqEst_apRest = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_QuemAprovouReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.QuemAprovouReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(ColumnNames.QuemAprovouReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.QuemAprovouReqEst_apRest)
			Else
				Me.QuemAprovouReqEst_apRest = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataAprovReqEst_apRest() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAprovReqEst_apRest) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(ColumnNames.DataAprovReqEst_apRest)
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAprovReqEst_apRest)
			Else
				Me.DataAprovReqEst_apRest = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Builds the INSERT from the parameters that CreateParameters appends. Every parameter except
	''' NumAprovReqEst_apRest contributes its name without "@" as a bracketed column plus one ?
	''' placeholder, so columns and values stay in parameter order. The key parameter, appended
	''' last, becomes an output parameter and fills the final ? through SELECT ? = SCOPE_IDENTITY(),
	''' so the ? marks line up with ADO parameter positions. For example, the seven data parameters
	''' give seven columns and seven ? marks, and the eighth ? receives the new identity.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim Criteria As New StringBuilder()
		Dim Values As New StringBuilder()


		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As Parameter

		For Each p In cmd.Parameters
			' Compares by name, so a freshly built key parameter from the Parameters class still
			' matches the one in cmd.
			If p.Name <> _AprovacaoRequisicaoEstoqueMob.Parameters.NumAprovReqEst_apRest.Name Then
				Criteria.Append("[")
				Criteria.Append(p.Name.Replace("@", ""))
				Criteria.Append("],")

				Values.Append("?,")

			End If
		Next

		Dim tableParameterIdentity As New ParameterClass()

		cmd.Parameters(_AprovacaoRequisicaoEstoqueMob.Parameters.NumAprovReqEst_apRest.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma left by the loop; CreateParameters
		' appends seven data parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
					New Object() {Me.QuerySource, Criteria.ToString(0, Criteria.Length - 1), Values.ToString(0, Values.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter set as the insert and leaves the UPDATE text to the base
	''' GetSQLUpdate, which receives cmd.Parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

   
		Return cmd

	End Function

	''' <summary>
	''' Appends only the key parameter, writes its declaration with CriaDeclaracaoParametros, then
	''' adds the DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim SQL As New StringBuilder()


		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText


		cmd.Parameters.Append(Parameters.NumAprovReqEst_apRest)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The key must stay last, because GetInsertCommand relies on this order so that the output ?
	''' after the values matches the key parameter. A new column's parameter belongs before the
	''' key's line.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.NumReqEst_apRest)
		cmd.Parameters.Append(Parameters.EmpresaReqEst_apRest)
		cmd.Parameters.Append(Parameters.ObraReqEst_apRest)
		cmd.Parameters.Append(Parameters.ObservacaoReqEst_apRest)
		cmd.Parameters.Append(Parameters.AprovadaReqEst_apRest)
		cmd.Parameters.Append(Parameters.QuemAprovouReqEst_apRest)
		cmd.Parameters.Append(Parameters.DataAprovReqEst_apRest)
		cmd.Parameters.Append(Parameters.NumAprovReqEst_apRest)
	End Sub

	''' <summary>
	''' The returned name carries the same text as ColumnNames.NumAprovReqEst_apRest and the key
	''' entry in Parameters without its "@".
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumAprovReqEst_apRest"}
	End Function

	''' <summary>
	''' The same column as the primary key; in the insert its value comes from SCOPE_IDENTITY rather
	''' than from the caller.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "NumAprovReqEst_apRest"
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
	''' grows with Index. For example, Index 2 gives Rewind plus two MoveNext calls, landing on the
	''' third row. Zero or a negative value stops at the first row. An Index of RowCount or more
	''' steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 0, every Index lands here: Rewind runs, and the loop from 0 to -2 makes no
		' MoveNext calls. With RowCount 3 and Index 5, the loop runs twice and stops on the third
		' row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End If

	End Sub

End Class
