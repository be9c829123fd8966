' Maps one row type of the MedicoesPagamentos table onto an ADO recordset held by the
' SqlClientEntity base: typed and string properties read and write the current row, and the
' Info-based methods copy a MedicoesPagamentosInfo into or out of that row. Loads, inserts,
' updates and deletes go through SQL text built here from QuerySource and the parameter objects of
' the nested Parameters class, with the four key columns as the row identity. The Where, Aggregate
' and Joins properties lazily create helper objects that register conditions into the base Query,
' and those registrations persist until the matching reset or flush call. Validation runs before
' AddNew, Insert and Alter, and the key-based Delete also removes the matching row from the loaded
' recordset.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text

Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the table's entity; the base class supplies the recordset, the Query object
''' and the generic load, insert, alter and delete paths that the overrides below feed with
''' table-specific SQL and parameters.
''' </summary>
Public MustInherit Class _MedicoesPagamentos
	Inherits Talledex.UAU.DAL.SqlClientEntity

		Public Sub New() 
			' QuerySource is the table name spliced into every SQL string in this class (SELECT,
			' INSERT, DELETE) and into Where and Join registrations, so it must be set before any
			' of them run.
			Me.QuerySource = "MedicoesPagamentos"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		Public Function LoadAll() As Boolean
	
			' Nothing is passed because the statement carries no placeholders.
			Dim parameters As ListDictionary = Nothing			
			
    		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
	
		End Function

		Public Overridable Function LoadByPrimaryKey(ByVal CodCont_medpag As Integer, ByVal Empresa_medpag As Int16, ByVal NumMed_medpag As Integer, ByVal NumParc_medpag As Integer) As Boolean

		' The four key values are added to the dictionary in the order Empresa, CodCont, NumMed,
		' NumParc, and the text from CriaDeclaracaoParametros is built from this dictionary and
		' placed before the SELECT.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim WhereCond As String = ""
		parameters.Add(_MedicoesPagamentos.Parameters.Empresa_medpag, Empresa_medpag)
		parameters.Add(_MedicoesPagamentos.Parameters.CodCont_medpag, CodCont_medpag)
		parameters.Add(_MedicoesPagamentos.Parameters.NumMed_medpag, NumMed_medpag)
		parameters.Add(_MedicoesPagamentos.Parameters.NumParc_medpag, NumParc_medpag)

		Dim strCriarParam As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parameters, IDictionary))
		' WhereCond is still empty at this point, so strSQL ends with "WHERE "; the key condition
		' is appended only in the LoadFromSql call below, after GetWherePrimaryKey has filled
		' WhereCond.
		Dim strSQL As String = strCriarParam + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereCond

		WhereCond = GetWherePrimaryKey()

		' The final text is the parameter prefix, then "SELECT * FROM [MedicoesPagamentos] WHERE "
		' followed by the base class's key condition.
		Return MyBase.LoadFromSql(strSQL + WhereCond, parameters)

		End Function

		''' <summary>
		''' Lazily creates one column-name object per entity and returns that same instance on later
		''' calls; it is the COM-visible counterpart of the ColumnNames constants.
		''' </summary>
		Public  Function ColumnNamesCOM() As _MedicoesPagamentos.MedicoesPagamentosColumnNames
				if _coll Is Nothing Then
				_coll = New _MedicoesPagamentos.MedicoesPagamentosColumnNames()
				End If
			Return _coll
		End Function

		Private _coll As _MedicoesPagamentos.MedicoesPagamentosColumnNames
		
		''' <summary>
		''' Typed column properties pass both a cached Field slot from the fields object and the
		''' column name to GetField, then convert through the base class's typed getters and setters
		''' on the current row.
		''' </summary>
		Public Overridable Property Empresa_medpag As Int16
			Get
				Return MyBase.GetShort(Me.GetField(fields.Empresa_medpag, "Empresa_medpag"))
			End	Get
			Set(ByVal Value As Int16)
				SetShort(Me.GetField(fields.Empresa_medpag, "Empresa_medpag"), value)
			End Set
		End Property

		Public Overridable Property CodCont_medpag As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.CodCont_medpag, "CodCont_medpag"))
			End	Get
			Set(ByVal Value As Integer)
				SetInteger(Me.GetField(fields.CodCont_medpag, "CodCont_medpag"), value)
			End Set
		End Property

		Public Overridable Property NumMed_medpag As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.NumMed_medpag, "NumMed_medpag"))
			End	Get
			Set(ByVal Value As Integer)
				SetInteger(Me.GetField(fields.NumMed_medpag, "NumMed_medpag"), value)
			End Set
		End Property

		Public Overridable Property NumParc_medpag As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.NumParc_medpag, "NumParc_medpag"))
			End	Get
			Set(ByVal Value As Integer)
				SetInteger(Me.GetField(fields.NumParc_medpag, "NumParc_medpag"), value)
			End Set
		End Property

		Public Overridable Property DataPag_medpag As DateTime
			Get
				Return MyBase.GetDateTime(Me.GetField(fields.DataPag_medpag, "DataPag_medpag"))
			End	Get
			Set(ByVal Value As DateTime)
				SetDateTime(Me.GetField(fields.DataPag_medpag, "DataPag_medpag"), value)
			End Set
		End Property

		Public Overridable Property PorcParc_medpag As Double
			Get
				Return MyBase.GetDouble(Me.GetField(fields.PorcParc_medpag, "PorcParc_medpag"))
			End	Get
			Set(ByVal Value As Double)
				SetDouble(Me.GetField(fields.PorcParc_medpag, "PorcParc_medpag"), value)
			End Set
		End Property

		Public Overridable Property ValorParc_medpag As Double
			Get
				Return MyBase.GetDouble(Me.GetField(fields.ValorParc_medpag, "ValorParc_medpag"))
			End	Get
			Set(ByVal Value As Double)
				SetDouble(Me.GetField(fields.ValorParc_medpag, "ValorParc_medpag"), value)
			End Set
		End Property

		Public Overridable Property ValorMedido_medpag As Double
			Get
				Return MyBase.GetDouble(Me.GetField(fields.ValorMedido_medpag, "ValorMedido_medpag"))
			End	Get
			Set(ByVal Value As Double)
				SetDouble(Me.GetField(fields.ValorMedido_medpag, "ValorMedido_medpag"), value)
			End Set
		End Property

		''' <summary>
		''' String-typed wrappers map a null column to String.Empty on read and String.Empty back to
		''' a null column on write; any other text is parsed by the base SetXAsString helper and
		''' stored through the typed property.
		''' </summary>
		Public Overridable Property s_Empresa_medpag() As String
			Get
				If Me.IsColumnNull("Empresa_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_medpag, "Empresa_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				' Only an exactly empty string clears the column; whitespace or invalid text goes
				' on to the parser.
				if String.Empty = value Then
					Me.SetColumnNull("Empresa_medpag")
				Else
					Empresa_medpag = MyBase.SetShortAsString(Value)
				End If			
			End Set
		End Property

		Public Overridable Property s_CodCont_medpag() As String
			Get
				If Me.IsColumnNull("CodCont_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(Me.GetField(fields.CodCont_medpag, "CodCont_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("CodCont_medpag")
				Else
					CodCont_medpag = MyBase.SetIntegerAsString(Value)
				End If			
			End Set
		End Property

		Public Overridable Property s_NumMed_medpag() As String
			Get
				If Me.IsColumnNull("NumMed_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(Me.GetField(fields.NumMed_medpag, "NumMed_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("NumMed_medpag")
				Else
					NumMed_medpag = MyBase.SetIntegerAsString(Value)
				End If			
			End Set
		End Property

		Public Overridable Property s_NumParc_medpag() As String
			Get
				If Me.IsColumnNull("NumParc_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(Me.GetField(fields.NumParc_medpag, "NumParc_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("NumParc_medpag")
				Else
					NumParc_medpag = MyBase.SetIntegerAsString(Value)
				End If			
			End Set
		End Property

		''' <summary>
		''' An empty string here stores a database null, which differs from the typed setter, where
		''' no null can be expressed.
		''' </summary>
		Public Overridable Property s_DataPag_medpag() As String
			Get
				If Me.IsColumnNull("DataPag_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataPag_medpag, "DataPag_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("DataPag_medpag")
				Else
					DataPag_medpag = MyBase.SetDateTimeAsString(Value)
				End If			
			End Set
		End Property

		Public Overridable Property s_PorcParc_medpag() As String
			Get
				If Me.IsColumnNull("PorcParc_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcParc_medpag, "PorcParc_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("PorcParc_medpag")
				Else
					PorcParc_medpag = MyBase.SetDoubleAsString(Value)
				End If			
			End Set
		End Property

		Public Overridable Property s_ValorParc_medpag() As String
			Get
				If Me.IsColumnNull("ValorParc_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorParc_medpag, "ValorParc_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("ValorParc_medpag")
				Else
					ValorParc_medpag = MyBase.SetDoubleAsString(Value)
				End If			
			End Set
		End Property

		Public Overridable Property s_ValorMedido_medpag() As String
			Get
				If Me.IsColumnNull("ValorMedido_medpag") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorMedido_medpag, "ValorMedido_medpag"))
				End If
			End Get
			Set(ByVal Value As String)
				if String.Empty = value Then
					Me.SetColumnNull("ValorMedido_medpag")
				Else
					ValorMedido_medpag = MyBase.SetDoubleAsString(Value)
				End If			
			End Set
		End Property


	''' <summary>
	''' Created on first read of Where and kept for the life of the entity, so conditions cached
	''' inside it survive between queries until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = nothing
	Public ReadOnly Property [Where]() As WhereClause
		Get
			if _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = nothing
	''' <summary>
	''' Same lazy single-instance pattern as Where; aggregate registrations persist until
	''' AggregateClauseReset.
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
		''' Holds one Field reference per column, handed to GetField on every property access so a
		''' looked-up field can be reused instead of searched by name again.
		''' </summary>
		Private fields As New MyFields()	

	Protected Overrides Function GetInsertCommand() As Command
		' Builds a text INSERT whose column list and positional placeholders are derived from the
		' same parameter list, so the two lists stay aligned in count and order.
		Dim cmdInsert As Command = new CommandClass()
		Dim sql As New StringBuilder 
		Dim paramNames As New StringBuilder
	
 		cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters must run before the loop, since the loop reads the column names from
		' the parameters it appends.
		CreateParameters(cmdInsert)

		For Each p As [Parameter] In cmdInsert.Parameters
			' Each parameter name loses its "@" to become a bracketed column, e.g.
			' "@CodCont_medpag" becomes "[CodCont_medpag],".
			sql.Append("[").Append(p.Name.Replace("@", "")).Append("],")
			paramNames.Append("?,")
		Next

		' The trailing comma is cut by ToString(0, Length - 1); with the eight parameters the text
		' is "INSERT INTO [MedicoesPagamentos] ([Empresa_medpag],...,[ValorMedido_medpag]) VALUES
		' (?,?,?,?,?,?,?,?)". With no parameters Length - 1 would be -1 and ToString would throw,
		' but CreateParameters always appends eight.
		cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", 
			Me.QuerySource, sql.ToString(0,sql.Length-1), paramNames.ToString(0,paramNames.Length-1))	

		Return cmdInsert
	End Function  

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmdUpdate As Command = new CommandClass()

		cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    CreateParameters(cmdUpdate) 	
		' The UPDATE text comes from the base class and is built from the same eight parameters,
		' so column changes must be made in CreateParameters to reach both INSERT and UPDATE.
		cmdUpdate.commandText = MyBase.GetSQLUpdate(cmdUpdate.Parameters)

		Return cmdUpdate
	End Function	
	
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strWQueryBuilder As New StringBuilder			
		Dim cmdDelete As Command = new CommandClass()

		cmdDelete.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		With cmdDelete
			' Only the four key parameters are appended, in the order Empresa, CodCont, NumMed,
			' NumParc, matching the dictionary order in LoadByPrimaryKey.
			.Parameters.Append(Parameters.Empresa_medpag)
			.Parameters.Append(Parameters.CodCont_medpag)
			.Parameters.Append(Parameters.NumMed_medpag)
			.Parameters.Append(Parameters.NumParc_medpag)
		End With

		' CommandText is first set to the parameter prefix produced from the command's parameters,
		' and the DELETE is appended to it below.
		cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)
		
		With cmdDelete
			' The key condition comes from the base class, giving "DELETE FROM
			' [MedicoesPagamentos] WHERE " plus that condition.
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey	
		End With
		
		Return cmdDelete
	End Function


	''' <summary>
	''' Appends all eight column parameters in a fixed order; the INSERT column list and
	''' placeholders depend on this order, and adding a column here adds it to both INSERT and
	''' UPDATE.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_medpag)
		cmd.Parameters.Append(Parameters.CodCont_medpag)
		cmd.Parameters.Append(Parameters.NumMed_medpag)
		cmd.Parameters.Append(Parameters.NumParc_medpag)
		cmd.Parameters.Append(Parameters.DataPag_medpag)
		cmd.Parameters.Append(Parameters.PorcParc_medpag)
		cmd.Parameters.Append(Parameters.ValorParc_medpag)
		cmd.Parameters.Append(Parameters.ValorMedido_medpag)
	End Sub

	''' <summary>
	''' Names the key columns for the base class; this list starts with CodCont_medpag, while the
	''' parameter lists in LoadByPrimaryKey and GetDeleteCommand start with Empresa_medpag.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"CodCont_medpag" _
				,"Empresa_medpag" _
				,"NumMed_medpag" _
				,"NumParc_medpag"}
	End Function

		'//////////////////////////////////////////////////////
		' Item by Position
		'//////////////////////////////////////////////////////

	Public Sub Item(ByVal Index As Integer)
	  ' An index at or past RowCount rewinds, then moves RowCount - 1 times, which leaves the
	  ' cursor on the last row.
	  if Index >= Me.RowCount Then 'END
	   ' Rewinds to the first row and then steps forward RowCount - 1 times; with RowCount 5 the
	   ' loop runs for i = 0 to 3, four moves, ending on the fifth row.
	   Me.Rewind
	   For i As Integer = 0 To Me.RowCount-2
		 Me.MoveNext
	   Next
	   Return
	  End If	  
	  ' Zero and any negative index both leave the cursor on the first row.
	  if Index <= 0	Then 'START
	   Me.Rewind
	   Return
	  End If
	  Me.Rewind
	  ' For 0 < Index < RowCount the cursor moves Index times from the first row, so the index is
	  ' zero-based: Index 2 runs i = 0 and 1 and stops on the third row.
	  For i As Integer = 0 To Index-1
		Me. MoveNext 
	  Next
	End Sub

	' Here we provide our public implementation that uses 
	' a strongly typed collection called JoinsProxy
	
	Private _joins As JoinsProxy

	''' <summary>
	''' The proxy is created once and registered with Query through SetJoins only at that moment;
	''' later reads return the same registered instance.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get 
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Single entry point for field validation before AddNew, Insert and Alter; the Catch rethrows
	''' the same exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objMedicoesPagamentosInfo As MedicoesPagamentosInfo)
		Try
			ValidaDadosNotNull(objMedicoesPagamentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodCont_medpag As Integer, ByVal Empresa_medpag As Int16, ByVal NumMed_medpag As Integer, ByVal NumParc_medpag As Integer)
	End Sub

	''' <summary>
	''' Collects the names of invalid fields into a comma-terminated list and throws once if the
	''' list is not empty, so several failures can be reported together.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objMedicoesPagamentosInfo As MedicoesPagamentosInfo)
		Dim strCampos As String = ""
		Try
			' A VB date literal holding only a time means 1 January of year 1 at midnight, which
			' is also the default value of a DateTime, so this rejects an Info whose payment date
			' was never set.
			If objMedicoesPagamentosInfo.DataPag_medpag = #12:00:00 AM# Then
				strCampos &= "DataPag_medpag,"
			End If
			If strCampos <> "" Then
				' With only the date check present, the field list passed on is "DataPag_medpag,",
				' trailing comma included.
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then positions on a row to fill: when rows are loaded it searches by key and adds
	''' a new row only if the search ends at EOF; otherwise the matched row is overwritten in place.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMedicoesPagamentosInfo As MedicoesPagamentosInfo)
		Try
			ValidaDados(objMedicoesPagamentosInfo)
			' With an empty recordset there is nothing to search, so a new row is added directly.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objMedicoesPagamentosInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All eight columns are copied, key columns included, into whichever row is current
			' after the branch above.
			Empresa_medpag = objMedicoesPagamentosInfo.Empresa_medpag
			CodCont_medpag = objMedicoesPagamentosInfo.CodCont_medpag
			NumMed_medpag = objMedicoesPagamentosInfo.NumMed_medpag
			NumParc_medpag = objMedicoesPagamentosInfo.NumParc_medpag
			DataPag_medpag = objMedicoesPagamentosInfo.DataPag_medpag
			PorcParc_medpag = objMedicoesPagamentosInfo.PorcParc_medpag
			ValorParc_medpag = objMedicoesPagamentosInfo.ValorParc_medpag
			ValorMedido_medpag = objMedicoesPagamentosInfo.ValorMedido_medpag
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objMedicoesPagamentosInfo As MedicoesPagamentosInfo)
		Try
			ValidaDados(objMedicoesPagamentosInfo)
			' Validation runs first, so an Info with an unset payment date never reaches the base
			' Insert.
			MyBase.Insert(objMedicoesPagamentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(ByVal objMedicoesPagamentosInfo As MedicoesPagamentosInfo)
		Try
			ValidaDados(objMedicoesPagamentosInfo)
			MyBase.Alter(objMedicoesPagamentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the four key values and forwards it to the Info overload, so
	''' both delete paths share the recordset cleanup there.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodCont_medpag As Integer, ByVal Empresa_medpag As Int16, ByVal NumMed_medpag As Integer, ByVal NumParc_medpag As Integer)
		Try
			ValidaDELETE(CodCont_medpag, Empresa_medpag, NumMed_medpag, NumParc_medpag)
			Dim objMedicoesPagamentosInfo As New MedicoesPagamentosInfo()
			objMedicoesPagamentosInfo.Empresa_medpag = Empresa_medpag
			objMedicoesPagamentosInfo.CodCont_medpag = CodCont_medpag
			objMedicoesPagamentosInfo.NumMed_medpag = NumMed_medpag
			objMedicoesPagamentosInfo.NumParc_medpag = NumParc_medpag
			Delete(objMedicoesPagamentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objMedicoesPagamentosInfo As MedicoesPagamentosInfo)
		Dim objMedicoesPagamentos As New MedicoesPagamentos()
		Try
			ValidaDELETE(objMedicoesPagamentosInfo.CodCont_medpag, objMedicoesPagamentosInfo.Empresa_medpag, objMedicoesPagamentosInfo.NumMed_medpag, objMedicoesPagamentosInfo.NumParc_medpag)
			' The base delete runs first; the in-memory recordset is only adjusted afterwards, and
			' only when it has rows.
			MyBase.Delete(objMedicoesPagamentosInfo)
			If MyBase.RowCount <> 0 Then
				' The cursor position and filter are saved before the search and restored after
				' it, so the caller's current row and filter survive the lookup.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate Info carrying just the key fields is used for the search, so non-key
				' values in the caller's object do not affect which row is found.
				Dim objChaveInfo As New MedicoesPagamentosInfo()
				objChaveInfo.Empresa_medpag = objMedicoesPagamentosInfo.Empresa_medpag
				objChaveInfo.CodCont_medpag = objMedicoesPagamentosInfo.CodCont_medpag
				objChaveInfo.NumMed_medpag = objMedicoesPagamentosInfo.NumMed_medpag
				objChaveInfo.NumParc_medpag = objMedicoesPagamentosInfo.NumParc_medpag
				MyBase.FindByPrimaryKey(objChaveInfo)
				' A row is removed from the recordset only when the key search lands on a row;
				' when it ends at EOF the recordset is left as it was.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Deletes the current recordset row and accepts that single change, so the
					' removal is not queued again as a pending change.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As MedicoesPagamentosInfo
		Dim objMedicoesPagamentosInfo As New MedicoesPagamentosInfo()
		' The fields are read only when there is a current row, that is, when the recordset is
		' at neither EOF nor BOF. With no current row, a default-valued Info is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objMedicoesPagamentosInfo.Empresa_medpag = Empresa_medpag
			objMedicoesPagamentosInfo.CodCont_medpag = CodCont_medpag
			objMedicoesPagamentosInfo.NumMed_medpag = NumMed_medpag
			objMedicoesPagamentosInfo.NumParc_medpag = NumParc_medpag
			objMedicoesPagamentosInfo.DataPag_medpag = DataPag_medpag
			objMedicoesPagamentosInfo.PorcParc_medpag = PorcParc_medpag
			objMedicoesPagamentosInfo.ValorParc_medpag = ValorParc_medpag
			objMedicoesPagamentosInfo.ValorMedido_medpag = ValorMedido_medpag
		End If
		Return objMedicoesPagamentosInfo
	End Function

	<ComVisible(False)>	_
	Public class Parameters 
		Public Shared ReadOnly Property Empresa_medpag() As UAUADODB.Parameter
			Get 
				' The name carries the "@" prefix; GetInsertCommand and AddJoinCondition strip it
				' to recover the column name, so the text after "@" must equal the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_medpag", SqlDbType.SmallInt, 0) 
			End Get 
		End Property
		Public Shared ReadOnly Property CodCont_medpag() As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@CodCont_medpag", SqlDbType.Int, 0) 
			End Get 
		End Property
		Public Shared ReadOnly Property NumMed_medpag() As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@NumMed_medpag", SqlDbType.Int, 0) 
			End Get 
		End Property
		Public Shared ReadOnly Property NumParc_medpag() As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_medpag", SqlDbType.Int, 0) 
			End Get 
		End Property
		Public Shared ReadOnly Property DataPag_medpag() As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@DataPag_medpag", SqlDbType.DateTime, 0) 
			End Get 
		End Property
		Public Shared ReadOnly Property PorcParc_medpag() As UAUADODB.Parameter
			Get 
				' The three floating-point columns use the ADO data type enum and pass extra size
				' arguments, unlike the integer and date columns, which use SqlDbType with a
				' single zero.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcParc_medpag", UAUADODB.DataTypeEnum.adDouble, 18, 15S) 
			End Get 
		End Property
		Public Shared ReadOnly Property ValorParc_medpag() As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@ValorParc_medpag", UAUADODB.DataTypeEnum.adDouble, 18, 6S) 
			End Get 
		End Property
		Public Shared ReadOnly Property ValorMedido_medpag() As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@ValorMedido_medpag", UAUADODB.DataTypeEnum.adDouble, 18, 6S) 
			End Get 
		End Property
	End Class

	<ComClass()> _
	Public Class MedicoesPagamentosColumnNames
		Public ReadOnly Property Empresa_medpag() As String
			Get
				Return "Empresa_medpag"
			End Get
		End Property
		Public ReadOnly Property CodCont_medpag() As String
			Get
				Return "CodCont_medpag"
			End Get
		End Property
		Public ReadOnly Property NumMed_medpag() As String
			Get
				Return "NumMed_medpag"
			End Get
		End Property
		Public ReadOnly Property NumParc_medpag() As String
			Get
				Return "NumParc_medpag"
			End Get
		End Property
		Public ReadOnly Property DataPag_medpag() As String
			Get
				Return "DataPag_medpag"
			End Get
		End Property
		Public ReadOnly Property PorcParc_medpag() As String
			Get
				Return "PorcParc_medpag"
			End Get
		End Property
		Public ReadOnly Property ValorParc_medpag() As String
			Get
				Return "ValorParc_medpag"
			End Get
		End Property
		Public ReadOnly Property ValorMedido_medpag() As String
			Get
				Return "ValorMedido_medpag"
			End Get
		End Property
	End Class

	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_medpag As String = "Empresa_medpag"
		Public Const CodCont_medpag As String = "CodCont_medpag"
		Public Const NumMed_medpag As String = "NumMed_medpag"
		Public Const NumParc_medpag As String = "NumParc_medpag"
		Public Const DataPag_medpag As String = "DataPag_medpag"
		Public Const PorcParc_medpag As String = "PorcParc_medpag"
		Public Const ValorParc_medpag As String = "ValorParc_medpag"
		Public Const ValorMedido_medpag As String = "ValorMedido_medpag"
	End Class

	''' <summary>
	''' Each property starts as Nothing and is passed by the typed column properties to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_medpag As UAUADODB.Field
		Public Property CodCont_medpag As UAUADODB.Field
		Public Property NumMed_medpag As UAUADODB.Field
		Public Property NumParc_medpag As UAUADODB.Field
		Public Property DataPag_medpag As UAUADODB.Field
		Public Property PorcParc_medpag As UAUADODB.Field
		Public Property ValorParc_medpag As UAUADODB.Field
		Public Property ValorMedido_medpag As UAUADODB.Field
	End Class

	<ComVisible(False)>	_	
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off holds a back-reference to this clause so it can reach the entity's Query
		''' and QuerySource.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>	_
		Public class TearOffWhereParameter

    		Public Sub New(ByVal clause As WhereClause)
    			Me._clause = clause
    		End Sub
		
	
			Public ReadOnly Property Empresa_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_medpag, Parameters.Empresa_medpag, WhereParameter.Operand.Equal)
					' The parameter is registered under the entity's QuerySource, tying the
					' condition to this table.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property CodCont_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_medpag, Parameters.CodCont_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumMed_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMed_medpag, Parameters.NumMed_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumParc_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_medpag, Parameters.NumParc_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DataPag_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPag_medpag, Parameters.DataPag_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property PorcParc_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcParc_medpag, Parameters.PorcParc_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ValorParc_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorParc_medpag, Parameters.ValorParc_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ValorMedido_medpag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMedido_medpag, Parameters.ValorMedido_medpag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where				
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read registers the condition through TearOff and caches it; later reads return
		''' that same object so its value and operator can be set without adding another condition.
		''' </summary>
		Public ReadOnly Property Empresa_medpag() As WhereParameter 
			Get
				If _Empresa_medpag_W Is Nothing Then
					_Empresa_medpag_W = TearOff.Empresa_medpag
				End If
				Return _Empresa_medpag_W
			End Get
		End Property

		Public ReadOnly Property CodCont_medpag() As WhereParameter 
			Get
				If _CodCont_medpag_W Is Nothing Then
					_CodCont_medpag_W = TearOff.CodCont_medpag
				End If
				Return _CodCont_medpag_W
			End Get
		End Property

		Public ReadOnly Property NumMed_medpag() As WhereParameter 
			Get
				If _NumMed_medpag_W Is Nothing Then
					_NumMed_medpag_W = TearOff.NumMed_medpag
				End If
				Return _NumMed_medpag_W
			End Get
		End Property

		Public ReadOnly Property NumParc_medpag() As WhereParameter 
			Get
				If _NumParc_medpag_W Is Nothing Then
					_NumParc_medpag_W = TearOff.NumParc_medpag
				End If
				Return _NumParc_medpag_W
			End Get
		End Property

		Public ReadOnly Property DataPag_medpag() As WhereParameter 
			Get
				If _DataPag_medpag_W Is Nothing Then
					_DataPag_medpag_W = TearOff.DataPag_medpag
				End If
				Return _DataPag_medpag_W
			End Get
		End Property

		Public ReadOnly Property PorcParc_medpag() As WhereParameter 
			Get
				If _PorcParc_medpag_W Is Nothing Then
					_PorcParc_medpag_W = TearOff.PorcParc_medpag
				End If
				Return _PorcParc_medpag_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_medpag() As WhereParameter 
			Get
				If _ValorParc_medpag_W Is Nothing Then
					_ValorParc_medpag_W = TearOff.ValorParc_medpag
				End If
				Return _ValorParc_medpag_W
			End Get
		End Property

		Public ReadOnly Property ValorMedido_medpag() As WhereParameter 
			Get
				If _ValorMedido_medpag_W Is Nothing Then
					_ValorMedido_medpag_W = TearOff.ValorMedido_medpag
				End If
				Return _ValorMedido_medpag_W
			End Get
		End Property

		Private _Empresa_medpag_W As WhereParameter = Nothing
		Private _CodCont_medpag_W As WhereParameter = Nothing
		Private _NumMed_medpag_W As WhereParameter = Nothing
		Private _NumParc_medpag_W As WhereParameter = Nothing
		Private _DataPag_medpag_W As WhereParameter = Nothing
		Private _PorcParc_medpag_W As WhereParameter = Nothing
		Private _ValorParc_medpag_W As WhereParameter = Nothing
		Private _ValorMedido_medpag_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes all where parameters from Query; without
			''' both, the next read would either reuse a stale object or add a condition next to an
			''' old one.
			''' </summary>
			Public Sub WhereClauseReset()

			_Empresa_medpag_W = Nothing
			_CodCont_medpag_W = Nothing
			_NumMed_medpag_W = Nothing
			_NumParc_medpag_W = Nothing
			_DataPag_medpag_W = Nothing
			_PorcParc_medpag_W = Nothing
			_ValorParc_medpag_W = Nothing
			_ValorMedido_medpag_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	<ComVisible(False)>	_	
    Public class AggregateClause

    	Public Sub New(ByVal entity As BusinessEntity)
    		Me._entity = entity
    	End Sub
		
    	Public ReadOnly Property TearOff As TearOffAggregateParameter
    		Get
    			if _tearOff Is Nothing Then
    				_tearOff = new TearOffAggregateParameter(Me)
    			End If

    			Return _tearOff
    		End Get
    	End Property

    	<ComVisible(False)>	_
    	Public class TearOffAggregateParameter

    		Public Sub New(ByVal clause As AggregateClause)
    			Me._clause = clause
    		End Sub
		
	
			Public ReadOnly Property Empresa_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_medpag, Parameters.Empresa_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCont_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_medpag, Parameters.CodCont_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMed_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMed_medpag, Parameters.NumMed_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_medpag, Parameters.NumParc_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPag_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPag_medpag, Parameters.DataPag_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcParc_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcParc_medpag, Parameters.PorcParc_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorParc_medpag, Parameters.ValorParc_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMedido_medpag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMedido_medpag, Parameters.ValorMedido_medpag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
    	''' <summary>
    	''' First read registers through TearOff and caches it; later reads return the same
    	''' registered parameter.
    	''' </summary>
    	Public ReadOnly Property Empresa_medpag() As AggregateParameter 
    		Get
    			If _Empresa_medpag_W Is Nothing Then
    				_Empresa_medpag_W = TearOff.Empresa_medpag
    			End If
    			Return _Empresa_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property CodCont_medpag() As AggregateParameter 
    		Get
    			If _CodCont_medpag_W Is Nothing Then
    				_CodCont_medpag_W = TearOff.CodCont_medpag
    			End If
    			Return _CodCont_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property NumMed_medpag() As AggregateParameter 
    		Get
    			If _NumMed_medpag_W Is Nothing Then
    				_NumMed_medpag_W = TearOff.NumMed_medpag
    			End If
    			Return _NumMed_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property NumParc_medpag() As AggregateParameter 
    		Get
    			If _NumParc_medpag_W Is Nothing Then
    				_NumParc_medpag_W = TearOff.NumParc_medpag
    			End If
    			Return _NumParc_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property DataPag_medpag() As AggregateParameter 
    		Get
    			If _DataPag_medpag_W Is Nothing Then
    				_DataPag_medpag_W = TearOff.DataPag_medpag
    			End If
    			Return _DataPag_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property PorcParc_medpag() As AggregateParameter 
    		Get
    			If _PorcParc_medpag_W Is Nothing Then
    				_PorcParc_medpag_W = TearOff.PorcParc_medpag
    			End If
    			Return _PorcParc_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property ValorParc_medpag() As AggregateParameter 
    		Get
    			If _ValorParc_medpag_W Is Nothing Then
    				_ValorParc_medpag_W = TearOff.ValorParc_medpag
    			End If
    			Return _ValorParc_medpag_W
    		End Get
    	End Property

    	Public ReadOnly Property ValorMedido_medpag() As AggregateParameter 
    		Get
    			If _ValorMedido_medpag_W Is Nothing Then
    				_ValorMedido_medpag_W = TearOff.ValorMedido_medpag
    			End If
    			Return _ValorMedido_medpag_W
    		End Get
    	End Property

    	Private _Empresa_medpag_W As AggregateParameter = Nothing
    	Private _CodCont_medpag_W As AggregateParameter = Nothing
    	Private _NumMed_medpag_W As AggregateParameter = Nothing
    	Private _NumParc_medpag_W As AggregateParameter = Nothing
    	Private _DataPag_medpag_W As AggregateParameter = Nothing
    	Private _PorcParc_medpag_W As AggregateParameter = Nothing
    	Private _ValorParc_medpag_W As AggregateParameter = Nothing
    	Private _ValorMedido_medpag_W As AggregateParameter = Nothing

    		''' <summary>
    		''' Resets the caches and flushes the aggregate parameters from Query, so aggregates
    		''' must be set up again after this call.
    		''' </summary>
    		Public Sub AggregateClauseReset()

    		_Empresa_medpag_W = Nothing
    		_CodCont_medpag_W = Nothing
    		_NumMed_medpag_W = Nothing
    		_NumParc_medpag_W = Nothing
    		_DataPag_medpag_W = Nothing
    		_PorcParc_medpag_W = Nothing
    		_ValorParc_medpag_W = Nothing
    		_ValorMedido_medpag_W = Nothing
    			Me._entity.Query.FlushAggregateParameters()

    		End Sub
    	
    	Private _entity As BusinessEntity
    	Private _tearOff As TearOffAggregateParameter
		End Class

	<ComVisible(False)>	_	
	Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				_joinparameter = JParameter
			End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing Then
					' The tear-off is built over the wrapped JoinParameter, not over this clause,
					' so conditions it creates live in that JoinParameter's dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		'////////////////////
		' ADDS EXTRA COLUMNS
		'////////////////////
		Public Sub AddResultColumn(ByVal ColumnName As String )
			' Adds a column from the joined table to the result columns; ClearResultColumn removes
			' all of them.
			_joinparameter.AddResultColumnFromJoinedTable( ColumnName )
		End Sub

		Public Sub ClearResultColumn( )
			_joinparameter.ClearResultColumnFromJoinedTable( )
		End Sub

   		Protected Sub ClearJoinConditions( )
   			' The dictionary and the per-column caches are cleared together; if only the
   			' dictionary were cleared, cached properties would keep returning conditions no longer
   			' held by the join.
   			_joinparameter.JoinConditions.Clear      
   			_Empresa_medpag_J = Nothing
   			_CodCont_medpag_J = Nothing
   			_NumMed_medpag_J = Nothing
   			_NumParc_medpag_J = Nothing
   			_DataPag_medpag_J = Nothing
   			_PorcParc_medpag_J = Nothing
   			_ValorParc_medpag_J = Nothing
   			_ValorMedido_medpag_J = Nothing
   		End Sub

   		''' <summary>
   		''' Adds or fetches a condition keyed by the source column; when the key already exists the
   		''' stored condition is returned and the Operand argument has no effect.
   		''' </summary>
   		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim FromColumn As String
            
            Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition = Nothing
            Dim Contains As Boolean = False
            
            If FromJoinClause Is Nothing Then
   				' With no source clause the key is the bare column, e.g. "@NumMed_medpag" becomes
   				' "NumMed_medpag"; with a source clause whose alias is "MP" it becomes
   				' "[MP].[NumMed_medpag]".
   				FromColumn = ColumnParameter.Name.Replace("@", "")
   			Else
   				FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Looking the key up first keeps one condition per source column in the join, so
            ' repeated calls do not duplicate it.
            If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
                objJoinCondition = _joinparameter.JoinConditions.Item(FromColumn)
                Contains = True
            End If
            
            If Not Contains Then
               ' Unlike the tear-off properties, this condition is created with Nothing as its
               ' last argument instead of the table name.
               objJoinCondition = New Talledex.UAU.DAL.JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(objJoinCondition)
            End If
            Return objJoinCondition      
        End Function
		
			''' <summary>
			''' Cached per JoinClause instance; JoinsProxy.Item builds a new JoinClause on every
			''' read, so this cache only lasts while the caller holds the same wrapper, and the
			''' JoinParameter dictionary is what prevents duplicates across wrappers.
			''' </summary>
			Public ReadOnly Property Empresa_medpag() As JoinCondition
				Get
					If _Empresa_medpag_J Is Nothing Then
						_Empresa_medpag_J = TearOff.Empresa_medpag
					End If
					Return _Empresa_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property CodCont_medpag() As JoinCondition
				Get
					If _CodCont_medpag_J Is Nothing Then
						_CodCont_medpag_J = TearOff.CodCont_medpag
					End If
					Return _CodCont_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property NumMed_medpag() As JoinCondition
				Get
					If _NumMed_medpag_J Is Nothing Then
						_NumMed_medpag_J = TearOff.NumMed_medpag
					End If
					Return _NumMed_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property NumParc_medpag() As JoinCondition
				Get
					If _NumParc_medpag_J Is Nothing Then
						_NumParc_medpag_J = TearOff.NumParc_medpag
					End If
					Return _NumParc_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property DataPag_medpag() As JoinCondition
				Get
					If _DataPag_medpag_J Is Nothing Then
						_DataPag_medpag_J = TearOff.DataPag_medpag
					End If
					Return _DataPag_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property PorcParc_medpag() As JoinCondition
				Get
					If _PorcParc_medpag_J Is Nothing Then
						_PorcParc_medpag_J = TearOff.PorcParc_medpag
					End If
					Return _PorcParc_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property ValorParc_medpag() As JoinCondition
				Get
					If _ValorParc_medpag_J Is Nothing Then
						_ValorParc_medpag_J = TearOff.ValorParc_medpag
					End If
					Return _ValorParc_medpag_J
				End Get
			End Property
	
			Public ReadOnly Property ValorMedido_medpag() As JoinCondition
				Get
					If _ValorMedido_medpag_J Is Nothing Then
						_ValorMedido_medpag_J = TearOff.ValorMedido_medpag
					End If
					Return _ValorMedido_medpag_J
				End Get
			End Property
	
		
		'////////////////////////////////////////////////
		' JOIN CONDITIONS BY TAKING A CONDITION FROM TEAR OFF
		'////////////////////////////////////////////////
		<ComVisible(False)>	_
		Public class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


				Public ReadOnly Property Empresa_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						' An existing condition under this column name is reused, so a condition
						' built earlier through AddJoinCondition with no source clause and the
						' same column is returned here instead of a new one.
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.Empresa_medpag)
						Else							
							' New conditions use equality and carry "MedicoesPagamentos" as their
							' last argument before being added to the join.
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_medpag, Parameters.Empresa_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property CodCont_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCont_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.CodCont_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodCont_medpag, Parameters.CodCont_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property NumMed_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMed_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.NumMed_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumMed_medpag, Parameters.NumMed_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property NumParc_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.NumParc_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumParc_medpag, Parameters.NumParc_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property DataPag_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPag_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.DataPag_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataPag_medpag, Parameters.DataPag_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property PorcParc_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcParc_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.PorcParc_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.PorcParc_medpag, Parameters.PorcParc_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property ValorParc_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorParc_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.ValorParc_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ValorParc_medpag, Parameters.ValorParc_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property

				Public ReadOnly Property ValorMedido_medpag() As JoinCondition
					Get
						Dim Contains As Boolean
						Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition
						
						Contains = (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorMedido_medpag))
						If Contains Then
							objJoinCondition = Me._clause.JoinConditions.Item(ColumnNames.ValorMedido_medpag)
						Else							
							objJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ValorMedido_medpag, Parameters.ValorMedido_medpag, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesPagamentos")
							Me._clause.AddJoinCondition(objJoinCondition)
						End If
						Return objJoinCondition
					End Get
				End Property


				Private _clause as JoinParameter
			End Class
		
		'////////////////////////////////////////////////
		' DECLARE ALL FIELDS TO HOLD FIELD OBJECTS
		'////////////////////////////////////////////////
			Private _Empresa_medpag_J As JoinCondition = Nothing
			Private _CodCont_medpag_J As JoinCondition = Nothing
			Private _NumMed_medpag_J As JoinCondition = Nothing
			Private _NumParc_medpag_J As JoinCondition = Nothing
			Private _DataPag_medpag_J As JoinCondition = Nothing
			Private _PorcParc_medpag_J As JoinCondition = Nothing
			Private _ValorParc_medpag_J As JoinCondition = Nothing
			Private _ValorMedido_medpag_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter

	End Class

	<ComVisible(False)>	_
	Public Class JoinsProxy 
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			''' <summary>
			''' Returns Nothing for an alias that is not in the list, so callers must test the
			''' result before use; a found alias yields a new JoinClause wrapper on every read.
			''' </summary>
			Default ReadOnly Public Shadows Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					Dim clause As JoinClause
					if Me.Contains(JoinedAlias) Then
						clause = New JoinClause(MyBase.Item(JoinedAlias))
					Else
						clause = Nothing
					End If
					Return clause
				End Get
			End Property


	End Class	
End Class
