' Maps rows of the FormTipoPesqReg table onto a recordset entity whose typed and string properties
' read and write the five columns of the current row. The load methods fill the set with SQL built
' from QuerySource, and the Get*Command overrides supply the insert, update and delete commands.
' The methods that take an info object (AddNew, Insert, Alter, Delete) first check the required
' fields, then hand the object to the base class; Delete also removes the matching row from the
' loaded set. The nested Where, Aggregate and Join classes add conditions to the entity's Query,
' caching one parameter per column until reset. Every command and condition takes its parameter
' names, types and sizes from the nested Parameters class.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Public MustInherit Class _FormTipoPesqReg
Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used by every SQL text built below and is the key under
		' which where parameters are registered, so it must be set before any load or query method
		' runs.
		Me.QuerySource = "FormTipoPesqReg"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Overloads Function LoadAll() As Boolean

		' No parameters are needed because the statement has no WHERE clause, so every row of the
		' table is loaded.
		Dim parms As ListDictionary = Nothing


		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key values must be given in the order CodFrm, Identificador, NumForm, which matches
	''' GetPrimaryKeyFields and the parameter order in GetDeleteCommand.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(CodFrm_ftpR As String, Identificador_ftpR As String, NumForm_ftpR As Int16) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim strSql As String = ""

		' The dictionary is keyed by Parameter objects. Each Parameters getter returns a new
		' instance, so these three keys never collide.
		parms.Add(_FormTipoPesqReg.Parameters.CodFrm_ftpR, CodFrm_ftpR)
		parms.Add(_FormTipoPesqReg.Parameters.Identificador_ftpR, Identificador_ftpR)
		parms.Add(_FormTipoPesqReg.Parameters.NumForm_ftpR, NumForm_ftpR)


		' The text built from the parameter dictionary goes ahead of the SELECT, so the statement
		' sent is that prefix followed by the query.
		strSql = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' The WHERE text comes from the base class, while the values come from the three entries
		' added above.
		strSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first call to ColumnNamesCOM and reused afterwards, so every caller gets the same
	''' instance.
	''' </summary>
	Private tm As FormTipoPesqRegColumnNames
	Public Function ColumnNamesCOM() As FormTipoPesqRegColumnNames
		If tm Is Nothing Then
			tm = New FormTipoPesqRegColumnNames()
		End If

		Return tm
	End Function

	''' <summary>
	''' Holds one Field slot per column, and each property passes its slot to GetField together with
	''' the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Overridable Property NumForm_ftpR As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumForm_ftpR, "NumForm_ftpR"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumForm_ftpR, "NumForm_ftpR"), Value)

		End Set
	End Property

	Public Overridable Property CodFrm_ftpR As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodFrm_ftpR, "CodFrm_ftpR"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodFrm_ftpR, "CodFrm_ftpR"), Value)

		End Set
	End Property

	Public Overridable Property Identificador_ftpR As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Identificador_ftpR, "Identificador_ftpR"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Identificador_ftpR, "Identificador_ftpR"), Value)

		End Set
	End Property

	Public Overridable Property UsrCad_ftpR As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ftpR, "UsrCad_ftpR"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_ftpR, "UsrCad_ftpR"), Value)

		End Set
	End Property

	Public Overridable Property DataCad_ftpR As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ftpR, "DataCad_ftpR"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ftpR, "DataCad_ftpR"), Value)

		End Set
	End Property

	''' <summary>
	''' The s_ properties give a string form of each column in which a null column and the empty
	''' string stand for each other. Reading a null NumForm_ftpR returns "", and writing "12" stores
	''' the short value produced by SetShortAsString("12").
	''' </summary>
	Public Overridable Property s_NumForm_ftpR As String
		Get
			If Me.IsColumnNull("NumForm_ftpR") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumForm_ftpR, "NumForm_ftpR"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB, String.Empty = Nothing is True, so assigning either "" or Nothing sets the
			' column to null instead of converting the value.
			If String.Empty = value Then
				Me.SetColumnNull("NumForm_ftpR")
			Else
				Me.NumForm_ftpR = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodFrm_ftpR As String
		Get
			If Me.IsColumnNull("CodFrm_ftpR") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFrm_ftpR, "CodFrm_ftpR"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same null rule as s_NumForm_ftpR: "" or Nothing nulls the column, and any other text
			' goes through SetStringAsString into CodFrm_ftpR.
			If String.Empty = value Then
				Me.SetColumnNull("CodFrm_ftpR")
			Else
				Me.CodFrm_ftpR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Identificador_ftpR As String
		Get
			If Me.IsColumnNull("Identificador_ftpR") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_ftpR, "Identificador_ftpR"))
			End If
		End Get
		Set(ByVal Value As String)
			' "" or Nothing nulls Identificador_ftpR; any other text is stored through the typed
			' property.
			If String.Empty = value Then
				Me.SetColumnNull("Identificador_ftpR")
			Else
				Me.Identificador_ftpR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ftpR As String
		Get
			If Me.IsColumnNull("UsrCad_ftpR") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ftpR, "UsrCad_ftpR"))
			End If
		End Get
		Set(ByVal Value As String)
			' "" or Nothing nulls UsrCad_ftpR; any other text is stored through the typed
			' property.
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_ftpR")
			Else
				Me.UsrCad_ftpR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ftpR As String
		Get
			If Me.IsColumnNull("DataCad_ftpR") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ftpR, "DataCad_ftpR"))
			End If
		End Get
		Set(ByVal Value As String)
			' "" or Nothing nulls DataCad_ftpR; any other text is converted by SetDateTimeAsString
			' before it reaches the typed DateTime property.
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_ftpR")
			Else
				Me.DataCad_ftpR = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' One WhereClause per entity, created on first access, so every access to Where adds
	''' conditions to the same clause and shares its per-column cache.
	''' </summary>
	Private m_whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If m_whereClause Is Nothing Then
				m_whereClause = New WhereClause(Me)
			End If
			Return m_whereClause
		End Get
	End Property

	''' <summary>
	''' One AggregateClause per entity, created on first access, so its per-column cache persists
	''' until AggregateClauseReset.
	''' </summary>
	Private m_aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If m_aggregateClause Is Nothing Then
				m_aggregateClause = New AggregateClause(Me)
			End If

			Return m_aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim strCamposSql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim strValoresSql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim p As Parameter

		cmd.CommandType = CommandTypeEnum.adCmdText
		' All five columns are appended in a fixed order. The column list and the positional ?
		' placeholders are built from this same collection, so they always stay aligned.
		Me.CreateParameters(cmd)

		' Each parameter name without its "@" becomes the column name, so the names in Parameters
		' must match the table's column names exactly.
		For Each p In cmd.Parameters
			strCamposSql.Append("[")
			strCamposSql.Append(p.Name.Replace("@", ""))
			strCamposSql.Append("],")
			strValoresSql.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each builder. With the five
		' parameters the result is INSERT INTO [FormTipoPesqReg]
		' ([NumForm_ftpR],[CodFrm_ftpR],[Identificador_ftpR],[UsrCad_ftpR],[DataCad_ftpR]) VALUES
		' (?,?,?,?,?). CreateParameters always appends five, so the builders are never empty when
		' trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCamposSql.ToString(0, strCamposSql.Length - 1), strValoresSql.ToString(0, strValoresSql.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Uses the same five parameters as the insert, and the base class turns that collection
		' into the UPDATE text.
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields,
		' and no other column takes part in the delete.
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.CodFrm_ftpR)
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.Identificador_ftpR)
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.NumForm_ftpR)

		' The delete statement starts with the text built from the parameter collection, followed
		' by the DELETE and its primary-key WHERE from the base class.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The order here sets the order of the ? placeholders in the insert and of the parameters
	''' passed to GetSQLUpdate, so reordering these lines changes both statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.NumForm_ftpR)
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.CodFrm_ftpR)
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.Identificador_ftpR)
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.UsrCad_ftpR)
		cmd.Parameters.Append(_FormTipoPesqReg.Parameters.DataCad_ftpR)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' The composite key has three columns. Its order matches the parameter order in
		' LoadByPrimaryKey and GetDeleteCommand.
		Return New String() {"CodFrm_ftpR", "Identificador_ftpR", "NumForm_ftpR"}

	End Function


	''' <summary>
	''' Moves to row Index counting from zero by rewinding and stepping forward, so each call
	''' costs Index moves. Index 2 gives two MoveNext calls and lands on the third row. Zero or
	''' negative stays on the first row. Any Index at or above RowCount steps RowCount - 1
	''' times, which reaches the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With an empty set, RowCount is 0, so any Index of zero or more lands here; the loop runs
		' 0 To -2, which makes no iterations, so only Rewind happens.
		If Index >= MyBase.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				Me.MoveNext()
			Next i
			Return
		ElseIf Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next i

	End Sub

	''' <summary>
	''' Created and registered with the Query once, on first access to Joins; later accesses return
	''' the same proxy without registering it again.
	''' </summary>
	Private m_Joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If m_Joins Is Nothing
				m_Joins = new JoinsProxy()
				' Registering the proxy with the Query links joins added through it to this
				' entity's query.
				Me.Query.SetJoins(m_Joins)
			End If
			Return m_Joins
		End Get
	End Property


	Private Sub ValidaDados(ByVal objFormTipoPesqRegInfo As FormTipoPesqRegInfo)
		Try
			' Validation currently consists only of the not-null check, and any exception it
			' raises reaches the caller unchanged.
			ValidaDadosNotNull(objFormTipoPesqRegInfo)
		Catch
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodFrm_ftpR As String, ByVal Identificador_ftpR As String, ByVal NumForm_ftpR As Int16)

	End Sub


	Private Sub ValidaDadosNotNull(ByVal objFormTipoPesqRegInfo As FormTipoPesqRegInfo)
		' Collects the name of every missing field, each followed by a comma. If CodFrm_ftpR and
		' UsrCad_ftpR are both Nothing, the message is "CodFrm_ftpR,UsrCad_ftpR,".
		Dim stringErros As String = ""
		Try
			' NumForm_ftpR is an Int16 value type and cannot be Nothing, so it is not checked
			' here.
			If objFormTipoPesqRegInfo.CodFrm_ftpR Is Nothing Then
				stringErros += "CodFrm_ftpR,"
			End If
			If objFormTipoPesqRegInfo.Identificador_ftpR Is Nothing Then
				stringErros += "Identificador_ftpR,"
			End If
			If objFormTipoPesqRegInfo.UsrCad_ftpR Is Nothing Then
				stringErros += "UsrCad_ftpR,"
			End If
			' A date equal to the one converted from this literal is treated as missing.
			If objFormTipoPesqRegInfo.DataCad_ftpR = CType("#12:00:00 AM#", Date) Then
				stringErros += "DataCad_ftpR,"
			End If
			' Only one exception is thrown, and it lists every missing field at once rather than
			' stopping at the first.
			If stringErros <> "" Then
				Throw New ExceptionValoresInvalidos("", stringErros)
			End If
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as add-or-update on the loaded set: if a row with the same key is already loaded it is
	''' overwritten, otherwise a new row is added. The five columns are then copied into whichever
	''' row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objFormTipoPesqRegInfo As FormTipoPesqRegInfo)
		Try
			Me.ValidaDados(objFormTipoPesqRegInfo)
			' FindByPrimaryKey runs only when rows exist. When it finds no match the view is at
			' EOF, which triggers a new row; a match leaves the cursor on the existing row.
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objFormTipoPesqRegInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' These assignments must follow the positioning above, because they write into the
			' current row.
			Me.NumForm_ftpR = objFormTipoPesqRegInfo.NumForm_ftpR
			Me.CodFrm_ftpR = objFormTipoPesqRegInfo.CodFrm_ftpR
			Me.Identificador_ftpR = objFormTipoPesqRegInfo.Identificador_ftpR
			Me.UsrCad_ftpR = objFormTipoPesqRegInfo.UsrCad_ftpR
			Me.DataCad_ftpR = objFormTipoPesqRegInfo.DataCad_ftpR

		Catch
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objFormTipoPesqRegInfo As FormTipoPesqRegInfo)
		Try
			Me.ValidaDados(objFormTipoPesqRegInfo)
			' Validation runs first, so an object with missing required fields never reaches the
			' base Insert.
			MyBase.Insert(objFormTipoPesqRegInfo)
		Catch
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objFormTipoPesqRegInfo As FormTipoPesqRegInfo)
		Try
			Me.ValidaDados(objFormTipoPesqRegInfo)
			' Same check as Insert before the base class applies the change.
			MyBase.Alter(objFormTipoPesqRegInfo)
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the three key fields and delegates to the overload that
	''' takes an info object, so both overloads follow one path.
	''' </summary>
	Public Sub Delete(ByVal CodFrm_ftpR As String, ByVal Identificador_ftpR As String, ByVal NumForm_ftpR As Int16)
		Try
			Me.ValidaDELETE(CodFrm_ftpR, Identificador_ftpR, NumForm_ftpR)

			Dim objFormTipoPesqRegInfo As FormTipoPesqRegInfo = New FormTipoPesqRegInfo()
			objFormTipoPesqRegInfo.CodFrm_ftpR = CodFrm_ftpR
			objFormTipoPesqRegInfo.Identificador_ftpR = Identificador_ftpR
			objFormTipoPesqRegInfo.NumForm_ftpR = NumForm_ftpR

			Me.Delete(objFormTipoPesqRegInfo)
			
		Catch
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal objFormTipoPesqRegInfo As FormTipoPesqRegInfo)
		Dim objFormTipoPesqReg As FormTipoPesqReg = New FormTipoPesqReg()
		Try
			Me.ValidaDELETE(objFormTipoPesqRegInfo.CodFrm_ftpR, objFormTipoPesqRegInfo.Identificador_ftpR, objFormTipoPesqRegInfo.NumForm_ftpR)
			' The base Delete works from the info object. The steps below then remove the same row
			' from the recordset already loaded in this entity.
			MyBase.Delete(objFormTipoPesqRegInfo)
			' An empty loaded set has nothing to remove locally, so position saving and searching
			' are skipped.
			If Not MyBase.RowCount = 0 Then
				' Saves the cursor position and filter before FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objFormTipoPesqRegDelete As FormTipoPesqRegInfo = New FormTipoPesqRegInfo()
				objFormTipoPesqRegDelete.CodFrm_ftpR = objFormTipoPesqRegInfo.CodFrm_ftpR
				objFormTipoPesqRegDelete.Identificador_ftpR = objFormTipoPesqRegInfo.Identificador_ftpR
				objFormTipoPesqRegDelete.NumForm_ftpR = objFormTipoPesqRegInfo.NumForm_ftpR
				MyBase.FindByPrimaryKey(objFormTipoPesqRegDelete)
				' EOF after the search means the row is not in the loaded set, so nothing is
				' removed locally.
				If  Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting the change on the current row drops it from the local set, so it
					' is not sent again as a pending delete.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As FormTipoPesqRegInfo
		' A new info object is returned on each call, so changing it does not touch the recordset.
		Dim objFormTipoPesqRegInfo As FormTipoPesqRegInfo = New FormTipoPesqRegInfo()


		' EOF or BOF is true when there is no current row. In that case the returned
		' object keeps its default values instead of reading the current row.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			objFormTipoPesqRegInfo.NumForm_ftpR = Me.NumForm_ftpR
			objFormTipoPesqRegInfo.CodFrm_ftpR = Me.CodFrm_ftpR
			objFormTipoPesqRegInfo.Identificador_ftpR = Me.Identificador_ftpR
			objFormTipoPesqRegInfo.UsrCad_ftpR = Me.UsrCad_ftpR
			objFormTipoPesqRegInfo.DataCad_ftpR = Me.DataCad_ftpR

		End If

		Return objFormTipoPesqRegInfo

	End Function

	''' <summary>
	''' Each property builds a new Parameter on every access, with the column name prefixed by "@",
	''' its SQL type and its size. Commands, conditions and key lookups all take their definitions
	''' from here.
	''' </summary>
	<ComVisible(False)> Public Class Parameters


		Public Shared ReadOnly Property NumForm_ftpR As Parameter
			Get
				' A size of 0 is passed for the fixed-width types SmallInt and DateTime; only the
				' VarChar columns carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumForm_ftpR", Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodFrm_ftpR As Parameter
			Get
				' The VarChar length for CodFrm_ftpR is 150 here.
				Return UAUADODBUtil.CriaADODBAParameter("@CodFrm_ftpR", Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Identificador_ftpR As Parameter
			Get
				' The VarChar length for Identificador_ftpR is 100 here.
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_ftpR", Data.SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ftpR As Parameter
			Get
				' The VarChar length for UsrCad_ftpR is 8 here.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ftpR", Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ftpR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ftpR", Data.SqlDbType.DateTime, 0)
			End Get
		End Property


	End Class

	''' <summary>
	''' Exposes the ColumnNames constants as instance properties so that COM clients, which cannot
	''' see the constants class, can read the column names.
	''' </summary>
	<ComClass()> _
	Public Class FormTipoPesqRegColumnNames

           Public ReadOnly Property NumForm_ftpR As String
			Get
                   Return ColumnNames.NumForm_ftpR
			End Get
		End Property

           Public ReadOnly Property CodFrm_ftpR As String
			Get
                   Return ColumnNames.CodFrm_ftpR
			End Get
		End Property

           Public ReadOnly Property Identificador_ftpR As String
			Get
                   Return ColumnNames.Identificador_ftpR
			End Get
		End Property

           Public ReadOnly Property UsrCad_ftpR As String
			Get
                   Return ColumnNames.UsrCad_ftpR
			End Get
		End Property

           Public ReadOnly Property DataCad_ftpR As String
			Get
                   Return ColumnNames.DataCad_ftpR
			End Get
		End Property

	End Class


	''' <summary>
	''' Column names as compile-time constants. The where, aggregate and join parameters below use
	''' them, and they must match the names in Parameters without the "@".
	''' </summary>
	<ComVisibleAttribute(False)> Public Class ColumnNames 
		Public Const NumForm_ftpR As String = "NumForm_ftpR"
		Public Const CodFrm_ftpR As String = "CodFrm_ftpR"
		Public Const Identificador_ftpR As String = "Identificador_ftpR"
		Public Const UsrCad_ftpR As String = "UsrCad_ftpR"
		Public Const DataCad_ftpR As String = "DataCad_ftpR"
	End Class 


	''' <summary>
	''' A plain holder for one Field per column. Every slot starts as Nothing and is handed to
	''' GetField by the property of the same name.
	''' </summary>
	Private class MyFields

		Public Property NumForm_ftpR As Field

		Public Property CodFrm_ftpR As Field

		Public Property Identificador_ftpR As Field

		Public Property UsrCad_ftpR As Field

		Public Property DataCad_ftpR As Field

	End Class


	''' <summary>
	''' Two levels of access: the column properties of this class cache the first WhereParameter per
	''' column, while TearOff registers a fresh one on every call, for example to put two conditions
	''' on the same column.
	''' </summary>
	<ComVisibleAttribute(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off keeps a back-reference to this clause so that it can reach the
				' entity's Query and QuerySource.
				If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumForm_ftpR() As WhereParameter
				Get
					' Each read of a tear-off property creates and registers a new EQUAL condition
					' under QuerySource. Reading TearOff.NumForm_ftpR twice adds two conditions on
					' that column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumForm_ftpR, Parameters.NumForm_ftpR, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFrm_ftpR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFrm_ftpR, Parameters.CodFrm_ftpR, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_ftpR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_ftpR, Parameters.Identificador_ftpR, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ftpR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ftpR, Parameters.UsrCad_ftpR, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ftpR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ftpR, Parameters.DataCad_ftpR, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Only the first read goes through TearOff and registers a condition; later reads return
		''' the cached parameter, so Where.NumForm_ftpR can be used repeatedly without adding
		''' duplicates.
		''' </summary>
		Public ReadOnly Property NumForm_ftpR() As WhereParameter 
			Get
				If _NumForm_ftpR_W Is Nothing Then
					_NumForm_ftpR_W = TearOff.NumForm_ftpR
				End If
				Return _NumForm_ftpR_W
			End Get
		End Property

		Public ReadOnly Property CodFrm_ftpR() As WhereParameter 
			Get
				If _CodFrm_ftpR_W Is Nothing Then
					_CodFrm_ftpR_W = TearOff.CodFrm_ftpR
				End If
				Return _CodFrm_ftpR_W
			End Get
		End Property

		Public ReadOnly Property Identificador_ftpR() As WhereParameter 
			Get
				If _Identificador_ftpR_W Is Nothing Then
					_Identificador_ftpR_W = TearOff.Identificador_ftpR
				End If
				Return _Identificador_ftpR_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ftpR() As WhereParameter 
			Get
				If _UsrCad_ftpR_W Is Nothing Then
					_UsrCad_ftpR_W = TearOff.UsrCad_ftpR
				End If
				Return _UsrCad_ftpR_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ftpR() As WhereParameter 
			Get
				If _DataCad_ftpR_W Is Nothing Then
					_DataCad_ftpR_W = TearOff.DataCad_ftpR
				End If
				Return _DataCad_ftpR_W
			End Get
		End Property

		Private _NumForm_ftpR_W As WhereParameter = Nothing
		Private _CodFrm_ftpR_W As WhereParameter = Nothing
		Private _Identificador_ftpR_W As WhereParameter = Nothing
		Private _UsrCad_ftpR_W As WhereParameter = Nothing
		Private _DataCad_ftpR_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave the old conditions
		''' registered in the Query, and flushing only the Query would leave cached parameters that
		''' are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumForm_ftpR_W = Nothing
		_CodFrm_ftpR_W = Nothing
		_Identificador_ftpR_W = Nothing
		_UsrCad_ftpR_W = Nothing
		_DataCad_ftpR_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates: TearOff registers a new AggregateParameter on every
	''' read, while the column properties cache one per column until AggregateClauseReset.
	''' </summary>
	<ComVisibleAttribute(False)> Public Class AggregateClause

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

		<ComVisible(False)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumForm_ftpR() As AggregateParameter
				Get
					' Aggregate parameters are added to the Query without the QuerySource key that
					' where parameters use.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_ftpR, Parameters.NumForm_ftpR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFrm_ftpR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFrm_ftpR, Parameters.CodFrm_ftpR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_ftpR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_ftpR, Parameters.Identificador_ftpR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ftpR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ftpR, Parameters.UsrCad_ftpR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ftpR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ftpR, Parameters.DataCad_ftpR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' The first read registers an aggregate on NumForm_ftpR through TearOff; later reads reuse
		''' it.
		''' </summary>
		Public ReadOnly Property NumForm_ftpR() As AggregateParameter 
			Get
				If _NumForm_ftpR_W Is Nothing Then
					_NumForm_ftpR_W = TearOff.NumForm_ftpR
				End If
				Return _NumForm_ftpR_W
			End Get
		End Property

		Public ReadOnly Property CodFrm_ftpR() As AggregateParameter 
			Get
				If _CodFrm_ftpR_W Is Nothing Then
					_CodFrm_ftpR_W = TearOff.CodFrm_ftpR
				End If
				Return _CodFrm_ftpR_W
			End Get
		End Property

		Public ReadOnly Property Identificador_ftpR() As AggregateParameter 
			Get
				If _Identificador_ftpR_W Is Nothing Then
					_Identificador_ftpR_W = TearOff.Identificador_ftpR
				End If
				Return _Identificador_ftpR_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ftpR() As AggregateParameter 
			Get
				If _UsrCad_ftpR_W Is Nothing Then
					_UsrCad_ftpR_W = TearOff.UsrCad_ftpR
				End If
				Return _UsrCad_ftpR_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ftpR() As AggregateParameter 
			Get
				If _DataCad_ftpR_W Is Nothing Then
					_DataCad_ftpR_W = TearOff.DataCad_ftpR
				End If
				Return _DataCad_ftpR_W
			End Get
		End Property

		Private _NumForm_ftpR_W As AggregateParameter = Nothing
		Private _CodFrm_ftpR_W As AggregateParameter = Nothing
		Private _Identificador_ftpR_W As AggregateParameter = Nothing
		Private _UsrCad_ftpR_W As AggregateParameter = Nothing
		Private _DataCad_ftpR_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query together, keeping
		''' both in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumForm_ftpR_W = Nothing
		_CodFrm_ftpR_W = Nothing
		_Identificador_ftpR_W = Nothing
		_UsrCad_ftpR_W = Nothing
		_DataCad_ftpR_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Join conditions live in that parameter's
	''' JoinConditions dictionary, keyed by column name or by [alias].[column].
	''' </summary>
	<ComVisibleAttribute(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
						' The tear-off is bound to the JoinParameter rather than to this wrapper,
						' so it works with the shared dictionary directly.
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>Public Class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumForm_ftpR() As JoinCondition
				Get
					Dim where As JoinCondition
					' Unlike the where tear-off, a condition that already exists under the column
					' name is reused, so repeated reads never add a duplicate join condition.
					If Me._clause.JoinConditions.ContainsKey("NumForm_ftpR") Then
						where = Me._clause.JoinConditions("NumForm_ftpR")
					Else
						' A new condition is EQUAL, tied to the FormTipoPesqReg table, and stored
						' under the bare column name.
						where = new JoinCondition("NumForm_ftpR", Parameters.NumForm_ftpR, "", WhereParameter.Operand.EQUAL, False, Nothing, "FormTipoPesqReg")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFrm_ftpR() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodFrm_ftpR") Then
						where = Me._clause.JoinConditions("CodFrm_ftpR")
					Else
						where = new JoinCondition("CodFrm_ftpR", Parameters.CodFrm_ftpR, "", WhereParameter.Operand.EQUAL, False, Nothing, "FormTipoPesqReg")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_ftpR() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Identificador_ftpR") Then
						where = Me._clause.JoinConditions("Identificador_ftpR")
					Else
						where = new JoinCondition("Identificador_ftpR", Parameters.Identificador_ftpR, "", WhereParameter.Operand.EQUAL, False, Nothing, "FormTipoPesqReg")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ftpR() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_ftpR") Then
						where = Me._clause.JoinConditions("UsrCad_ftpR")
					Else
						where = new JoinCondition("UsrCad_ftpR", Parameters.UsrCad_ftpR, "", WhereParameter.Operand.EQUAL, False, Nothing, "FormTipoPesqReg")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ftpR() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_ftpR") Then
						where = Me._clause.JoinConditions("DataCad_ftpR")
					Else
						where = new JoinCondition("DataCad_ftpR", Parameters.DataCad_ftpR, "", WhereParameter.Operand.EQUAL, False, Nothing, "FormTipoPesqReg")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter

		End Class

		''' <summary>
		''' Adds a column of the joined table to the result set of the query.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

	    ''' <summary>
	    ''' Clears the shared dictionary and this wrapper's cached conditions together, so no cached
	    ''' condition outlives its entry in the dictionary.
	    ''' </summary>
	    Protected Sub ClearJoinConditions()
		    Me._joinparameter.JoinConditions.Clear()
		    Me._NumForm_ftpR_J = Nothing
		    Me._CodFrm_ftpR_J = Nothing
		    Me._Identificador_ftpR_J = Nothing
		    Me._UsrCad_ftpR_J = Nothing
		    Me._DataCad_ftpR_J = Nothing
	    End Sub

		''' <summary>
		''' Finds or creates a join condition for ColumnParameter. If a condition with the computed
		''' key exists, it is returned and Operand is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition

			Dim Key As String
			' Without a source clause the key is the bare column name, the same key the tear-off
			' properties use. AddJoinCondition(Nothing, Parameters.CodFrm_ftpR) therefore returns
			' the same condition as TearOff.CodFrm_ftpR.
			If  FromJoinClause Is Nothing
				Key = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause whose alias is F and the parameter @CodFrm_ftpR, the key is
				' [F].[CodFrm_ftpR].
				Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			Dim where As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
				where = Me._joinparameter.JoinConditions(Key)
			Else
				where = new JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If
			Return where

		End Function


	''' <summary>
	''' Caches the condition only in this wrapper. Joins(alias) returns a new JoinClause on each
	''' read, so across reads reuse comes from the dictionary lookup in the tear-off.
	''' </summary>
	Public ReadOnly Property NumForm_ftpR() As JoinCondition
		Get
			If _NumForm_ftpR_J Is Nothing Then
				_NumForm_ftpR_J = TearOff.NumForm_ftpR
			End If
			Return _NumForm_ftpR_J
		End Get
	End Property

	Public ReadOnly Property CodFrm_ftpR() As JoinCondition
		Get
			If _CodFrm_ftpR_J Is Nothing Then
				_CodFrm_ftpR_J = TearOff.CodFrm_ftpR
			End If
			Return _CodFrm_ftpR_J
		End Get
	End Property

	Public ReadOnly Property Identificador_ftpR() As JoinCondition
		Get
			If _Identificador_ftpR_J Is Nothing Then
				_Identificador_ftpR_J = TearOff.Identificador_ftpR
			End If
			Return _Identificador_ftpR_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_ftpR() As JoinCondition
		Get
			If _UsrCad_ftpR_J Is Nothing Then
				_UsrCad_ftpR_J = TearOff.UsrCad_ftpR
			End If
			Return _UsrCad_ftpR_J
		End Get
	End Property

	Public ReadOnly Property DataCad_ftpR() As JoinCondition
		Get
			If _DataCad_ftpR_J Is Nothing Then
				_DataCad_ftpR_J = TearOff.DataCad_ftpR
			End If
			Return _DataCad_ftpR_J
		End Get
	End Property

		
		Private _NumForm_ftpR_J As JoinCondition = Nothing
		Private _CodFrm_ftpR_J As JoinCondition = Nothing
		Private _Identificador_ftpR_J As JoinCondition = Nothing
		Private _UsrCad_ftpR_J As JoinCondition = Nothing
		Private _DataCad_ftpR_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisibleAttribute(False)> Public Class JoinsProxy
		Inherits	ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before using
		''' the result. Otherwise each read wraps the stored JoinParameter in a new JoinClause.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
			If MyBase.Contains(JoinedAlias)
				   Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				   Return Nothing
			End If
			End Get
		End Property

	End Class

End Class
