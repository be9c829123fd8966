' Maps one row of the LocalInsEstoque table onto an ADO recordset-backed entity, exposing each of
' its nine columns both as a typed property and as a string property that treats empty text as
' NULL. Loads go through LoadFromSql with either a plain SELECT or a parameterised primary-key
' SELECT, while the insert, update and delete commands are assembled here from the Parameters
' factories and handed back to the SqlClientEntity base class. The Info-based methods validate a
' LocalInsEstoqueInfo, then either pass it to the base class or copy it into the current recordset
' row, and GetInfoData copies the current row back out. Nested WhereClause, AggregateClause and
' JoinClause types register per-column parameters with the entity's Query object and cache each
' one until their reset or clear method runs. ColumnNames and Parameters are the common source of
' column names and parameter definitions, so every query path depends on them matching the table.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Public MustInherit Class _LocalInsEstoque
		Inherits SqlClientEntity

		''' <summary>
		''' One UAUADODB.Field slot per column; every typed accessor passes its slot to GetField
		''' together with the column name, so this instance is shared by all property getters and
		''' setters.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Public Sub New() 
			' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and
			' delete command text and the Where registration. It must be set before any of those
			' run, which is why the constructor sets it.
			Me.QuerySource = "LocalInsEstoque"
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean
			' Loads every row of the table into the recordset and returns whatever Boolean
			' LoadFromSql reports.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)		
		End Function

		''' <summary>
		''' The six key arguments are in alphabetical order, matching GetPrimaryKeyFields, not the
		''' order in which they are added to the dictionary below. Callers must pass them by this
		''' signature order; for example, Empresa_LocEst is the fourth argument.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(CodIns_LocEst As String, CodLocArm_LocEst As String, CodUn_LocEst As String, Empresa_LocEst As Int16, NumEst_LocEst As Int32, Obra_LocEst As String) As Boolean

			Dim paramDictionary As ListDictionary = New ListDictionary()
			Dim sqlWhere As String = "" 

			' Each entry maps a Parameter definition to its value. The same dictionary is used
			' twice: once to build the declaration text and once to supply the values to
			' LoadFromSql.
			paramDictionary.Add(_LocalInsEstoque.Parameters.Empresa_LocEst, Empresa_LocEst)
			paramDictionary.Add(_LocalInsEstoque.Parameters.Obra_LocEst, Obra_LocEst)
			paramDictionary.Add(_LocalInsEstoque.Parameters.CodIns_LocEst, CodIns_LocEst)
			paramDictionary.Add(_LocalInsEstoque.Parameters.CodLocArm_LocEst, CodLocArm_LocEst)
			paramDictionary.Add(_LocalInsEstoque.Parameters.NumEst_LocEst, NumEst_LocEst)
			paramDictionary.Add(_LocalInsEstoque.Parameters.CodUn_LocEst, CodUn_LocEst)

			' The text produced from the dictionary becomes the start of the command, and the
			' SELECT is appended after it.
			Dim _cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(paramDictionary)

			' At this point sqlWhere is still empty, so the string ends in "WHERE "; the key
			' condition from GetWherePrimaryKey is appended in the LoadFromSql call that follows.
			_cmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
			sqlWhere = Me.GetWherePrimaryKey()

			' The final text is the declaration followed by "SELECT * FROM [LocalInsEstoque] WHERE
			' " and the primary-key condition. The dictionary supplies the six values.
			Return MyBase.LoadFromSql(_cmd & sqlWhere, paramDictionary)
		End Function

		Private _columnNames As LocalInsEstoqueColumnNames
		''' <summary>
		''' Lazily creates the COM-visible wrapper on first call and returns that same instance
		''' afterwards. ColumnNames itself is marked ComVisible(False), so COM clients read the
		''' column names through this wrapper.
		''' </summary>
		Public Function ColumnNamesCOM() As LocalInsEstoqueColumnNames
			If Not (_columnNames IsNot Nothing) Then	
				_columnNames = New LocalInsEstoqueColumnNames()
			End If
			Return _columnNames
		End Function

		''' <summary>
		''' Each typed property reads or writes the current recordset row through GetField, using
		''' the matching MyFields slot and the ColumnNames constant. A renamed column must therefore
		''' be changed in ColumnNames, Parameters and MyFields together.
		''' </summary>
		Public Overridable Property Empresa_LocEst As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_LocEst, ColumnNames.Empresa_LocEst))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.Empresa_LocEst, ColumnNames.Empresa_LocEst), value)
			End Set
		End Property

		Public Overridable Property Obra_LocEst As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_LocEst, ColumnNames.Obra_LocEst))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Obra_LocEst, ColumnNames.Obra_LocEst), value)
			End Set
		End Property

		Public Overridable Property CodIns_LocEst As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodIns_LocEst, ColumnNames.CodIns_LocEst))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CodIns_LocEst, ColumnNames.CodIns_LocEst), value)
			End Set
		End Property

		Public Overridable Property CodLocArm_LocEst As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodLocArm_LocEst, ColumnNames.CodLocArm_LocEst))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CodLocArm_LocEst, ColumnNames.CodLocArm_LocEst), value)
			End Set
		End Property

		Public Overridable Property NumEst_LocEst As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumEst_LocEst, ColumnNames.NumEst_LocEst))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumEst_LocEst, ColumnNames.NumEst_LocEst), value)
			End Set
		End Property

		Public Overridable Property CodUn_LocEst As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodUn_LocEst, ColumnNames.CodUn_LocEst))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CodUn_LocEst, ColumnNames.CodUn_LocEst), value)
			End Set
		End Property

		''' <summary>
		''' The value is written through SetDouble. The matching parameter is declared with the ADO
		''' adDouble type instead of a SqlDbType, unlike the other columns.
		''' </summary>
		Public Overridable Property QtdeEst_LocEst As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.QtdeEst_LocEst, ColumnNames.QtdeEst_LocEst))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(fields.QtdeEst_LocEst, ColumnNames.QtdeEst_LocEst), value)
			End Set
		End Property

		Public Overridable Property UsrAlt_LocEst As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_LocEst, ColumnNames.UsrAlt_LocEst))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.UsrAlt_LocEst, ColumnNames.UsrAlt_LocEst), value)
			End Set
		End Property

		Public Overridable Property DataAlt_LocEst As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_LocEst, ColumnNames.DataAlt_LocEst))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_LocEst, ColumnNames.DataAlt_LocEst), value)
			End Set
		End Property


		''' <summary>
		''' The s_ properties give a string view of each column. A NULL column reads back as
		''' String.Empty, and assigning String.Empty stores NULL. For example, setting
		''' s_Empresa_LocEst to "" followed by reading it returns "", not "0".
		''' </summary>
		Public Overridable Property s_Empresa_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_LocEst, ColumnNames.Empresa_LocEst))
			End Get
			Set
				' In Visual Basic, a string compared with = treats Nothing as equal to
				' String.Empty, so assigning Nothing also sets the column to NULL rather than
				' raising an error.
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.Empresa_LocEst)
				Else
					' The text is converted by SetShortAsString and then assigned through the
					' typed property, so it takes the same write path as a direct Int16
					' assignment.
					Me.Empresa_LocEst = MyBase.SetShortAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_Obra_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_LocEst, ColumnNames.Obra_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					' For string columns this means an empty string can never be stored; ""
					' becomes NULL and reads back as "".
					Me.SetColumnNull(ColumnNames.Obra_LocEst)
				Else
					Me.Obra_LocEst = MyBase.SetStringAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_CodIns_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.CodIns_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_LocEst, ColumnNames.CodIns_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.CodIns_LocEst)
				Else
					Me.CodIns_LocEst = MyBase.SetStringAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_CodLocArm_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.CodLocArm_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodLocArm_LocEst, ColumnNames.CodLocArm_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.CodLocArm_LocEst)
				Else
					Me.CodLocArm_LocEst = MyBase.SetStringAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_NumEst_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.NumEst_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEst_LocEst, ColumnNames.NumEst_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.NumEst_LocEst)
				Else
					' Non-empty text is converted by SetIntegerAsString before the typed setter
					' runs, so text that cannot be converted fails inside that helper.
					Me.NumEst_LocEst = MyBase.SetIntegerAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_CodUn_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.CodUn_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUn_LocEst, ColumnNames.CodUn_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.CodUn_LocEst)
				Else
					Me.CodUn_LocEst = MyBase.SetStringAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_QtdeEst_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.QtdeEst_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeEst_LocEst, ColumnNames.QtdeEst_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.QtdeEst_LocEst)
				Else
					Me.QtdeEst_LocEst = MyBase.SetDoubleAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_UsrAlt_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrAlt_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_LocEst, ColumnNames.UsrAlt_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.UsrAlt_LocEst)
				Else
					Me.UsrAlt_LocEst = MyBase.SetStringAsString(value)	
				End If	
			End Set
		End Property

		Public Overridable Property s_DataAlt_LocEst As String
			Get
				If Me.IsColumnNull(ColumnNames.DataAlt_LocEst) Then
					Return String.Empty
				End If				
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_LocEst, ColumnNames.DataAlt_LocEst))
			End Get
			Set
				If (String.Empty = value) Then
					Me.SetColumnNull(ColumnNames.DataAlt_LocEst)
				Else
					' Dates follow the same rule: "" stores NULL, and any other text is converted
					' by SetDateTimeAsString before assignment.
					Me.DataAlt_LocEst = MyBase.SetDateTimeAsString(value)	
				End If	
			End Set
		End Property


		Private _whereClause As WhereClause = Nothing

		''' <summary>
		''' Created lazily on first access and bound to this entity. The same WhereClause, with its
		''' cached column parameters, is returned until the entity is discarded.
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
		''' Same lazy pattern as Where. The AggregateClause keeps its per-column parameters cached
		''' until AggregateClauseReset runs.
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
		''' Builds a positional INSERT from the parameter collection. Every column listed gets a "?"
		''' placeholder in the same position, so values bind by the order in which CreateParameters
		''' appends them.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim strFields As StringBuilder = New StringBuilder
			Dim strValues As StringBuilder = New StringBuilder

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)

			' The column name is the parameter name with "@" removed. For example, "@Obra_LocEst"
			' becomes "[Obra_LocEst],", so parameter names must equal the column names.
			For Each p As UAUADODB.Parameter In cmd.Parameters
				strFields.Append("[")
				strFields.Append(p.Name.Replace("@", ""))
				strFields.Append("],")
				strValues.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma from both lists. With the nine
			' parameters this gives nine bracketed columns and "?,?,?,?,?,?,?,?,?".
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1))
			Return cmd
		End Function		

		''' <summary>
		''' All nine parameters are appended in CreateParameters order before GetSQLUpdate builds
		''' the text from that same collection, so the collection must be filled first.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function

		''' <summary>
		''' Only the six key parameters are appended here, so a delete binds key values only and
		''' never touches QtdeEst_LocEst, UsrAlt_LocEst or DataAlt_LocEst.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strEdit As StringBuilder = New StringBuilder
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' The key order here (Empresa, Obra, CodIns, CodLocArm, NumEst, CodUn) matches the
			' dictionary order in LoadByPrimaryKey.
			cmd.Parameters.Append(Parameters.Empresa_LocEst)
			cmd.Parameters.Append(Parameters.Obra_LocEst)
			cmd.Parameters.Append(Parameters.CodIns_LocEst)
			cmd.Parameters.Append(Parameters.CodLocArm_LocEst)
			cmd.Parameters.Append(Parameters.NumEst_LocEst)
			cmd.Parameters.Append(Parameters.CodUn_LocEst)
			
			' The text built from the parameter collection starts the command, and the DELETE
			' statement is appended after it with +=.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
			Return cmd

		End Function

		''' <summary>
		''' This order, with the six key columns first and then the quantity, user and date, defines
		''' both the INSERT column order and the placeholder binding order.
		''' </summary>
		Private Overloads Sub CreateParameters(ByVal cmd As UAUADODB.Command)
			cmd.Parameters.Append(Parameters.Empresa_LocEst)
			cmd.Parameters.Append(Parameters.Obra_LocEst)
			cmd.Parameters.Append(Parameters.CodIns_LocEst)
			cmd.Parameters.Append(Parameters.CodLocArm_LocEst)
			cmd.Parameters.Append(Parameters.NumEst_LocEst)
			cmd.Parameters.Append(Parameters.CodUn_LocEst)
			cmd.Parameters.Append(Parameters.QtdeEst_LocEst)
			cmd.Parameters.Append(Parameters.UsrAlt_LocEst)
			cmd.Parameters.Append(Parameters.DataAlt_LocEst)
		End Sub

		''' <summary>
		''' The key column names are listed alphabetically, which is a different order from the one
		''' in which CreateParameters and GetDeleteCommand append the key parameters.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"CodIns_LocEst", "CodLocArm_LocEst", "CodUn_LocEst", "Empresa_LocEst", "NumEst_LocEst", "Obra_LocEst"}
		End Function

		Public Sub Item(Index As Integer)

			' Any Index at or past RowCount steps through all RowCount rows. This leaves the
			' cursor on the last row instead of raising an error.
			If Index >= Me.RowCount Then
				Me.Rewind()

				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next

				Return
			End If

			' Zero or any negative Index leaves the cursor on the first row.
			If Index <= 0 Then
				Me.Rewind()
				Return
			End If

			' Positioning always restarts from the first row, so each call costs Index MoveNext
			' steps. For example, Index 3 with RowCount 5 makes three moves and ends on the fourth
			' row.
			Me.Rewind()

			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End Sub
		
		''' <summary>
		''' Maintains a private reference to a dynamicly genereated Joins Collection.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
 
		''' <summary>
		''' Joins Collection.
		''' <para>Enables the Dynamic Query Engine access to "Join" capabilities. </para>
		''' </summary>
		'''<exemple> 
		'''	' Usage Syntax : LocalInsEstoque.Query.Joins(int32 index).ColumnName
		'''	' Usage Syntax : LocalInsEstoque.Query.Joins(string joinedalias).ColumnName
		'''</exemple>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				' On first access the proxy is created and registered with the entity's Query
				' through SetJoins. Later accesses return that same proxy without registering it
				' again.
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

		''' <summary>
		''' Runs the not-null checks. The bare Throw in the Catch rethrows the original exception,
		''' so callers see the same exception and stack trace.
		''' </summary>
		Private Sub ValidaDados(objLocalInsEstoqueInfo As LocalInsEstoqueInfo)
			Try
				ValidaDadosNotNull(objLocalInsEstoqueInfo)

			Catch ex As Exception
    			Throw		
			End Try
		End Sub		

		Private Sub ValidaDELETE(CodIns_LocEst As String,CodLocArm_LocEst As String,CodUn_LocEst As String,Empresa_LocEst As Int16,NumEst_LocEst As Int32,Obra_LocEst As String)

		End sub

		''' <summary>
		''' Collects the name of every missing required field into one comma-separated list and
		''' raises a single ExceptionValoresInvalidos, so callers learn all missing fields at once
		''' rather than only the first.
		''' </summary>
		Private Sub ValidaDadosNotNull(objLocalInsEstoqueInfo As LocalInsEstoqueInfo)

			Dim strValoresInvalidos As String = "" 

			Try

				' Only the four string columns and the date are checked. Empresa_LocEst,
				' NumEst_LocEst and QtdeEst_LocEst are not tested here.
				If objLocalInsEstoqueInfo.Obra_LocEst Is Nothing Then
					strValoresInvalidos &= "Obra_LocEst,"
				End If	
				If objLocalInsEstoqueInfo.CodIns_LocEst Is Nothing Then
					strValoresInvalidos &= "CodIns_LocEst,"
				End If	
				If objLocalInsEstoqueInfo.CodLocArm_LocEst Is Nothing Then
					strValoresInvalidos &= "CodLocArm_LocEst,"
				End If	
				If objLocalInsEstoqueInfo.CodUn_LocEst Is Nothing Then
					strValoresInvalidos &= "CodUn_LocEst,"
				End If	
				If objLocalInsEstoqueInfo.UsrAlt_LocEst Is Nothing Then
					strValoresInvalidos &= "UsrAlt_LocEst,"
				End If	
				' The date counts as missing when it equals the value CDate produces from this
				' time literal. Any other date passes.
				If objLocalInsEstoqueInfo.DataAlt_LocEst = CDate("#12:00:00 AM#") Then
					strValoresInvalidos &= "DataAlt_LocEst,"
				End If	

				' Example: with Obra_LocEst and UsrAlt_LocEst both Nothing, the exception receives
				' "Obra_LocEst,UsrAlt_LocEst,", including the trailing comma.
				If strValoresInvalidos <> "" then
					Throw New ExceptionValoresInvalidos("",strValoresInvalidos)
				End If

			Catch ex As Exception
    				Throw		
			End Try
			
		End Sub

		''' <summary>
		''' Writes the Info into the in-memory recordset rather than the database. It reuses the row
		''' found by key when one exists and otherwise appends a new row, then copies all nine
		''' values.
		''' </summary>
		Public Overloads Sub AddNew(objLocalInsEstoqueInfo As LocalInsEstoqueInfo)

			Try					
				ValidaDados(objLocalInsEstoqueInfo)

				' When no rows are loaded, a key lookup has nothing to search, so a new row is
				' always added.
				If (Me.RowCount <> 0) Then
					Me.FindByPrimaryKey(objLocalInsEstoqueInfo)
					' EOF after the lookup means no current row was found, so a new one is added.
					' Otherwise the assignments below overwrite the row that is current after the
					' lookup.
					If (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
						MyBase.AddNew()
					End If			
				Else
					MyBase.AddNew()
				End If					
				' All nine columns are copied, key columns included, so the current row ends up
				' holding exactly the Info's values.
				Me.Empresa_LocEst = objLocalInsEstoqueInfo.Empresa_LocEst
				Me.Obra_LocEst = objLocalInsEstoqueInfo.Obra_LocEst
				Me.CodIns_LocEst = objLocalInsEstoqueInfo.CodIns_LocEst
				Me.CodLocArm_LocEst = objLocalInsEstoqueInfo.CodLocArm_LocEst
				Me.NumEst_LocEst = objLocalInsEstoqueInfo.NumEst_LocEst
				Me.CodUn_LocEst = objLocalInsEstoqueInfo.CodUn_LocEst
				Me.QtdeEst_LocEst = objLocalInsEstoqueInfo.QtdeEst_LocEst
				Me.UsrAlt_LocEst = objLocalInsEstoqueInfo.UsrAlt_LocEst
				Me.DataAlt_LocEst = objLocalInsEstoqueInfo.DataAlt_LocEst

			Catch ex As Exception
				Throw		
			End Try			

		End Sub

		''' <summary>
		''' Validation runs before the base Insert, so an Info with missing required fields raises
		''' ExceptionValoresInvalidos and nothing is inserted.
		''' </summary>
		Public Sub Insert(objLocalInsEstoqueInfo As LocalInsEstoqueInfo)
			Try
				ValidaDados(objLocalInsEstoqueInfo)
				MyBase.Insert(CType(objLocalInsEstoqueInfo, Info))

			Catch ex As Exception
				Throw		
			End Try
		End Sub

		''' <summary>
		''' Alter follows the same rule: validation failures stop the call before MyBase.Alter runs.
		''' </summary>
		Public Sub Alter(objLocalInsEstoqueInfo As LocalInsEstoqueInfo)
			Try
				ValidaDados(objLocalInsEstoqueInfo)
				MyBase.Alter(CType(objLocalInsEstoqueInfo, Info))

			Catch ex As Exception
				Throw		
			End Try
		End Sub

			''' <summary>
			''' Builds an Info that carries only the six key values, leaving the other fields at
			''' their defaults, and delegates to the Info overload below.
			''' </summary>
			Public Sub Delete(CodIns_LocEst As String,CodLocArm_LocEst As String,CodUn_LocEst As String,Empresa_LocEst As Int16,NumEst_LocEst As Int32,Obra_LocEst As String)
				Try
					ValidaDELETE( CodIns_LocEst, CodLocArm_LocEst, CodUn_LocEst, Empresa_LocEst, NumEst_LocEst, Obra_LocEst )
					Dim objLocalInsEstoqueInfo As LocalInsEstoqueInfo = New LocalInsEstoqueInfo()
					objLocalInsEstoqueInfo.Empresa_LocEst = Empresa_LocEst
					objLocalInsEstoqueInfo.Obra_LocEst = Obra_LocEst
					objLocalInsEstoqueInfo.CodIns_LocEst = CodIns_LocEst
					objLocalInsEstoqueInfo.CodLocArm_LocEst = CodLocArm_LocEst
					objLocalInsEstoqueInfo.NumEst_LocEst = NumEst_LocEst
					objLocalInsEstoqueInfo.CodUn_LocEst = CodUn_LocEst

					Me.Delete(objLocalInsEstoqueInfo)

				Catch ex As Exception
    					Throw		
				End Try
			End Sub

			''' <summary>
			''' Removes the row through the base class, then also drops the matching row from the
			''' locally loaded recordset so the in-memory data matches.
			''' </summary>
			Public Sub Delete(objLocalInsEstoqueInfo As LocalInsEstoqueInfo)			
				Dim objLocalInsEstoque As LocalInsEstoque = New LocalInsEstoque()
				Try	
					ValidaDELETE(objLocalInsEstoqueInfo.CodIns_LocEst, objLocalInsEstoqueInfo.CodLocArm_LocEst, objLocalInsEstoqueInfo.CodUn_LocEst, objLocalInsEstoqueInfo.Empresa_LocEst, objLocalInsEstoqueInfo.NumEst_LocEst, objLocalInsEstoqueInfo.Obra_LocEst)
			
					' The base delete comes first. If it throws, the local recordset is left
					' untouched.
					MyBase.Delete(CType(objLocalInsEstoqueInfo, Info))

					' With no rows loaded there is nothing to remove locally, so the position and
					' filter handling is skipped.
					If (Me.RowCount <> 0) Then
						' The position and filter are saved before FindByPrimaryKey moves the
						' cursor, and RestaurarPosicaoFiltro puts them back afterwards. Removing
						' either call would leave the caller's cursor or filter changed.
						Me.ArmazenarPosicaoEFiltro()
						' The lookup receives a fresh Info holding only the six key values copied
						' from the argument.
						Dim objLocalInsEstoqueInfoTmp As LocalInsEstoqueInfo = New LocalInsEstoqueInfo()
						objLocalInsEstoqueInfoTmp.Empresa_LocEst = objLocalInsEstoqueInfo.Empresa_LocEst
						objLocalInsEstoqueInfoTmp.Obra_LocEst = objLocalInsEstoqueInfo.Obra_LocEst
						objLocalInsEstoqueInfoTmp.CodIns_LocEst = objLocalInsEstoqueInfo.CodIns_LocEst
						objLocalInsEstoqueInfoTmp.CodLocArm_LocEst = objLocalInsEstoqueInfo.CodLocArm_LocEst
						objLocalInsEstoqueInfoTmp.NumEst_LocEst = objLocalInsEstoqueInfo.NumEst_LocEst
						objLocalInsEstoqueInfoTmp.CodUn_LocEst = objLocalInsEstoqueInfo.CodUn_LocEst
						Me.FindByPrimaryKey(objLocalInsEstoqueInfoTmp)
						If not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
							' Deletes only the current row and accepts that single change, so the
							' removal is not left pending in the recordset.
							CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
							Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
						End If
						' Runs only after the row removal, whether or not a matching row was
						' found.
						Me.RestaurarPosicaoFiltro()
					End If
									
				Catch ex As Exception
					Throw		
				End Try
			End Sub

			''' <summary>
			''' Copies the nine column values of the current recordset row into a new
			''' LocalInsEstoqueInfo through the typed properties.
			''' </summary>
			Public Function GetInfoData() As LocalInsEstoqueInfo

				Dim objLocalInsEstoqueInfo As LocalInsEstoqueInfo = New LocalInsEstoqueInfo()


				' EOF or BOF is true when there is no current row. In that case the Info is
				' returned with its default values.
				If not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then 
					
					objLocalInsEstoqueInfo.Empresa_LocEst  = Me.Empresa_LocEst
					objLocalInsEstoqueInfo.Obra_LocEst  = Me.Obra_LocEst
					objLocalInsEstoqueInfo.CodIns_LocEst  = Me.CodIns_LocEst
					objLocalInsEstoqueInfo.CodLocArm_LocEst  = Me.CodLocArm_LocEst
					objLocalInsEstoqueInfo.NumEst_LocEst  = Me.NumEst_LocEst
					objLocalInsEstoqueInfo.CodUn_LocEst  = Me.CodUn_LocEst
					objLocalInsEstoqueInfo.QtdeEst_LocEst  = Me.QtdeEst_LocEst
					objLocalInsEstoqueInfo.UsrAlt_LocEst  = Me.UsrAlt_LocEst
					objLocalInsEstoqueInfo.DataAlt_LocEst  = Me.DataAlt_LocEst
				End If
				Return objLocalInsEstoqueInfo
			End Function	

		
		''' <summary>
		''' Factory properties for the ADO parameter definitions. Each access calls
		''' CriaADODBAParameter again instead of returning a cached object, and every name is "@"
		''' followed by the column name, which GetInsertCommand and AddJoinCondition rely on when
		''' they strip the "@".
		''' </summary>
		<ComVisible(false)> Public Class Parameters 		
		
			Public Shared ReadOnly Property Empresa_LocEst As UAUADODB.Parameter
				Get
					' Size 0 is passed for the fixed-size types (SmallInt, Int, DateTime), while
					' the VarChar columns give their lengths, for example 5 here for Obra_LocEst.
					Return  UAUADODBUtil.CriaADODBAParameter("@Empresa_LocEst", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Obra_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@Obra_LocEst", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property CodIns_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@CodIns_LocEst", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property CodLocArm_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@CodLocArm_LocEst", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property NumEst_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@NumEst_LocEst", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodUn_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@CodUn_LocEst", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property QtdeEst_LocEst As UAUADODB.Parameter
				Get
					' This is the only parameter built from an ADO DataTypeEnum with two numeric
					' arguments instead of a SqlDbType and a size.
					Return  UAUADODBUtil.CriaADODBAParameter("@QtdeEst_LocEst", UAUADODB.DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property UsrAlt_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@UsrAlt_LocEst", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataAlt_LocEst As UAUADODB.Parameter
				Get
					Return  UAUADODBUtil.CriaADODBAParameter("@DataAlt_LocEst", SqlDbType.DateTime, 0)
				End Get
			End Property

		End Class
		''' <summary>
		''' A COM-exposed mirror of ColumnNames. Each property returns the matching constant, so the
		''' two classes always give the same strings.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> Public Class LocalInsEstoqueColumnNames
				
			Public ReadOnly Property Empresa_LocEst As String
				Get
					Return ColumnNames.Empresa_LocEst
				End Get
			End Property

			Public ReadOnly Property Obra_LocEst As String
				Get
					Return ColumnNames.Obra_LocEst
				End Get
			End Property

			Public ReadOnly Property CodIns_LocEst As String
				Get
					Return ColumnNames.CodIns_LocEst
				End Get
			End Property

			Public ReadOnly Property CodLocArm_LocEst As String
				Get
					Return ColumnNames.CodLocArm_LocEst
				End Get
			End Property

			Public ReadOnly Property NumEst_LocEst As String
				Get
					Return ColumnNames.NumEst_LocEst
				End Get
			End Property

			Public ReadOnly Property CodUn_LocEst As String
				Get
					Return ColumnNames.CodUn_LocEst
				End Get
			End Property

			Public ReadOnly Property QtdeEst_LocEst As String
				Get
					Return ColumnNames.QtdeEst_LocEst
				End Get
			End Property

			Public ReadOnly Property UsrAlt_LocEst As String
				Get
					Return ColumnNames.UsrAlt_LocEst
				End Get
			End Property

			Public ReadOnly Property DataAlt_LocEst As String
				Get
					Return ColumnNames.DataAlt_LocEst
				End Get
			End Property

	End Class

	''' <summary>
	''' Column-name constants used by the typed properties, the Where, Aggregate and Join tear-offs
	''' and the COM wrapper. Each value equals its member name.
	''' </summary>
	<ComVisibleAttribute(False)> Public Class ColumnNames 		
			Public Const Empresa_LocEst As String = "Empresa_LocEst"
			Public Const Obra_LocEst As String = "Obra_LocEst"
			Public Const CodIns_LocEst As String = "CodIns_LocEst"
			Public Const CodLocArm_LocEst As String = "CodLocArm_LocEst"
			Public Const NumEst_LocEst As String = "NumEst_LocEst"
			Public Const CodUn_LocEst As String = "CodUn_LocEst"
			Public Const QtdeEst_LocEst As String = "QtdeEst_LocEst"
			Public Const UsrAlt_LocEst As String = "UsrAlt_LocEst"
			Public Const DataAlt_LocEst As String = "DataAlt_LocEst"
	End Class

		''' <summary>
		''' A holder for the per-column Field slots passed to GetField. It has no logic of its own.
		''' </summary>
		Private Class MyFields
			Public Property Empresa_LocEst As UAUADODB.Field
			Public Property Obra_LocEst As UAUADODB.Field
			Public Property CodIns_LocEst As UAUADODB.Field
			Public Property CodLocArm_LocEst As UAUADODB.Field
			Public Property NumEst_LocEst As UAUADODB.Field
			Public Property CodUn_LocEst As UAUADODB.Field
			Public Property QtdeEst_LocEst As UAUADODB.Field
			Public Property UsrAlt_LocEst As UAUADODB.Field
			Public Property DataAlt_LocEst As UAUADODB.Field
		End Class

		''' <summary>
		''' Fluent WHERE builder. Each column property returns one WhereParameter, created and
		''' registered with the entity's Query on first access, and then cached so repeated access
		''' does not register the column again.
		''' </summary>
		<ComVisible(false)>Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Private _tearOff As TearOffWhereParameter 
	
			''' <summary>
			''' The tear-off is created once per clause and holds a back reference to the clause,
			''' through which it reaches the entity's Query and QuerySource.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property


		Private _Empresa_LocEst_W As WhereParameter = Nothing 
		''' <summary>
		''' Every column property here caches what the tear-off returns. The tear-off registers a
		''' new parameter on each call, so this cache is what prevents duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_LocEst() As WhereParameter
			Get
				If _Empresa_LocEst_W Is Nothing Then
					_Empresa_LocEst_W = TearOff.Empresa_LocEst
				End If
				Return _Empresa_LocEst_W
			End Get
		End Property

		Private _Obra_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property Obra_LocEst() As WhereParameter
			Get
				If _Obra_LocEst_W Is Nothing Then
					_Obra_LocEst_W = TearOff.Obra_LocEst
				End If
				Return _Obra_LocEst_W
			End Get
		End Property

		Private _CodIns_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property CodIns_LocEst() As WhereParameter
			Get
				If _CodIns_LocEst_W Is Nothing Then
					_CodIns_LocEst_W = TearOff.CodIns_LocEst
				End If
				Return _CodIns_LocEst_W
			End Get
		End Property

		Private _CodLocArm_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property CodLocArm_LocEst() As WhereParameter
			Get
				If _CodLocArm_LocEst_W Is Nothing Then
					_CodLocArm_LocEst_W = TearOff.CodLocArm_LocEst
				End If
				Return _CodLocArm_LocEst_W
			End Get
		End Property

		Private _NumEst_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property NumEst_LocEst() As WhereParameter
			Get
				If _NumEst_LocEst_W Is Nothing Then
					_NumEst_LocEst_W = TearOff.NumEst_LocEst
				End If
				Return _NumEst_LocEst_W
			End Get
		End Property

		Private _CodUn_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property CodUn_LocEst() As WhereParameter
			Get
				If _CodUn_LocEst_W Is Nothing Then
					_CodUn_LocEst_W = TearOff.CodUn_LocEst
				End If
				Return _CodUn_LocEst_W
			End Get
		End Property

		Private _QtdeEst_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property QtdeEst_LocEst() As WhereParameter
			Get
				If _QtdeEst_LocEst_W Is Nothing Then
					_QtdeEst_LocEst_W = TearOff.QtdeEst_LocEst
				End If
				Return _QtdeEst_LocEst_W
			End Get
		End Property

		Private _UsrAlt_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property UsrAlt_LocEst() As WhereParameter
			Get
				If _UsrAlt_LocEst_W Is Nothing Then
					_UsrAlt_LocEst_W = TearOff.UsrAlt_LocEst
				End If
				Return _UsrAlt_LocEst_W
			End Get
		End Property

		Private _DataAlt_LocEst_W As WhereParameter = Nothing 
		Public ReadOnly Property DataAlt_LocEst() As WhereParameter
			Get
				If _DataAlt_LocEst_W Is Nothing Then
					_DataAlt_LocEst_W = TearOff.DataAlt_LocEst
				End If
				Return _DataAlt_LocEst_W
			End Get
		End Property

			''' <summary>
			''' Clears all nine cached parameters and flushes the Query's where parameters. Doing
			''' only one of the two would leave cached objects that are no longer registered, or
			''' registered parameters that can no longer be reached.
			''' </summary>
			Public Sub WhereClauseReset()

				_Empresa_LocEst_W = Nothing
				_Obra_LocEst_W = Nothing
				_CodIns_LocEst_W = Nothing
				_CodLocArm_LocEst_W = Nothing
				_NumEst_LocEst_W = Nothing
				_CodUn_LocEst_W = Nothing
				_QtdeEst_LocEst_W = Nothing
				_UsrAlt_LocEst_W = Nothing
				_DataAlt_LocEst_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
		''' <summary>
		''' Builds per-column WhereParameters with the Equal operand and registers them under the
		''' entity's QuerySource. Each property access creates and registers a new parameter.
		''' </summary>
		<ComVisible(false)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_LocEst, Parameters.Empresa_LocEst, WhereParameter.Operand.Equal)
					' Registration is tied to the table name, so a parameter created here applies
					' to LocalInsEstoque in the dynamic query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_LocEst, Parameters.Obra_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_LocEst, Parameters.CodIns_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodLocArm_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodLocArm_LocEst, Parameters.CodLocArm_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEst_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEst_LocEst, Parameters.NumEst_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUn_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_LocEst, Parameters.CodUn_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeEst_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeEst_LocEst, Parameters.QtdeEst_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_LocEst, Parameters.UsrAlt_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_LocEst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_LocEst, Parameters.DataAlt_LocEst, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Aggregate counterpart of WhereClause. It lazily creates one AggregateParameter per column
	''' and caches it until AggregateClauseReset clears it.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
			End Get
		End Property
		Dim _Empresa_LocEst_W As AggregateParameter = Nothing 
		''' <summary>
		''' The first access registers the parameter through the tear-off, and later accesses return
		''' the cached one without registering again.
		''' </summary>
		Public ReadOnly Property Empresa_LocEst() As AggregateParameter
			Get
				If _Empresa_LocEst_W Is Nothing Then
					_Empresa_LocEst_W = TearOff.Empresa_LocEst
				End If
				Return _Empresa_LocEst_W
			End Get
		End Property

		Dim _Obra_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property Obra_LocEst() As AggregateParameter
			Get
				If _Obra_LocEst_W Is Nothing Then
					_Obra_LocEst_W = TearOff.Obra_LocEst
				End If
				Return _Obra_LocEst_W
			End Get
		End Property

		Dim _CodIns_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property CodIns_LocEst() As AggregateParameter
			Get
				If _CodIns_LocEst_W Is Nothing Then
					_CodIns_LocEst_W = TearOff.CodIns_LocEst
				End If
				Return _CodIns_LocEst_W
			End Get
		End Property

		Dim _CodLocArm_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property CodLocArm_LocEst() As AggregateParameter
			Get
				If _CodLocArm_LocEst_W Is Nothing Then
					_CodLocArm_LocEst_W = TearOff.CodLocArm_LocEst
				End If
				Return _CodLocArm_LocEst_W
			End Get
		End Property

		Dim _NumEst_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property NumEst_LocEst() As AggregateParameter
			Get
				If _NumEst_LocEst_W Is Nothing Then
					_NumEst_LocEst_W = TearOff.NumEst_LocEst
				End If
				Return _NumEst_LocEst_W
			End Get
		End Property

		Dim _CodUn_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property CodUn_LocEst() As AggregateParameter
			Get
				If _CodUn_LocEst_W Is Nothing Then
					_CodUn_LocEst_W = TearOff.CodUn_LocEst
				End If
				Return _CodUn_LocEst_W
			End Get
		End Property

		Dim _QtdeEst_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property QtdeEst_LocEst() As AggregateParameter
			Get
				If _QtdeEst_LocEst_W Is Nothing Then
					_QtdeEst_LocEst_W = TearOff.QtdeEst_LocEst
				End If
				Return _QtdeEst_LocEst_W
			End Get
		End Property

		Dim _UsrAlt_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property UsrAlt_LocEst() As AggregateParameter
			Get
				If _UsrAlt_LocEst_W Is Nothing Then
					_UsrAlt_LocEst_W = TearOff.UsrAlt_LocEst
				End If
				Return _UsrAlt_LocEst_W
			End Get
		End Property

		Dim _DataAlt_LocEst_W As AggregateParameter = Nothing 
		Public ReadOnly Property DataAlt_LocEst() As AggregateParameter
			Get
				If _DataAlt_LocEst_W Is Nothing Then
					_DataAlt_LocEst_W = TearOff.DataAlt_LocEst
				End If
				Return _DataAlt_LocEst_W
			End Get
		End Property

			''' <summary>
			''' Clears the cached aggregate parameters and flushes them from the Query, so the next
			''' access registers new ones.
			''' </summary>
			Public Sub AggregateClauseReset()

			_Empresa_LocEst_W = Nothing
			_Obra_LocEst_W = Nothing
			_CodIns_LocEst_W = Nothing
			_CodLocArm_LocEst_W = Nothing
			_NumEst_LocEst_W = Nothing
			_CodUn_LocEst_W = Nothing
			_QtdeEst_LocEst_W = Nothing
			_UsrAlt_LocEst_W = Nothing
			_DataAlt_LocEst_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub

		Private _entity As BusinessEntity
	''' <summary>
	''' Each property access creates a new AggregateParameter and adds it to the Query. Unlike the
	''' where tear-off, no QuerySource is passed.
	''' </summary>
	<ComVisible(False)>Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
	
		Public ReadOnly Property Empresa_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_LocEst, Parameters.Empresa_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_LocEst, Parameters.Obra_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_LocEst, Parameters.CodIns_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodLocArm_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodLocArm_LocEst, Parameters.CodLocArm_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEst_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEst_LocEst, Parameters.NumEst_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodUn_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_LocEst, Parameters.CodUn_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeEst_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeEst_LocEst, Parameters.QtdeEst_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_LocEst, Parameters.UsrAlt_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_LocEst() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_LocEst, Parameters.DataAlt_LocEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter. Its column properties and AddJoinCondition return conditions stored
	''' in that JoinParameter's JoinConditions, keyed by column text.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result. ClearResultColumn removes these
        ''' columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing the dictionary alone would leave the cached _J fields pointing at removed
        ''' conditions, so both are reset, and the next property access creates and adds new
        ''' conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_LocEst_J = Nothing
            Me._Obra_LocEst_J = Nothing
            Me._CodIns_LocEst_J = Nothing
            Me._CodLocArm_LocEst_J = Nothing
            Me._NumEst_LocEst_J = Nothing
            Me._CodUn_LocEst_J = Nothing
            Me._QtdeEst_LocEst_J = Nothing
            Me._UsrAlt_LocEst_J = Nothing
            Me._DataAlt_LocEst_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it only when its key is absent. When it
        ''' already exists, the existing condition is returned and the Operand argument has no
        ''' effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _joinOn As String
            Dim _condition As JoinCondition
            ' Without a source clause the key is the bare column name, for example "@CodUn_LocEst"
            ' becomes "CodUn_LocEst". With a source clause whose alias is "L", it becomes
            ' "[L].[CodUn_LocEst]".
            If FromJoinClause Is Nothing Then
                _joinOn = ColumnParameter.Name.Replace("@", "")
            Else
                _joinOn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
			
            ' A bare-name key equals the key the TearOff properties use, so
            ' AddJoinCondition(Nothing, Parameters.CodUn_LocEst) and the CodUn_LocEst property
            ' return the same condition.
            If Me._joinparameter.JoinConditions.ContainsKey(_joinOn) Then
                _condition = CType(Me._joinparameter.JoinConditions(_joinOn), DAL.JoinCondition)
            Else					
                _condition = New JoinCondition(_joinOn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_condition)
            End If
			
            Return _condition
        End Function
		
		Private _Empresa_LocEst_J As JoinCondition = Nothing 
		''' <summary>
		''' The cached condition is kept only in this JoinClause instance. The JoinsProxy indexer
		''' builds a new JoinClause on each call, so later calls get the same condition back from
		''' the JoinConditions dictionary instead.
		''' </summary>
		Public ReadOnly Property Empresa_LocEst() As JoinCondition
			Get
				If _Empresa_LocEst_J Is Nothing Then
					_Empresa_LocEst_J = TearOff.Empresa_LocEst
				End If
				Return _Empresa_LocEst_J
			End Get
		End Property

		Private _Obra_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property Obra_LocEst() As JoinCondition
			Get
				If _Obra_LocEst_J Is Nothing Then
					_Obra_LocEst_J = TearOff.Obra_LocEst
				End If
				Return _Obra_LocEst_J
			End Get
		End Property

		Private _CodIns_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property CodIns_LocEst() As JoinCondition
			Get
				If _CodIns_LocEst_J Is Nothing Then
					_CodIns_LocEst_J = TearOff.CodIns_LocEst
				End If
				Return _CodIns_LocEst_J
			End Get
		End Property

		Private _CodLocArm_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property CodLocArm_LocEst() As JoinCondition
			Get
				If _CodLocArm_LocEst_J Is Nothing Then
					_CodLocArm_LocEst_J = TearOff.CodLocArm_LocEst
				End If
				Return _CodLocArm_LocEst_J
			End Get
		End Property

		Private _NumEst_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property NumEst_LocEst() As JoinCondition
			Get
				If _NumEst_LocEst_J Is Nothing Then
					_NumEst_LocEst_J = TearOff.NumEst_LocEst
				End If
				Return _NumEst_LocEst_J
			End Get
		End Property

		Private _CodUn_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property CodUn_LocEst() As JoinCondition
			Get
				If _CodUn_LocEst_J Is Nothing Then
					_CodUn_LocEst_J = TearOff.CodUn_LocEst
				End If
				Return _CodUn_LocEst_J
			End Get
		End Property

		Private _QtdeEst_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property QtdeEst_LocEst() As JoinCondition
			Get
				If _QtdeEst_LocEst_J Is Nothing Then
					_QtdeEst_LocEst_J = TearOff.QtdeEst_LocEst
				End If
				Return _QtdeEst_LocEst_J
			End Get
		End Property

		Private _UsrAlt_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property UsrAlt_LocEst() As JoinCondition
			Get
				If _UsrAlt_LocEst_J Is Nothing Then
					_UsrAlt_LocEst_J = TearOff.UsrAlt_LocEst
				End If
				Return _UsrAlt_LocEst_J
			End Get
		End Property

		Private _DataAlt_LocEst_J As JoinCondition = Nothing 
		Public ReadOnly Property DataAlt_LocEst() As JoinCondition
			Get
				If _DataAlt_LocEst_J Is Nothing Then
					_DataAlt_LocEst_J = TearOff.DataAlt_LocEst
				End If
				Return _DataAlt_LocEst_J
			End Get
		End Property

		Private _joinparameter As JoinParameter
		''' <summary>
		''' Looks up or creates a join condition per column, keyed by the ColumnNames constant, with
		''' the Equal operand and "LocalInsEstoque" as the last constructor argument.
		''' </summary>
		<ComVisible(False)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				
			Public ReadOnly Property Empresa_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Because the dictionary is checked first, repeated access returns the same
					' condition and never adds a second one for the column.
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.Empresa_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.Empresa_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Empresa_LocEst, Parameters.Empresa_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.Obra_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.Obra_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Obra_LocEst, Parameters.Obra_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.CodIns_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.CodIns_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.CodIns_LocEst, Parameters.CodIns_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodLocArm_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.CodLocArm_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.CodLocArm_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.CodLocArm_LocEst, Parameters.CodLocArm_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEst_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.NumEst_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.NumEst_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.NumEst_LocEst, Parameters.NumEst_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUn_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.CodUn_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.CodUn_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.CodUn_LocEst, Parameters.CodUn_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeEst_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.QtdeEst_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.QtdeEst_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.QtdeEst_LocEst, Parameters.QtdeEst_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.UsrAlt_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.UsrAlt_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_LocEst, Parameters.UsrAlt_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_LocEst() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey( ColumnNames.DataAlt_LocEst )) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.DataAlt_LocEst), DAL.JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_LocEst, Parameters.DataAlt_LocEst, "", WhereParameter.Operand.Equal, False, Nothing, "LocalInsEstoque")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class

		''' <summary>
		''' Join collection exposed through the entity's Joins property. Indexing by alias returns a
		''' new JoinClause over the stored JoinParameter, or Nothing when the alias is not present.
		''' </summary>
		<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter	
			Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					' Callers must check for Nothing, because an unknown alias returns Nothing
					' instead of raising an error.
					If MyBase.Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
					End If

					Return Nothing
				End Get
			End Property

	End Class

	End Class
