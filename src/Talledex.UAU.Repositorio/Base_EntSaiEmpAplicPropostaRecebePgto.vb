' Maps one table, named by QuerySource, onto a row-cursor entity. Typed properties read and write
' the current row's six key columns, and the base class's LoadFromSql, FindByPrimaryKey, Insert,
' Alter and Delete do the loading and saving. Definitions from the nested Parameters class feed
' each generated statement (select by key, insert, update, delete), so their names and order must
' stay in step with ColumnNames and GetPrimaryKeyFields. The Info-based methods validate an info
' object, then copy it into the current row or pass it to the base class. Where, Aggregate and
' Joins lazily build helpers that register filter, aggregate and join parameters with the base
' query before it runs.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' All six columns make up the primary key (see GetPrimaryKeyFields), so every load, find and
''' delete by key needs all six values.
''' </summary>
Public MustInherit Class _EntSaiEmpAplicPropostaRecebePgto
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed getter and setter passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As New MyFields()
#Region "Constructors"

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert, update and
		' delete commands and the where-parameter registration, so it must be set here before any
		' of them run.
		Me.QuerySource = "EntSaiEmpAplicPropostaRecebePgto"
	End Sub


#End Region

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

#Region "LoadAll Methods"
	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row
	''' </summary>

	Public Function LoadAll() As Boolean
		' The full-table select passes no parameters, and the table name is appended without
		' square brackets, unlike the other generated statements.
		Dim params As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "LoadByPrimaryKey Method"

	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>

	Public Overridable Function LoadByPrimaryKey(  Banco_es As Int16, Conta_es As String,   Empresa_es As Int16,   EntSai_es As Byte,   Num_es As Int32,   Num_prpg As Int64 ) As Boolean

		' Parameters are added in column order (Empresa_es first), not in argument order; the
		' arguments follow the alphabetical key list from GetPrimaryKeyFields.
		Dim params As New ListDictionary()
		Dim strWhere As String = ""

		params.Add(Parameters.Empresa_es, Empresa_es)

		params.Add(Parameters.Banco_es, Banco_es)

		params.Add(Parameters.Conta_es, Conta_es)

		params.Add(Parameters.Num_es, Num_es)

		params.Add(Parameters.EntSai_es, EntSai_es)

		params.Add(Parameters.Num_prpg, Num_prpg)

		' The parameter declarations built from params come first in the text, so the SELECT that
		' follows can refer to them by name.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)

		' strWhere is still empty here, so the text ends with "WHERE ". The predicate from
		' GetWherePrimaryKey is fetched next and appended in the LoadFromSql call, giving
		' declarations, then SELECT, then the key predicate.
		strSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + strWhere
		strWhere = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql + strWhere, params, CommandTypeEnum.adCmdText)
	End Function


#End Region


	''' <summary>
	''' Each property calls the factory again on every access, passing the column name prefixed by
	''' @, its SQL type and a size. Only Conta_es has a nonzero size (20). GetInsertCommand strips
	''' the @ to get column names, so each name here must match its column exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		Public Shared ReadOnly Property Empresa_es As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_es", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Banco_es As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_es", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Conta_es As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_es", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property Num_es As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_es", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EntSai_es As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EntSai_es", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_prpg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_prpg", SqlDbType.BigInt, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' Filled on the first call to ColumnNamesCOM and returned by every later call.
	''' </summary>
	Private qt As EntSaiEmpAplicPropostaRecebePgtoColumnNames
#Region "ColumnNamesCOM Property"
	''' <summary>
	''' Creates the COM-visible name holder on the first call and reuses qt afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As EntSaiEmpAplicPropostaRecebePgtoColumnNames
		If qt Is Nothing Then
			qt = New EntSaiEmpAplicPropostaRecebePgtoColumnNames()
		End If
		Return qt
	End Function
#End Region

''' <summary>
''' Constant names used as keys by WhereParameter, AggregateParameter and JoinCondition. The class
''' is hidden from COM, and COM callers use the property-based class below instead.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

		Public Const Empresa_es As String = "Empresa_es"
		Public Const Banco_es As String = "Banco_es"
		Public Const Conta_es As String = "Conta_es"
		Public Const Num_es As String = "Num_es"
		Public Const EntSai_es As String = "EntSai_es"
		Public Const Num_prpg As String = "Num_prpg"

	End Class

''' <summary>
''' Returns the same strings as ColumnNames through instance properties, exposed to COM by the
''' ComClass attribute, since the ComVisible(False) constants above are not visible there.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
    Public Class EntSaiEmpAplicPropostaRecebePgtoColumnNames

		Public ReadOnly Property Empresa_es() As String
			Get
				Return "Empresa_es"
			End Get
		End Property

		Public ReadOnly Property Banco_es() As String
			Get
				Return "Banco_es"
			End Get
		End Property

		Public ReadOnly Property Conta_es() As String
			Get
				Return "Conta_es"
			End Get
		End Property

		Public ReadOnly Property Num_es() As String
			Get
				Return "Num_es"
			End Get
		End Property

		Public ReadOnly Property EntSai_es() As String
			Get
				Return "EntSai_es"
			End Get
		End Property

		Public ReadOnly Property Num_prpg() As String
			Get
				Return "Num_prpg"
			End Get
		End Property


	End Class


#Region "Properties"
	''' <summary>
	''' This key list is in alphabetical order, which matches the argument order of LoadByPrimaryKey
	''' and Delete. The parameter collections instead follow column order: Empresa_es, Banco_es,
	''' Conta_es, Num_es, EntSai_es, Num_prpg.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Banco_es", "Conta_es", "Empresa_es", "EntSai_es", "Num_es", "Num_prpg"}

	End Function
#End Region


	''' <summary>
	''' The typed properties read and write the current row. Each resolves its column through
	''' GetField with its MyFields slot and name, then uses the base helper for the column type
	''' (Short, String, Integer, Byte or Long).
	''' </summary>
	Public Overridable Property Empresa_es As Int16
  		Get
  			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_es, "Empresa_es"))
  		End Get
  		Set
  			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_es, "Empresa_es"), Value)
  		End Set
  	End Property

	Public Overridable Property Banco_es As Int16
  		Get
  			Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_es, "Banco_es"))
  		End Get
  		Set
  			MyBase.SetShort(MyBase.GetField(Me.fields.Banco_es, "Banco_es"), Value)
  		End Set
  	End Property

	Public Overridable Property Conta_es As String
  		Get
  			Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_es, "Conta_es"))
  		End Get
  		Set
  			MyBase.SetString(MyBase.GetField(Me.fields.Conta_es, "Conta_es"), Value)
  		End Set
  	End Property

	Public Overridable Property Num_es As Int32
  		Get
  			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_es, "Num_es"))
  		End Get
  		Set
  			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_es, "Num_es"), Value)
  		End Set
  	End Property

	Public Overridable Property EntSai_es As Byte
  		Get
  			Return MyBase.GetByte(MyBase.GetField(Me.fields.EntSai_es, "EntSai_es"))
  		End Get
  		Set
  			MyBase.SetByte(MyBase.GetField(Me.fields.EntSai_es, "EntSai_es"), Value)
  		End Set
  	End Property

	Public Overridable Property Num_prpg As Int64
  		Get
  			Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_prpg, "Num_prpg"))
  		End Get
  		Set
  			MyBase.SetLong(MyBase.GetField(Me.fields.Num_prpg, "Num_prpg"), Value)
  		End Set
  	End Property


	''' <summary>
	''' The s_ properties give a string view in which NULL and the empty string map to each other.
	''' The getter returns String.Empty for a NULL column, and the setter turns String.Empty into
	''' NULL. Because VB's = treats Nothing as equal to String.Empty, assigning Nothing also sets
	''' the column to NULL.
	''' </summary>
	Public Overridable Property s_Empresa_es As String
  		Get
  			If MyBase.IsColumnNull("Empresa_es") Then
  				Return String.Empty
  			Else
  				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_es, "Empresa_es"))
  			End If
  		End Get
  		Set
  			If String.Empty = value Then
  				MyBase.SetColumnNull("Empresa_es")
  			Else
  				' A non-empty value is converted by SetShortAsString and stored through the typed
  				' Empresa_es property, so it takes the same GetField path as a direct assignment.
  				Me.Empresa_es = MyBase.SetShortAsString(value)
  			End If
  		End Set
  	End Property

	Public Overridable Property s_Banco_es As String
  		Get
  			If MyBase.IsColumnNull("Banco_es") Then
  				Return String.Empty
  			Else
  				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_es, "Banco_es"))
  			End If
  		End Get
  		Set
  			If String.Empty = value Then
  				MyBase.SetColumnNull("Banco_es")
  			Else
  				Me.Banco_es = MyBase.SetShortAsString(value)
  			End If
  		End Set
  	End Property

	Public Overridable Property s_Conta_es As String
  		Get
  			If MyBase.IsColumnNull("Conta_es") Then
  				Return String.Empty
  			Else
  				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_es, "Conta_es"))
  			End If
  		End Get
  		Set
  			If String.Empty = value Then
  				MyBase.SetColumnNull("Conta_es")
  			Else
  				' An empty string can never be stored in Conta_es through this property, since it
  				' becomes NULL; assign Conta_es directly to store "".
  				Me.Conta_es = MyBase.SetStringAsString(value)
  			End If
  		End Set
  	End Property

	Public Overridable Property s_Num_es As String
  		Get
  			If MyBase.IsColumnNull("Num_es") Then
  				Return String.Empty
  			Else
  				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_es, "Num_es"))
  			End If
  		End Get
  		Set
  			If String.Empty = value Then
  				MyBase.SetColumnNull("Num_es")
  			Else
  				Me.Num_es = MyBase.SetIntegerAsString(value)
  			End If
  		End Set
  	End Property

	Public Overridable Property s_EntSai_es As String
  		Get
  			If MyBase.IsColumnNull("EntSai_es") Then
  				Return String.Empty
  			Else
  				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.EntSai_es, "EntSai_es"))
  			End If
  		End Get
  		Set
  			If String.Empty = value Then
  				MyBase.SetColumnNull("EntSai_es")
  			Else
  				Me.EntSai_es = MyBase.SetByteAsString(value)
  			End If
  		End Set
  	End Property

	Public Overridable Property s_Num_prpg As String
  		Get
  			If MyBase.IsColumnNull("Num_prpg") Then
  				Return String.Empty
  			Else
  				Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_prpg, "Num_prpg"))
  			End If
  		End Get
  		Set
  			If String.Empty = value Then
  				MyBase.SetColumnNull("Num_prpg")
  			Else
  				Me.Num_prpg = MyBase.SetLongAsString(value)
  			End If
  		End Set
  	End Property



 	''' <summary>
 	''' Created on first access and reused afterwards, so the per-column WhereParameters cached
 	''' inside it last until WhereClauseReset.
 	''' </summary>
 	Private _whereClause As WhereClause = Nothing
  	Public ReadOnly Property Where() As WhereClause
 		Get
  			If _whereClause Is Nothing Then
  				_whereClause = new WhereClause(Me)
  			End If
 			Return _whereClause
 		End Get
  	End Property

 	''' <summary>
 	''' Follows the same lazy pattern as Where; its cached AggregateParameters last until
 	''' AggregateClauseReset.
 	''' </summary>
 	Private _aggregateClause As AggregateClause = Nothing
  	Public ReadOnly Property Aggregate() As AggregateClause
 		Get
  			If _aggregateClause Is Nothing Then
  				_aggregateClause = new AggregateClause(Me)
  			End If
 			Return _aggregateClause
 		End Get
  	End Property


#Region "ITransactionSQL Members"
 	''' <summary>
 	''' Builds "INSERT INTO [table] ([col],...) VALUES (?,...)" from the parameters that
 	''' CreateParameters appends, taking each column name as the parameter name without @. With the
 	''' six parameters, the fields become
 	''' "[Empresa_es],[Banco_es],[Conta_es],[Num_es],[EntSai_es],[Num_prpg]" and the values
 	''' "?,?,?,?,?,?".
 	''' </summary>
 	Protected Overrides Function GetInsertCommand() As Command
 		Dim parameter As Parameter
 		Dim cmd As Command
 		Dim strFields As Text.StringBuilder = New Text.StringBuilder
 		Dim strValues As Text.StringBuilder = New Text.StringBuilder

 		cmd = New Command
 		cmd.CommandType = CommandTypeEnum.adCmdText

 		Me.CreateParameters(cmd)

 		For Each parameter In cmd.Parameters
 			strFields.Append("[")
 			strFields.Append(parameter.Name.Replace("@", ""))
 			strFields.Append("],")
 			' Placeholders bind by position, so the nth ? takes the nth parameter. The column list
 			' and the placeholders are built in the same loop, which keeps them aligned.
 			strValues.Append("?,")
 		Next

 		' ToString(0, Length - 1) drops each builder's trailing comma. This relies on
 		' CreateParameters appending at least one parameter, since an empty builder would give a
 		' length of -1.
 		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1))
 		Return cmd
 	End Function

 	''' <summary>
 	''' The statement text comes from the base GetSQLUpdate, given the same six parameters that
 	''' insert uses.
 	''' </summary>
 	Protected Overrides Function GetUpdateCommand() As Command
 		Dim cmd As Command

 		cmd = New Command
 		cmd.CommandType = CommandTypeEnum.adCmdText

 		Me.CreateParameters(cmd)

 		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
 		Return cmd
 	End Function

 	''' <summary>
 	''' Unlike insert and update, the text starts with the declarations CriaDeclaracaoParametros
 	''' builds from cmd's parameters. The DELETE with the GetWherePrimaryKey predicate follows, the
 	''' same way LoadByPrimaryKey builds its SELECT.
 	''' </summary>
 	Protected Overrides Function GetDeleteCommand() As Command
 		
 		Dim strWhere As New Text.StringBuilder
 		' Create the Command Parameters based on the Where clause
 		Dim cmd As Command
 		cmd = New Command
 		cmd.CommandType = CommandTypeEnum.adCmdText
 		
 		' Uses the same six parameters in the same order as CreateParameters.
 		cmd.Parameters.Append(Parameters.Empresa_es)
 		cmd.Parameters.Append(Parameters.Banco_es)
 		cmd.Parameters.Append(Parameters.Conta_es)
 		cmd.Parameters.Append(Parameters.Num_es)
 		cmd.Parameters.Append(Parameters.EntSai_es)
 		cmd.Parameters.Append(Parameters.Num_prpg)

 		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


 		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
 		Return cmd
 	End Function

 	''' <summary>
 	''' Appends the six column parameters in column order; GetInsertCommand takes both its column
 	''' names and its placeholder positions from this order.
 	''' </summary>
 	Private Sub CreateParameters(ByVal cmd As Command)

 		cmd.Parameters.Append(Parameters.Empresa_es)
		cmd.Parameters.Append(Parameters.Banco_es)
		cmd.Parameters.Append(Parameters.Conta_es)
		cmd.Parameters.Append(Parameters.Num_es)
		cmd.Parameters.Append(Parameters.EntSai_es)
		cmd.Parameters.Append(Parameters.Num_prpg)
	End Sub
#End Region


	''' <summary>
	''' Moves the cursor to a zero-based row position by rewinding and then stepping forward with
	''' MoveNext.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past RowCount walks RowCount - 1 steps from the start, moving to the last
		' row.
		If Index >= MyBase.Rowcount Then
			MyBase.Rewind()

			' With RowCount 0 or 1 the range 0 To RowCount - 2 is empty, so only the Rewind takes
			' effect.
			For count As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both land on the first row.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		' For Index 3 the loop runs for count 0 to 2, making three MoveNext calls and leaving the
		' cursor on row index 3, the fourth row.
		MyBase.Rewind()
		For count As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub


	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created once, on the first access, and registered with the base query through SetJoins then.
	''' Later accesses return the same proxy, so joins added through it are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New
		End Sub

		''' <summary>
		''' Returns a new JoinClause wrapper on every lookup, or Nothing when no join has that
		''' alias, so callers must check for Nothing. Cached conditions in one wrapper are not
		''' shared with the next wrapper, though the TearOff lookups reuse existing conditions by
		''' key.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

#Region "ValidaDados"
	''' <summary>
	''' Runs the not-null check; any exception passes unchanged to AddNew, Insert or Alter.
	''' </summary>
	Private Sub ValidaDados(objEntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo)
		Try
			ValidaDadosNotNull(objEntSaiEmpAplicPropostaRecebePgtoInfo)

		Catch gex As Exception
			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Banco_es As Int16, ByVal Conta_es As String, ByVal Empresa_es As Int16, ByVal EntSai_es As Byte, ByVal Num_es As Int32, ByVal Num_prpg As Int64)

	End Sub

#End Region

#Region "ValidaDadosNotNull"
	''' <summary>
	''' Only Conta_es is checked for Nothing. When it is missing, the message becomes "Conta_es,"
	''' (with a trailing comma) and ExceptionValoresInvalidos is thrown. An empty string passes this
	''' check.
	''' </summary>
	Private Sub ValidaDadosNotNull(objEntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo)

		Dim ErrMessage As String = ""
		Try

			If objEntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es Is Nothing Then
				ErrMessage &= "Conta_es,"
			End If

			If ErrMessage <> "" Then
				Throw New ExceptionValoresInvalidos("", ErrMessage)
			End If

		Catch gex As Exception
			Throw
		Finally

		End Try

	End Sub
#End Region

#Region "AddNew EntSaiEmpAplicPropostaRecebePgtoInfo"
	''' <summary>
	''' Acts as an upsert on the loaded rows. When rows are loaded, it looks for the info's key and
	''' writes into a matching row rather than adding a duplicate. A new row is added only when
	''' there is no match (EOF) or no rows are loaded.
	''' </summary>
	Public Overloads Sub AddNew(objEntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo)
		Try
			ValidaDados(objEntSaiEmpAplicPropostaRecebePgtoInfo)

			' On an empty rowset FindByPrimaryKey is skipped and a row is added directly.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEntSaiEmpAplicPropostaRecebePgtoInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' These assignments go to whichever row is current: the found row or the one just
			' added.
			Me.Empresa_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es
			Me.Banco_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Banco_es
			Me.Conta_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es
			Me.Num_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Num_es
			Me.EntSai_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es
			Me.Num_prpg = objEntSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg

		Catch ex As Exception
			Throw
		Finally

		End Try

	End Sub
#End Region

#Region "Insert EntSaiEmpAplicPropostaRecebePgtoInfo"
	''' <summary>
	''' Validation runs before the base Insert, so nothing reaches the base class when Conta_es is
	''' Nothing.
	''' </summary>
	Public Sub Insert(objEntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo)
		Try
			ValidaDados(objEntSaiEmpAplicPropostaRecebePgtoInfo)

			MyBase.Insert(objEntSaiEmpAplicPropostaRecebePgtoInfo)
		Catch exp As Exception
			Throw

		Finally
		End Try

	End Sub
#End Region

#Region "Alter EntSaiEmpAplicPropostaRecebePgtoInfo"
	''' <summary>
	''' Applies the same validation as Insert before the base Alter.
	''' </summary>
	Public Sub Alter(objEntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo)
		Try
			ValidaDados(objEntSaiEmpAplicPropostaRecebePgtoInfo)

			MyBase.Alter(objEntSaiEmpAplicPropostaRecebePgtoInfo)
					
		Catch ex As Exception
			Throw

		Finally
		End Try

	End Sub
#End Region

#Region "Delete EntSaiEmpAplicPropostaRecebePgto"
	''' <summary>
	''' Builds an info from the separate key values and passes it to the info overload, so both
	''' paths share the same base delete and local-row removal.
	''' </summary>
	Public Sub Delete(Banco_es As Int16, Conta_es As String, Empresa_es As Int16, EntSai_es As Byte, Num_es As Int32, Num_prpg As Int64)
		Dim Base_EntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo

		Try
			ValidaDELETE(Banco_es, Conta_es, Empresa_es, EntSai_es, Num_es, Num_prpg)

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo = New EntSaiEmpAplicPropostaRecebePgtoInfo

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es = Empresa_es
			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Banco_es = Banco_es
			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es = Conta_es
			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Num_es = Num_es
			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es = EntSai_es
			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg = Num_prpg

			Delete(Base_EntSaiEmpAplicPropostaRecebePgtoInfo)

		Catch ex As Exception
			Throw
		Finally
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class and then, if rows are loaded, also removes the matching row
	''' from the local view so the rowset reflects the delete.
	''' </summary>
	Public Sub Delete(objEntSaiEmpAplicPropostaRecebePgtoInfo As EntSaiEmpAplicPropostaRecebePgtoInfo)
		Dim Base_EntSaiEmpAplicPropostaRecebePgto As New EntSaiEmpAplicPropostaRecebePgto
		Try
			ValidaDELETE(objEntSaiEmpAplicPropostaRecebePgtoInfo.Banco_es, objEntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es, objEntSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es, objEntSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es, objEntSaiEmpAplicPropostaRecebePgtoInfo.Num_es, objEntSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg)

			MyBase.Delete(objEntSaiEmpAplicPropostaRecebePgtoInfo)

			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so the position and filter are saved first
				' and restored after the local removal.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim Base_EntSaiEmpAplicPropostaRecebePgtoInfo As New EntSaiEmpAplicPropostaRecebePgtoInfo

				Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es
				Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Banco_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Banco_es
				Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es
				Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Num_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.Num_es
				Base_EntSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es = objEntSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es
				Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg = objEntSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg

				MyBase.FindByPrimaryKey(Base_EntSaiEmpAplicPropostaRecebePgtoInfo)

				If Not Me.DefaultView.EOF Then
					' Both the delete and AcceptChanges use adAffectCurrent, so only the found row
					' is touched and other rows' pending changes are left as they were.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		Finally
		End Try

	End Sub
#End Region
#Region "GetInfoData"
	''' <summary>
	''' Copies the current row's six columns into a new info object, which holds values only and has
	''' no tie to the rowset.
	''' </summary>
	Public Function GetInfoData() As EntSaiEmpAplicPropostaRecebePgtoInfo
		Dim Base_EntSaiEmpAplicPropostaRecebePgtoInfo As New EntSaiEmpAplicPropostaRecebePgtoInfo

		' When there is no current row (BOF or EOF, as with an empty rowset), nothing is copied,
		' and the info is returned as it was just created.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then


			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es = Me.Empresa_es

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Banco_es = Me.Banco_es

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Conta_es = Me.Conta_es

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Num_es = Me.Num_es

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es = Me.EntSai_es

			Base_EntSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg = Me.Num_prpg

		End If

		Return Base_EntSaiEmpAplicPropostaRecebePgtoInfo

	End Function
#End Region

	''' <summary>
	''' Holds one Field reference per column, handed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_es As Field
		Public Property Banco_es As Field
		Public Property Conta_es As Field
		Public Property Num_es As Field
		Public Property EntSai_es As Field
		Public Property Num_prpg As Field

	End Class

#Region "WhereClause"
    ''' <summary>
    ''' Gives typed access to per-column equality filters on the entity's query. Each column
    ''' property registers a WhereParameter only on its first access and then returns the cached
    ''' one, so setting a value twice adjusts a single filter. Going through TearOff instead adds a
    ''' new parameter on every access, which allows two filters on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property builds a fresh WhereParameter with the Equal operand and the column's
		''' Parameters definition, adds it to the entity's query under QuerySource, and returns it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

 			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_es, Parameters.Empresa_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_es, Parameters.Banco_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_es, Parameters.Conta_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_es, Parameters.Num_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_es, Parameters.EntSai_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_prpg, Parameters.Num_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_es() As WhereParameter 
			Get
				If _Empresa_es_W Is Nothing Then
					_Empresa_es_W = TearOff.Empresa_es
				End If
				Return _Empresa_es_W
			End Get
		End Property

		Public ReadOnly Property Banco_es() As WhereParameter 
			Get
				If _Banco_es_W Is Nothing Then
					_Banco_es_W = TearOff.Banco_es
				End If
				Return _Banco_es_W
			End Get
		End Property

		Public ReadOnly Property Conta_es() As WhereParameter 
			Get
				If _Conta_es_W Is Nothing Then
					_Conta_es_W = TearOff.Conta_es
				End If
				Return _Conta_es_W
			End Get
		End Property

		Public ReadOnly Property Num_es() As WhereParameter 
			Get
				If _Num_es_W Is Nothing Then
					_Num_es_W = TearOff.Num_es
				End If
				Return _Num_es_W
			End Get
		End Property

		Public ReadOnly Property EntSai_es() As WhereParameter 
			Get
				If _EntSai_es_W Is Nothing Then
					_EntSai_es_W = TearOff.EntSai_es
				End If
				Return _EntSai_es_W
			End Get
		End Property

		Public ReadOnly Property Num_prpg() As WhereParameter 
			Get
				If _Num_prpg_W Is Nothing Then
					_Num_prpg_W = TearOff.Num_prpg
				End If
				Return _Num_prpg_W
			End Get
		End Property

		Private _Empresa_es_W As WhereParameter = Nothing
		Private _Banco_es_W As WhereParameter = Nothing
		Private _Conta_es_W As WhereParameter = Nothing
		Private _Num_es_W As WhereParameter = Nothing
		Private _EntSai_es_W As WhereParameter = Nothing
		Private _Num_prpg_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together, so the next
		''' access to a column property registers a new parameter instead of returning one the query
		''' no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_es_W = Nothing
		_Banco_es_W = Nothing
		_Conta_es_W = Nothing
		_Num_es_W = Nothing
		_EntSai_es_W = Nothing
		_Num_prpg_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

#End Region	

#Region "Aggregate Clause"
		''' <summary>
		''' Mirrors WhereClause for aggregates: column properties cache the first
		''' AggregateParameter, while TearOff properties add a new one to the query on every access.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class AggregateClause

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
		''' <summary>
		''' Each property creates an AggregateParameter for its column and adds it to the query's
		''' aggregate list; unlike the where tear-off, no table name is passed.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_es, Parameters.Empresa_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_es, Parameters.Banco_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_es, Parameters.Conta_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_es, Parameters.Num_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_es, Parameters.EntSai_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_prpg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_prpg, Parameters.Num_prpg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_es() As AggregateParameter 
			Get
				If _Empresa_es_W Is Nothing Then
					_Empresa_es_W = TearOff.Empresa_es
				End If
				Return _Empresa_es_W
			End Get
		End Property

		Public ReadOnly Property Banco_es() As AggregateParameter 
			Get
				If _Banco_es_W Is Nothing Then
					_Banco_es_W = TearOff.Banco_es
				End If
				Return _Banco_es_W
			End Get
		End Property

		Public ReadOnly Property Conta_es() As AggregateParameter 
			Get
				If _Conta_es_W Is Nothing Then
					_Conta_es_W = TearOff.Conta_es
				End If
				Return _Conta_es_W
			End Get
		End Property

		Public ReadOnly Property Num_es() As AggregateParameter 
			Get
				If _Num_es_W Is Nothing Then
					_Num_es_W = TearOff.Num_es
				End If
				Return _Num_es_W
			End Get
		End Property

		Public ReadOnly Property EntSai_es() As AggregateParameter 
			Get
				If _EntSai_es_W Is Nothing Then
					_EntSai_es_W = TearOff.EntSai_es
				End If
				Return _EntSai_es_W
			End Get
		End Property

		Public ReadOnly Property Num_prpg() As AggregateParameter 
			Get
				If _Num_prpg_W Is Nothing Then
					_Num_prpg_W = TearOff.Num_prpg
				End If
				Return _Num_prpg_W
			End Get
		End Property

		Private _Empresa_es_W As AggregateParameter = Nothing
		Private _Banco_es_W As AggregateParameter = Nothing
		Private _Conta_es_W As AggregateParameter = Nothing
		Private _Num_es_W As AggregateParameter = Nothing
		Private _EntSai_es_W As AggregateParameter = Nothing
		Private _Num_prpg_W As AggregateParameter = Nothing

		''' <summary>
		''' Works like WhereClauseReset: clearing the caches and flushing the query's aggregate list
		''' together keeps the two in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_es_W = Nothing
		_Banco_es_W = Nothing
		_Conta_es_W = Nothing
		_Num_es_W = Nothing
		_EntSai_es_W = Nothing
		_Num_prpg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		End Class

#End Region	


#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter, that is one joined alias, and exposes its join conditions by
    ''' column. Conditions are looked up by key in JoinConditions, so asking again for a column
    ''' returns the condition already there.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
				
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

    Public Sub AddResultColumn(ByVal ColumnName As String)
        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub


	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub


	''' <summary>
	''' Empties the condition dictionary and also the cached per-column conditions, so the next
	''' property access creates and registers a fresh condition rather than returning one no longer
	''' in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_es_J = Nothing
		Me._Banco_es_J = Nothing
		Me._Conta_es_J = Nothing
		Me._Num_es_J = Nothing
		Me._EntSai_es_J = Nothing
		Me._Num_prpg_J = Nothing
	End Sub

	''' <summary>
	''' Builds the condition's key: with no FromJoinClause it is the bare column name, e.g.
	''' "Banco_es", the same key the tear-off properties use; with a clause whose alias is A it is
	''' "[A].[Banco_es]". An existing condition under that key is returned as is, so Operand only
	''' takes effect when the condition is first created.
	''' </summary>
	Public Function AddJoinCondition(FromJoinClause As _EntSaiEmpAplicPropostaRecebePgto.JoinClause,ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		Dim oJoin As JoinCondition
		Dim ColumnJoined As String
		
		If FromJoinClause Is Nothing Then
			ColumnJoined = ColumnParameter.Name.Replace("@", "")
		Else
			ColumnJoined = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		If (_joinparameter.JoinConditions.ContainsKey(ColumnJoined)) Then
			oJoin = _joinparameter.JoinConditions(ColumnJoined)
		Else
			' Unlike the tear-off conditions, this one passes Nothing as its last argument instead
			' of the table name.
			oJoin = new JoinCondition(ColumnJoined, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(oJoin)
		End If
			Return oJoin
	End Function


	Private _Empresa_es_J As JoinCondition = Nothing
	''' <summary>
	''' The column properties cache the tear-off's condition in this wrapper. Since JoinsProxy hands
	''' out a new JoinClause per lookup, the cache lasts only as long as the caller keeps the
	''' wrapper.
	''' </summary>
	Public ReadOnly Property Empresa_es() As JoinCondition
		Get
			If _Empresa_es_J Is Nothing Then
				_Empresa_es_J = TearOff.Empresa_es
			End If
			Return _Empresa_es_J
		End Get
	End Property

	Private _Banco_es_J As JoinCondition = Nothing
	Public ReadOnly Property Banco_es() As JoinCondition
		Get
			If _Banco_es_J Is Nothing Then
				_Banco_es_J = TearOff.Banco_es
			End If
			Return _Banco_es_J
		End Get
	End Property

	Private _Conta_es_J As JoinCondition = Nothing
	Public ReadOnly Property Conta_es() As JoinCondition
		Get
			If _Conta_es_J Is Nothing Then
				_Conta_es_J = TearOff.Conta_es
			End If
			Return _Conta_es_J
		End Get
	End Property

	Private _Num_es_J As JoinCondition = Nothing
	Public ReadOnly Property Num_es() As JoinCondition
		Get
			If _Num_es_J Is Nothing Then
				_Num_es_J = TearOff.Num_es
			End If
			Return _Num_es_J
		End Get
	End Property

	Private _EntSai_es_J As JoinCondition = Nothing
	Public ReadOnly Property EntSai_es() As JoinCondition
		Get
			If _EntSai_es_J Is Nothing Then
				_EntSai_es_J = TearOff.EntSai_es
			End If
			Return _EntSai_es_J
		End Get
	End Property

	Private _Num_prpg_J As JoinCondition = Nothing
	Public ReadOnly Property Num_prpg() As JoinCondition
		Get
			If _Num_prpg_J Is Nothing Then
				_Num_prpg_J = TearOff.Num_prpg
			End If
			Return _Num_prpg_J
		End Get
	End Property

	Private _joinparameter As JoinParameter = Nothing
	Private _tearOff As TearOffJoinParameter
		
		
		#Region "TearOff's"
		
		''' <summary>
		''' Each property returns the condition already stored under the column name, or creates one
		''' with the Equal operand and this table's name and adds it. A column therefore never gets
		''' two conditions through this path.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

		
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

				Public ReadOnly Property Empresa_es() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_es) Then
							where = Me._clause.JoinConditions(ColumnNames.Empresa_es)
						Else
							where = new JoinCondition(ColumnNames.Empresa_es, Parameters.Empresa_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicPropostaRecebePgto")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Banco_es() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_es) Then
							where = Me._clause.JoinConditions(ColumnNames.Banco_es)
						Else
							where = new JoinCondition(ColumnNames.Banco_es, Parameters.Banco_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicPropostaRecebePgto")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_es() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_es) Then
							where = Me._clause.JoinConditions(ColumnNames.Conta_es)
						Else
							where = new JoinCondition(ColumnNames.Conta_es, Parameters.Conta_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicPropostaRecebePgto")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_es() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_es) Then
							where = Me._clause.JoinConditions(ColumnNames.Num_es)
						Else
							where = new JoinCondition(ColumnNames.Num_es, Parameters.Num_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicPropostaRecebePgto")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property EntSai_es() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EntSai_es) Then
							where = Me._clause.JoinConditions(ColumnNames.EntSai_es)
						Else
							where = new JoinCondition(ColumnNames.EntSai_es, Parameters.EntSai_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicPropostaRecebePgto")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_prpg() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_prpg) Then
							where = Me._clause.JoinConditions(ColumnNames.Num_prpg)
						Else
							where = new JoinCondition(ColumnNames.Num_prpg, Parameters.Num_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicPropostaRecebePgto")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		
End Class
#End Region	

End Class
